' Stand-in for the program's hidden-string decoder. It decodes nothing: every number comes back as
' its own digits, so a hidden text shows as its number (975635663 gives "975635663").
Public NotInheritable Class StringDecoder

    Public Shared Function DecodeString(ByVal number As Integer) As String
        Return number.ToString()
    End Function

End Class
