<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.gbFTP = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbFTPAdresse = New System.Windows.Forms.TextBox
        Me.tbFTPUser = New System.Windows.Forms.TextBox
        Me.tbFTPPassword = New System.Windows.Forms.TextBox
        Me.btBrowseDataDir = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbDataDir = New System.Windows.Forms.TextBox
        Me.GroupBoxServeurSolsys = New System.Windows.Forms.GroupBox
        Me.LabelMotDePasse = New System.Windows.Forms.Label
        Me.LabelUtilisateur = New System.Windows.Forms.Label
        Me.LabelBase = New System.Windows.Forms.Label
        Me.tbPassword = New System.Windows.Forms.TextBox
        Me.tbUser = New System.Windows.Forms.TextBox
        Me.tbDatabase = New System.Windows.Forms.TextBox
        Me.tbServer = New System.Windows.Forms.TextBox
        Me.LabelServeur = New System.Windows.Forms.Label
        Me.btOK = New System.Windows.Forms.Button
        Me.btCancel = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btCheckServerConnection = New System.Windows.Forms.Button
        Me.btCheckFTPConnection = New System.Windows.Forms.Button
        Me.gbFTP.SuspendLayout()
        Me.GroupBoxServeurSolsys.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbFTP
        '
        Me.gbFTP.Controls.Add(Me.btCheckFTPConnection)
        Me.gbFTP.Controls.Add(Me.Label5)
        Me.gbFTP.Controls.Add(Me.Label4)
        Me.gbFTP.Controls.Add(Me.Label3)
        Me.gbFTP.Controls.Add(Me.tbFTPAdresse)
        Me.gbFTP.Controls.Add(Me.tbFTPUser)
        Me.gbFTP.Controls.Add(Me.tbFTPPassword)
        Me.gbFTP.Location = New System.Drawing.Point(12, 57)
        Me.gbFTP.Name = "gbFTP"
        Me.gbFTP.Size = New System.Drawing.Size(347, 100)
        Me.gbFTP.TabIndex = 3
        Me.gbFTP.TabStop = False
        Me.gbFTP.Text = "Site FTP L4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "&Mot de passe"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "&Utilisateur"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "&Adresse"
        '
        'tbFTPAdresse
        '
        Me.tbFTPAdresse.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "FTPHost", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbFTPAdresse.Location = New System.Drawing.Point(115, 19)
        Me.tbFTPAdresse.Name = "tbFTPAdresse"
        Me.tbFTPAdresse.Size = New System.Drawing.Size(123, 20)
        Me.tbFTPAdresse.TabIndex = 1
        Me.tbFTPAdresse.Text = My.MySettings.Default.FTPHost
        '
        'tbFTPUser
        '
        Me.tbFTPUser.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "FTPUser", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbFTPUser.Location = New System.Drawing.Point(115, 45)
        Me.tbFTPUser.Name = "tbFTPUser"
        Me.tbFTPUser.Size = New System.Drawing.Size(123, 20)
        Me.tbFTPUser.TabIndex = 3
        Me.tbFTPUser.Text = My.MySettings.Default.FTPUser
        '
        'tbFTPPassword
        '
        Me.tbFTPPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "FTPPassword", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbFTPPassword.Location = New System.Drawing.Point(115, 71)
        Me.tbFTPPassword.Name = "tbFTPPassword"
        Me.tbFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbFTPPassword.Size = New System.Drawing.Size(123, 20)
        Me.tbFTPPassword.TabIndex = 6
        Me.tbFTPPassword.Text = My.MySettings.Default.FTPPassword
        '
        'btBrowseDataDir
        '
        Me.btBrowseDataDir.Image = CType(resources.GetObject("btBrowseDataDir.Image"), System.Drawing.Image)
        Me.btBrowseDataDir.Location = New System.Drawing.Point(365, 31)
        Me.btBrowseDataDir.Name = "btBrowseDataDir"
        Me.btBrowseDataDir.Size = New System.Drawing.Size(24, 23)
        Me.btBrowseDataDir.TabIndex = 2
        Me.btBrowseDataDir.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Répertoire des fichiers de données"
        '
        'tbDataDir
        '
        Me.tbDataDir.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DataDirectory", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbDataDir.Location = New System.Drawing.Point(12, 31)
        Me.tbDataDir.Name = "tbDataDir"
        Me.tbDataDir.Size = New System.Drawing.Size(347, 20)
        Me.tbDataDir.TabIndex = 1
        Me.tbDataDir.Text = My.MySettings.Default.DataDirectory
        '
        'GroupBoxServeurSolsys
        '
        Me.GroupBoxServeurSolsys.Controls.Add(Me.btCheckServerConnection)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.LabelMotDePasse)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.LabelUtilisateur)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.LabelBase)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.tbPassword)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.tbUser)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.tbDatabase)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.tbServer)
        Me.GroupBoxServeurSolsys.Controls.Add(Me.LabelServeur)
        Me.GroupBoxServeurSolsys.Location = New System.Drawing.Point(12, 162)
        Me.GroupBoxServeurSolsys.Name = "GroupBoxServeurSolsys"
        Me.GroupBoxServeurSolsys.Size = New System.Drawing.Size(347, 134)
        Me.GroupBoxServeurSolsys.TabIndex = 4
        Me.GroupBoxServeurSolsys.TabStop = False
        Me.GroupBoxServeurSolsys.Text = "Serveur Solsys"
        '
        'LabelMotDePasse
        '
        Me.LabelMotDePasse.AutoSize = True
        Me.LabelMotDePasse.Location = New System.Drawing.Point(19, 99)
        Me.LabelMotDePasse.Name = "LabelMotDePasse"
        Me.LabelMotDePasse.Size = New System.Drawing.Size(71, 13)
        Me.LabelMotDePasse.TabIndex = 6
        Me.LabelMotDePasse.Text = "Mot de passe"
        '
        'LabelUtilisateur
        '
        Me.LabelUtilisateur.AutoSize = True
        Me.LabelUtilisateur.Location = New System.Drawing.Point(19, 74)
        Me.LabelUtilisateur.Name = "LabelUtilisateur"
        Me.LabelUtilisateur.Size = New System.Drawing.Size(53, 13)
        Me.LabelUtilisateur.TabIndex = 4
        Me.LabelUtilisateur.Text = "Utilisateur"
        '
        'LabelBase
        '
        Me.LabelBase.AutoSize = True
        Me.LabelBase.Location = New System.Drawing.Point(19, 49)
        Me.LabelBase.Name = "LabelBase"
        Me.LabelBase.Size = New System.Drawing.Size(31, 13)
        Me.LabelBase.TabIndex = 2
        Me.LabelBase.Text = "Base"
        '
        'tbPassword
        '
        Me.tbPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "Password", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbPassword.Location = New System.Drawing.Point(115, 99)
        Me.tbPassword.Name = "tbPassword"
        Me.tbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPassword.Size = New System.Drawing.Size(123, 20)
        Me.tbPassword.TabIndex = 7
        Me.tbPassword.Text = My.MySettings.Default.Password
        '
        'tbUser
        '
        Me.tbUser.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "User", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbUser.Location = New System.Drawing.Point(115, 74)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.Size = New System.Drawing.Size(123, 20)
        Me.tbUser.TabIndex = 5
        Me.tbUser.Text = My.MySettings.Default.User
        '
        'tbDatabase
        '
        Me.tbDatabase.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DB", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbDatabase.Location = New System.Drawing.Point(115, 49)
        Me.tbDatabase.Name = "tbDatabase"
        Me.tbDatabase.Size = New System.Drawing.Size(123, 20)
        Me.tbDatabase.TabIndex = 3
        Me.tbDatabase.Text = My.MySettings.Default.DB
        '
        'tbServer
        '
        Me.tbServer.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "Server", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.tbServer.Location = New System.Drawing.Point(115, 24)
        Me.tbServer.Name = "tbServer"
        Me.tbServer.Size = New System.Drawing.Size(123, 20)
        Me.tbServer.TabIndex = 1
        Me.tbServer.Text = My.MySettings.Default.Server
        '
        'LabelServeur
        '
        Me.LabelServeur.AutoSize = True
        Me.LabelServeur.Location = New System.Drawing.Point(19, 27)
        Me.LabelServeur.Name = "LabelServeur"
        Me.LabelServeur.Size = New System.Drawing.Size(44, 13)
        Me.LabelServeur.TabIndex = 0
        Me.LabelServeur.Text = "Serveur"
        '
        'btOK
        '
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Location = New System.Drawing.Point(251, 309)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(66, 23)
        Me.btOK.TabIndex = 5
        Me.btOK.Text = "Valider"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(323, 309)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(66, 23)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "Annuler"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btCheckServerConnection
        '
        Me.btCheckServerConnection.Location = New System.Drawing.Point(255, 99)
        Me.btCheckServerConnection.Name = "btCheckServerConnection"
        Me.btCheckServerConnection.Size = New System.Drawing.Size(74, 22)
        Me.btCheckServerConnection.TabIndex = 8
        Me.btCheckServerConnection.Text = "Vérifier ..."
        Me.btCheckServerConnection.UseVisualStyleBackColor = True
        '
        'btCheckFTPConnection
        '
        Me.btCheckFTPConnection.Location = New System.Drawing.Point(255, 66)
        Me.btCheckFTPConnection.Name = "btCheckFTPConnection"
        Me.btCheckFTPConnection.Size = New System.Drawing.Size(74, 22)
        Me.btCheckFTPConnection.TabIndex = 5
        Me.btCheckFTPConnection.Text = "Vérifier ..."
        Me.btCheckFTPConnection.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 336)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.GroupBoxServeurSolsys)
        Me.Controls.Add(Me.gbFTP)
        Me.Controls.Add(Me.btBrowseDataDir)
        Me.Controls.Add(Me.tbDataDir)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.gbFTP.ResumeLayout(False)
        Me.gbFTP.PerformLayout()
        Me.GroupBoxServeurSolsys.ResumeLayout(False)
        Me.GroupBoxServeurSolsys.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbFTP As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbFTPAdresse As System.Windows.Forms.TextBox
    Friend WithEvents tbFTPUser As System.Windows.Forms.TextBox
    Friend WithEvents tbFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents btBrowseDataDir As System.Windows.Forms.Button
    Friend WithEvents tbDataDir As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxServeurSolsys As System.Windows.Forms.GroupBox
    Friend WithEvents tbPassword As System.Windows.Forms.TextBox
    Friend WithEvents tbUser As System.Windows.Forms.TextBox
    Friend WithEvents tbDatabase As System.Windows.Forms.TextBox
    Friend WithEvents tbServer As System.Windows.Forms.TextBox
    Friend WithEvents LabelServeur As System.Windows.Forms.Label
    Friend WithEvents LabelMotDePasse As System.Windows.Forms.Label
    Friend WithEvents LabelUtilisateur As System.Windows.Forms.Label
    Friend WithEvents LabelBase As System.Windows.Forms.Label
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btCheckServerConnection As System.Windows.Forms.Button
    Friend WithEvents btCheckFTPConnection As System.Windows.Forms.Button
End Class
