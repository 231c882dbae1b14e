''' <summary>
''' Helpers that swap two values through by-reference parameters and set every cell of a
''' two-dimensional array to one value.
''' </summary>
Module ArrayUtils

    '交换数据
    Public Sub SwapObjects(ByRef a As Object, ByRef b As Object)
        Dim t As Object = a
        a = b
        b = t
    End Sub

    '对于二维数组直接精确赋值
    Public Sub FillArray(ByRef a As Array, ByVal v As Int32)
        For x As Integer = 0 To UBound(a, 1)
            For y As Integer = 0 To UBound(a, 2)
                a(x, y) = v
            Next
        Next
    End Sub

End Module
