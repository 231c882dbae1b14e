' Stand-in for the program's string decoder, which is not part of this source. The strings it
' stands for stay hidden: this stand-in decodes nothing, and GetString gives an empty string.
Friend NotInheritable Class StringDecryptor
    Public Shared Function GetString(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class
