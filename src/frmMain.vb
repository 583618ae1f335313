' Lets a user look up a sale ticket by its numeric id, pick returned articles and quantities in a
' grid, and record a web return for them. A search fills the grid from the ticket's lines and
' keeps the id in idTicket. Preparing then validates the selection and rejects articles that
' already have a return for that ticket. It then inserts the return header with its detail lines,
' builds a zipped XML file from a SQL query resource and sends it by FTP. If building or sending
' the file fails, the inserted return is deleted again.
Imports C1.Win.C1FlexGrid

Imports System.Data.SqlClient
Imports System.Text

Public Class frmMain

    ''' <summary>
    ''' Written by SearchTicket and read by PrepareRetour; editing the ticket box disables
    ''' btPrepare, so preparing only runs after a search that found this id.
    ''' </summary>
    Private idTicket As Integer

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Leaves only the header row, which is why every grid loop starts at row 1.
        fgArtList.Rows.Count = 1
        btPrepare.Enabled = False
        lblRefRetour.Text = ""
        lblProgress.Visible = False

        ' Options manquantes: chemins de base
        If My.Settings.DataDirectory.Length = 0 Then
            Using frmOption As New frmOptions
                If frmOption.ShowDialog = DialogResult.Cancel Then
                    Application.Exit()
                End If
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Grid column indexes, so the order must match fgArtList's column layout; sel is the check
    ''' column, and qteInit keeps the purchased quantity while qte may be edited.
    ''' </summary>
    Private Enum colDef
        sel
        code
        qte
        prix
        qteInit
    End Enum

    Private Sub SearchTicket()
        Dim foundTicket As Ticket
        Dim ligne As TicketLigne
        Dim newRow As Row

        If tbIdTicket.Text.Length = 0 Then
            MessageBox.Show("La référence de la vente est obligatoire")
            Exit Sub
        End If

        ' TryParse also sets idTicket to 0 on failure, but btPrepare stays disabled because the
        ' text changed.
        If Not Integer.TryParse(tbIdTicket.Text, idTicket) Then
            MessageBox.Show("Format de référence ticket invalide")
            Exit Sub
        End If

        Dim db As New RetourWebDataContext(Utils.cxString)

        ' Recherche du ticket
        foundTicket = (From tick As Ticket In db.Tickets Where tick.id = idTicket).FirstOrDefault
        If foundTicket Is Nothing Then
            MessageBox.Show("Numéro de ticket invalide")
            Exit Sub
        End If

        ' Vider le tableau
        fgArtList.Rows.Count = 1

        ' Remplir avec les articles de la vente
        For Each ligne In foundTicket.TicketLignes
            ' Lines with no price or no quantity are skipped, which also keeps the division below
            ' from dividing by zero.
            If ligne.pVente > 0 AndAlso ligne.quantite > 0 Then
                newRow = fgArtList.Rows.Add
                newRow.Item(colDef.qteInit) = ligne.quantite
                newRow.Item(colDef.code) = ligne.idArticle
                newRow.Item(colDef.qte) = ligne.quantite
                ' Unit price from the line total, e.g. pVente 30 for quantite 3 gives 10.
                newRow.Item(colDef.prix) = ligne.pVente / ligne.quantite
            End If
        Next
        fgArtList.AutoSizeCols()
        btPrepare.Enabled = True
    End Sub

    Private Sub PrepareRetour()
        Dim existing As MS_RetourWebDetail

        If tbIdTicket.Text.Length = 0 Then
            MessageBox.Show("La référence de la vente est obligatoire")
            Exit Sub
        End If

        If tbClientName.Text.Length = 0 Then
            MessageBox.Show("Le nom du client est obligatoire")
            Exit Sub
        End If

        ' Verifier qu'au moins un article est sélectionné
        Dim sel As Boolean = False
        Dim qteSuperieure As Boolean = False
        For Idx As Integer = 1 To fgArtList.Rows.Count - 1
            ' The check cell value is used directly as a Boolean.
            If fgArtList.Item(Idx, colDef.sel) Then
                sel = True
                ' Only selected rows are bounded, e.g. bought 2 and entered 3 is refused.
                If CInt(fgArtList.Item(Idx, colDef.qte)) > CInt(fgArtList.Item(Idx, colDef.qteInit)) Then
                    qteSuperieure = True
                End If
            End If
        Next
        If Not sel Then
            MessageBox.Show("Vous devez sélectionner au moins un article retourné")
            Exit Sub
        End If
        If qteSuperieure Then
            MessageBox.Show("Une des quantités est supérieure à la quantité achetée")
            Exit Sub
        End If

        Dim db As New RetourWebDataContext(Utils.cxString)

        ' Controle d'unicité
        For Idx As Integer = 1 To fgArtList.Rows.Count - 1
            If fgArtList.Item(Idx, colDef.sel) Then
                ' Any existing detail for the same ticket and article blocks the whole return, so
                ' an article can be returned only once per ticket, even partially.
                existing = db.MS_RetourWebDetails.Where(Function(line As MS_RetourWebDetail) line.MS_RetourWeb.idTicket = idTicket And line.idArt = CLng(fgArtList.Item(Idx, colDef.code))).FirstOrDefault
                If existing IsNot Nothing Then
                    MessageBox.Show("Une référence existe déjà pour ce retour: " & existing.MS_RetourWeb.RefColis)
                    Exit Sub
                End If
            End If
        Next

        ' Generer la référence retour
        Dim refRetour As String
        ' The format takes year, month, day and seconds, then the ticket id, e.g. ticket 42 gives
        ' W, ten digits, then /42; two returns for one ticket at the same second value on the same
        ' day get the same text.
        refRetour = String.Format("W{0:yyyyMMddss}/{1}", Now, idTicket)

        Dim newRetour As New MS_RetourWeb
        newRetour.CodeClient = tbClientName.Text
        newRetour.DateRetour = Now
        newRetour.idTicket = idTicket
        newRetour.RefColis = refRetour
        Dim total As Decimal = 0

        For Idx As Integer = 1 To fgArtList.Rows.Count - 1
            If fgArtList.Item(Idx, colDef.sel) Then
                Dim ligne As New MS_RetourWebDetail

                ' Setting the parent adds the line to newRetour's details, so inserting the header
                ' below also inserts these lines.
                ligne.MS_RetourWeb = newRetour
                ligne.idArt = CInt(fgArtList.Item(Idx, colDef.code))
                ligne.montant = CDec(fgArtList.Item(Idx, colDef.prix))
                ligne.qtt = CInt(fgArtList.Item(Idx, colDef.qte))
                ' montant stores the unit price while total sums price times quantity, e.g. 10 x 2
                ' plus 5 x 1 gives 25.
                total += CDec(fgArtList.Item(Idx, colDef.prix)) * CInt(fgArtList.Item(Idx, colDef.qte))
            End If
        Next
        newRetour.total = total
        db.MS_RetourWebs.InsertOnSubmit(newRetour)
        Try
            db.SubmitChanges()
        Catch ex As Exception
            ' Only a failure whose message names IX_MS_RetourWeb becomes a retry prompt; any other
            ' error is rethrown.
            If ex.Message.Contains("IX_MS_RetourWeb") Then
                MessageBox.Show("Erreur interne. Veuillez réessayer ...")
                Exit Sub
            End If
            Throw
        End Try

        ' Mettre à jour ANAPRO
        Dim newFileName As String
        Try
            ' The resource is a format string taking the new return's id, which exists only after
            ' SubmitChanges above.
            Dim request As String = String.Format(My.Resources.ANAPRO, newRetour.id)
            Dim xmlData As String = GetXMLStringFromBase(request)
            newFileName = SaveANAPRO(xmlData)

            ' Compression
            newFileName = CompressFile(newFileName)
        Catch ex As Exception
            ' The return rows were already committed, so on failure they are removed again on the
            ' same context.
            DeleteRetour(db, newRetour)
            MessageBox.Show("Erreur de création du fichier ANAPRO:" & ex.Message)
            Exit Sub
        End Try

        ' Envoyer le fichier sur l'ftp
        Try
            ' A false result and an exception are handled the same way: the return is deleted and
            ' the user told.
            If Not FTP.Send(newFileName) Then
                DeleteRetour(db, newRetour)
                MessageBox.Show("Erreur d'envoi du fichier sur le site FTP")
                Exit Sub
            End If
        Catch ex As Exception
            DeleteRetour(db, newRetour)
            MessageBox.Show("Erreur d'envoi du fichier sur le site FTP:" & ex.Message)
            Exit Sub
        End Try

        lblRefRetour.Text = refRetour
        btPrepare.Enabled = False
    End Sub

    ''' <summary>
    ''' Marks the detail lines, then the header, for deletion and submits at once.
    ''' </summary>
    Private Sub DeleteRetour(ByVal db As RetourWebDataContext, ByVal newRetour As MS_RetourWeb)
        For Each line As MS_RetourWebDetail In newRetour.MS_RetourWebDetails
            db.MS_RetourWebDetails.DeleteOnSubmit(line)
        Next
        db.MS_RetourWebs.DeleteOnSubmit(newRetour)
        db.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Opens its own connection and concatenates every top-level XML fragment the query returns;
    ''' Read moves to the first node and each ReadOuterXml moves past one element until end of file.
    ''' </summary>
    Private Shared Function GetXMLStringFromBase(ByVal request As String) As String
        Using connect As SqlConnection = New SqlConnection(Utils.cxString)
            connect.Open()
            Using command As SqlCommand = New SqlCommand(request, connect)
                Dim str As New StringBuilder
                Dim xmlread As System.Xml.XmlReader = command.ExecuteXmlReader()
                xmlread.Read()
                While xmlread.ReadState <> System.Xml.ReadState.EndOfFile
                    str.Append(xmlread.ReadOuterXml)
                End While

                xmlread.Close()
                Return str.ToString
            End Using
        End Using
    End Function

    Private Function SaveANAPRO(ByVal content As String) As String
        Dim fileName As String = GetFileName("ANAPRO")
        ' The first write overwrites any file with the same name, and the next two append,
        ' wrapping the fragments in one AttenduApprovisionnement root.
        My.Computer.FileSystem.WriteAllText(fileName, "<?xml version=""1.0"" encoding=""utf-8""?>" & ControlChars.CrLf & "<AttenduApprovisionnement>" & ControlChars.CrLf, False)
        My.Computer.FileSystem.WriteAllText(fileName, content, True)
        My.Computer.FileSystem.WriteAllText(fileName, ControlChars.CrLf & "</AttenduApprovisionnement>", True)
        Return fileName
    End Function

    Private Function GetFileName(ByVal fileType As String) As String
        ' Builds DataDirectory\IN\ plus the type and a timestamp to the second, e.g. ANAPRO
        ' followed by twelve digits and .xml; two files in the same second share a name.
        Return String.Format("{0}\IN\{1}{2:yyMMddHHmmss}.xml", My.Settings.DataDirectory, fileType, Now)
    End Function

    Private Function CompressFile(ByVal fileName As String) As String
        ' The XML is zipped, then the plain file is deleted so only the returned .zip path remains
        ' to send.
        Using zip As New C1.C1Zip.C1ZipFile(fileName & ".zip", True)
            zip.Entries.Add(fileName)
            zip.Close()
        End Using
        My.Computer.FileSystem.DeleteFile(fileName)
        Return fileName & ".zip"
    End Function


    Private Sub btPrepare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPrepare.Click
        lblProgress.Visible = True
        ' Lets the progress label paint before the long synchronous work blocks the UI thread.
        Application.DoEvents()

        PrepareRetour()

        lblProgress.Visible = False
    End Sub

    Private Sub btSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSearch.Click
        SearchTicket()
    End Sub

    Private Sub btClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Private Sub tbIdTicket_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbIdTicket.KeyPress
        ' Pressing Enter in the ticket box runs the same search as the button.
        If e.KeyChar = vbCr Then
            SearchTicket()
        End If
    End Sub

    Private Sub tbIdTicket_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbIdTicket.TextChanged
        ' Any edit makes the loaded grid stale, so preparing and the last reference are cleared.
        btPrepare.Enabled = False
        lblRefRetour.Text = ""
    End Sub

    Private Sub btOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOptions.Click
        Using frmOption As New frmOptions
            frmOption.ShowDialog()
        End Using
    End Sub
End Class
