' Options dialog that checks and saves the application settings for a SQL Server and an FTP
' server. On OK, eight settings must all be non-empty, then a database connection is opened and an
' FTP listing is requested. If any step fails, the dialog stays open. Settings are saved only when
' every check passes. The two test buttons reuse the same checks.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class frmOptions

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        If (My.Settings.DataDirectory.Length = 0 OrElse _
            My.Settings.DB.Length = 0 OrElse _
            My.Settings.FTPHost.Length = 0 OrElse _
            My.Settings.FTPPassword.Length = 0 OrElse _
            My.Settings.FTPUser.Length = 0 OrElse _
            My.Settings.Password.Length = 0 OrElse _
            My.Settings.Server.Length = 0 OrElse _
            My.Settings.User.Length = 0) Then
            MessageBox.Show("Tous les paramètres doivent être renseignées.")
            ' Resetting DialogResult to None stops the form from closing, so the user can correct
            ' the values.
            DialogResult = Windows.Forms.DialogResult.None
        Else
            ' The server is checked before FTP, so a database failure shows only one message and
            ' skips the FTP attempt.
            If Not CheckServerConnection() Then
                DialogResult = Windows.Forms.DialogResult.None
                Return
            End If
            If Not CheckFTPConnection() Then
                DialogResult = Windows.Forms.DialogResult.None
                Return
            End If
            ' This is reached only after both checks succeed, so failing values are never
            ' persisted.
            My.Settings.Save()
        End If
    End Sub


    Private Sub btBrowseDataDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowseDataDir.Click
        If tbDataDir.Text.Length > 0 Then
            FolderBrowserDialog1.SelectedPath = tbDataDir.Text
        Else
            ' An empty path lets the dialog open at its root folder instead of a stale location.
            FolderBrowserDialog1.SelectedPath = ""
        End If

        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.Description = "Sélectionner le répertoire contenant les fichiers d'échange"
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            tbDataDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    Private Function CheckServerConnection() As Boolean
        Try
            Using cnx As SqlConnection = New SqlConnection(Utils.cxString())
                ' Open throws when the server or credentials are unusable, and the Catch turns
                ' that into False plus a message.
                cnx.Open()
                cnx.Close()
                Return True
            End Using
        Catch ex As Exception
            MessageBox.Show("Erreur de connexion au serveur solsys: " + ex.Message)
            Return False
        End Try
    End Function

    Private Function CheckFTPConnection() As Boolean
        Try
            Dim client As New FTPclient(My.Settings.FTPHost, My.Settings.FTPUser, My.Settings.FTPPassword)
            ' Listing the root directory forces a real login round trip, and any exception counts
            ' as failure.
            client.ListDirectory("")
            Return True
        Catch ex As Exception
            MessageBox.Show("Erreur de connexion au serveur FTP: " + ex.Message)
            Return False
        End Try

    End Function

    Private Sub btCheckServerConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCheckServerConnection.Click
        ' Failures already show their own message inside the check, so only success is reported
        ' here.
        If CheckServerConnection() Then
            MessageBox.Show("Connexion OK")
        End If
    End Sub

    Private Sub btCheckFTPConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCheckFTPConnection.Click
        If CheckFTPConnection() Then
            MessageBox.Show("Connexion OK")
        End If
    End Sub
End Class
