''' <summary>
''' Contract for an object that supplies the current puzzle state, as IPuzzleState.
''' </summary>
Interface IStateSource
    Function GetState() As IPuzzleState
End Interface
