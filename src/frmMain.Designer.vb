<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.LabelNomClient = New System.Windows.Forms.Label
        Me.tbClientName = New System.Windows.Forms.TextBox
        Me.LabelRefVente = New System.Windows.Forms.Label
        Me.tbIdTicket = New System.Windows.Forms.TextBox
        Me.fgArtList = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btPrepare = New System.Windows.Forms.Button
        Me.lblTReferenceRetour = New System.Windows.Forms.Label
        Me.lblRefRetour = New System.Windows.Forms.Label
        Me.btClose = New System.Windows.Forms.Button
        Me.btSearch = New System.Windows.Forms.Button
        Me.btOptions = New System.Windows.Forms.Button
        Me.lblProgress = New System.Windows.Forms.Label
        CType(Me.fgArtList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelNomClient
        '
        Me.LabelNomClient.AutoSize = True
        Me.LabelNomClient.Location = New System.Drawing.Point(13, 41)
        Me.LabelNomClient.Name = "LabelNomClient"
        Me.LabelNomClient.Size = New System.Drawing.Size(57, 13)
        Me.LabelNomClient.TabIndex = 3
        Me.LabelNomClient.Text = "Nom client"
        '
        'tbClientName
        '
        Me.tbClientName.Location = New System.Drawing.Point(76, 38)
        Me.tbClientName.MaxLength = 14
        Me.tbClientName.Name = "tbClientName"
        Me.tbClientName.Size = New System.Drawing.Size(182, 20)
        Me.tbClientName.TabIndex = 4
        '
        'LabelRefVente
        '
        Me.LabelRefVente.AutoSize = True
        Me.LabelRefVente.Location = New System.Drawing.Point(13, 15)
        Me.LabelRefVente.Name = "LabelRefVente"
        Me.LabelRefVente.Size = New System.Drawing.Size(54, 13)
        Me.LabelRefVente.TabIndex = 0
        Me.LabelRefVente.Text = "Ref vente"
        '
        'tbIdTicket
        '
        Me.tbIdTicket.Location = New System.Drawing.Point(76, 12)
        Me.tbIdTicket.Name = "tbIdTicket"
        Me.tbIdTicket.Size = New System.Drawing.Size(182, 20)
        Me.tbIdTicket.TabIndex = 1
        '
        'fgArtList
        '
        Me.fgArtList.ColumnInfo = resources.GetString("fgArtList.ColumnInfo")
        Me.fgArtList.Location = New System.Drawing.Point(30, 64)
        Me.fgArtList.Name = "fgArtList"
        Me.fgArtList.Rows.Count = 2
        Me.fgArtList.Rows.DefaultSize = 17
        Me.fgArtList.Size = New System.Drawing.Size(368, 72)
        Me.fgArtList.TabIndex = 5
        '
        'btPrepare
        '
        Me.btPrepare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPrepare.Location = New System.Drawing.Point(30, 142)
        Me.btPrepare.Name = "btPrepare"
        Me.btPrepare.Size = New System.Drawing.Size(104, 34)
        Me.btPrepare.TabIndex = 6
        Me.btPrepare.Text = "&Préparation retour"
        Me.btPrepare.UseVisualStyleBackColor = True
        '
        'lblTReferenceRetour
        '
        Me.lblTReferenceRetour.AutoSize = True
        Me.lblTReferenceRetour.Location = New System.Drawing.Point(151, 152)
        Me.lblTReferenceRetour.Name = "lblTReferenceRetour"
        Me.lblTReferenceRetour.Size = New System.Drawing.Size(90, 13)
        Me.lblTReferenceRetour.TabIndex = 7
        Me.lblTReferenceRetour.Text = "Référence retour:"
        '
        'lblRefRetour
        '
        Me.lblRefRetour.AutoSize = True
        Me.lblRefRetour.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefRetour.Location = New System.Drawing.Point(244, 151)
        Me.lblRefRetour.Name = "lblRefRetour"
        Me.lblRefRetour.Size = New System.Drawing.Size(125, 16)
        Me.lblRefRetour.TabIndex = 8
        Me.lblRefRetour.Text = "WyyyyMMjjss/XX"
        '
        'btClose
        '
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btClose.Location = New System.Drawing.Point(324, 193)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(74, 22)
        Me.btClose.TabIndex = 11
        Me.btClose.Text = "Fermer"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'btSearch
        '
        Me.btSearch.Location = New System.Drawing.Point(263, 11)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(74, 22)
        Me.btSearch.TabIndex = 2
        Me.btSearch.Text = "&Rechercher"
        Me.btSearch.UseVisualStyleBackColor = True
        '
        'btOptions
        '
        Me.btOptions.Location = New System.Drawing.Point(16, 193)
        Me.btOptions.Name = "btOptions"
        Me.btOptions.Size = New System.Drawing.Size(74, 22)
        Me.btOptions.TabIndex = 9
        Me.btOptions.Text = "&Options ..."
        Me.btOptions.UseVisualStyleBackColor = True
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Red
        Me.lblProgress.Location = New System.Drawing.Point(119, 193)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(184, 22)
        Me.lblProgress.TabIndex = 10
        Me.lblProgress.Text = "Préparation en cours ..."
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 223)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.btOptions)
        Me.Controls.Add(Me.btSearch)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.lblRefRetour)
        Me.Controls.Add(Me.lblTReferenceRetour)
        Me.Controls.Add(Me.btPrepare)
        Me.Controls.Add(Me.fgArtList)
        Me.Controls.Add(Me.tbIdTicket)
        Me.Controls.Add(Me.LabelRefVente)
        Me.Controls.Add(Me.tbClientName)
        Me.Controls.Add(Me.LabelNomClient)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Préparation retour client"
        CType(Me.fgArtList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelNomClient As System.Windows.Forms.Label
    Friend WithEvents tbClientName As System.Windows.Forms.TextBox
    Friend WithEvents LabelRefVente As System.Windows.Forms.Label
    Friend WithEvents tbIdTicket As System.Windows.Forms.TextBox
    Friend WithEvents fgArtList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btPrepare As System.Windows.Forms.Button
    Friend WithEvents lblTReferenceRetour As System.Windows.Forms.Label
    Friend WithEvents lblRefRetour As System.Windows.Forms.Label
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents btSearch As System.Windows.Forms.Button
    Friend WithEvents btOptions As System.Windows.Forms.Button
    Friend WithEvents lblProgress As System.Windows.Forms.Label

End Class
