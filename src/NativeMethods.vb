Module NativeMethods
    Public Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As CursorPosition) As Long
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
