Module NativeMethods
    ' Hands on to WinForms' own cursor position, which Mono serves as well (it has no user32).
    Public Function GetCursorPos(ByRef lpPoint As CursorPosition) As Long
        Dim position As Point = Cursor.Position
        lpPoint.X = position.X
        lpPoint.Y = position.Y
        Return 1
    End Function
    Public Declare Function BitBlt Lib "gdi32.dll" (ByVal hDestDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal hSrcDC As IntPtr, ByVal x2 As Integer, ByVal y2 As Integer, ByVal rop As Integer) As Long

    ''' <summary>
    ''' The field order and 32-bit width must match the POINT structure that GetCursorPos fills with
    ''' screen coordinates.
    ''' </summary>
    Public Structure CursorPosition
        Dim X As Integer
        Dim Y As Integer
    End Structure


End Module
