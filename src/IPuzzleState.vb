''' <summary>
''' Contract for a puzzle state: solved check, current value and reset.
''' </summary>
Interface IPuzzleState
    Function IsSolved() As Boolean
    Function GetValue() As Object
    Sub Reset()
End Interface
