' Envoi des fichiers d'échange sur le site FTP des options
Public Module FTP

    Public Function Send(ByVal fileName As String) As Boolean
        Dim client As New FTPclient(My.Settings.FTPHost, My.Settings.FTPUser, My.Settings.FTPPassword)
        Return client.Upload(fileName, fileName.Substring(fileName.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1))
    End Function
End Module
