''' <summary>
''' Contract for any object that can be told to refresh itself.
''' </summary>
Interface IRefreshable
    Sub Refresh()

End Interface
