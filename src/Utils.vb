Public Module Utils

    ' Chaîne de connexion au serveur Solsys, d'après les options
    Public Function cxString() As String
        Return String.Format("Data Source={0};Initial Catalog={1};User ID={2};Password={3}", My.Settings.Server, My.Settings.DB, My.Settings.User, My.Settings.Password)
    End Function
End Module
