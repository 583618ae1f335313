' The jobs of GedRetourWeb through its forms, against the local servers of stubs/servers.sh
Public Class GedRetourWebTests

    ''' <summary>
    ''' The data folder lives under the system temp path. Its IN subfolder is created before each
    ''' test.
    ''' </summary>
    Private Shared ReadOnly DataDirectory As String = Path.Combine(Path.GetTempPath(), "gedretour-tests")
    ''' <summary>
    ''' The folder where uploaded files are looked for once the FTP send is done.
    ''' </summary>
    Private Const FtpFolder As String = "/tmp/gedretour-ftp"

    <SetUp>
    Public Sub Configure()
        ' Every setting is reset before each test, so a test that changes DataDirectory or FTPHost
        ' does not carry that change into the next one.
        With Global.GedRetourWeb.My.MySettings.Default
            .DataDirectory = DataDirectory
            .Server = "localhost,1433"
            .DB = "solsys"
            .User = "retour"
            .Password = "retour"
            .FTPHost = "localhost:2121"
            .FTPUser = "gedftp"
            .FTPPassword = "gedftp"
        End With
        ' IN must exist for a return's file to be written. CreateDirectory does nothing when the
        ' folder is already there.
        Directory.CreateDirectory(Path.Combine(DataDirectory, "IN"))
    End Sub

    ' Runs the action, reading and closing each message box it opens; other dialogs go to the handler
    Private Shared Function Messages(ByVal action As Action, Optional ByVal handler As Action(Of Form) = Nothing) As List(Of String)
        Dim result As New List(Of String)
        ' The timer ticks every 50 ms on the UI thread while a modal dialog's message loop runs.
        ' That is how it reaches a dialog the action is blocked on.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList
                                           ' A modal form with a non-public msgbox_text field is
                                           ' treated as a message box. Its text is recorded and
                                           ' the box closed, which lets the action go on.
                                           Dim text = dialog.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           If text Is Nothing Then
                                               ' Only callers that expect a dialog other than a
                                               ' message box pass a handler; otherwise it is
                                               ' Nothing.
                                               handler(dialog)
                                           Else
                                               result.Add(CStr(text.GetValue(dialog)))
                                               dialog.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        ' The texts come in the order the boxes were shown. The list is empty when the action
        ' showed none.
        Return result
    End Function

    Private Shared Function Search(ByVal ticket As String) As frmMain
        Dim form As New frmMain
        ' The form is shown, so its Load has run before the ticket is typed and the search
        ' clicked.
        form.Show()
        form.tbIdTicket.Text = ticket
        form.btSearch.PerformClick()
        Return form
    End Function

    ' Ticks the given grid rows, then prepares the return for the client
    Private Shared Function Prepare(ByVal form As frmMain, ByVal client As String, ParamArray rows As Integer()) As List(Of String)
        form.tbClientName.Text = client
        For Each row As Integer In rows
            ' Column 0 holds the return tick box. Grid rows count from 1 because row 0 is the
            ' header.
            form.fgArtList.Item(row, 0) = True
        Next
        ' An empty list means the return was prepared without any message box.
        Return Messages(AddressOf form.btPrepare.PerformClick)
    End Function

    Private Shared Function Scalar(ByVal sql As String, ByVal value As Object) As Object
        Using connection As New SqlConnection(Utils.cxString), command As New SqlCommand(sql, connection)
            connection.Open()
            command.Parameters.AddWithValue("@value", value)
            Return command.ExecuteScalar()
        End Using
    End Function

    <Test>
    Public Sub StartShowsTheEmptyGridOrTheOptionsFirst()
        Using form As New frmMain
            form.Show()
            ' A count of 1 is the header alone, so the grid starts empty. btPrepare stays disabled
            ' until a search fills the grid.
            Assert.AreEqual(1, form.fgArtList.Rows.Count)
            Assert.AreEqual(5, form.fgArtList.Columns.Count)
            Assert.IsFalse(form.btPrepare.Enabled)
        End Using
        ' With DataDirectory empty, showing the main form first opens frmOptions. Cancelling that
        ' leaves the main form hidden.
        Global.GedRetourWeb.My.MySettings.Default.DataDirectory = ""
        Dim shown As Form = Nothing
        Using form As New frmMain
            Messages(AddressOf form.Show, Sub(dialog)
                                              shown = dialog
                                              CType(dialog, frmOptions).btCancel.PerformClick()
                                          End Sub)
            Assert.IsInstanceOf(Of frmOptions)(shown)
            Assert.IsFalse(form.Visible)
        End Using
    End Sub

    <Test>
    Public Sub SearchListsPricedLinesWithUnitPrices()
        Using form As frmMain = Search("1001")
            ' Three rows are the header plus two lines. Column 3 of the first line is expected to
            ' hold the unit price 10.
            Assert.AreEqual(3, form.fgArtList.Rows.Count)
            Assert.AreEqual({300101L, 3, 10D, 3}, {form.fgArtList(1, 1), form.fgArtList(1, 2), form.fgArtList(1, 3), form.fgArtList(1, 4)})
            Assert.AreEqual(300102L, form.fgArtList(2, 1))
            Assert.IsTrue(form.btPrepare.Enabled)
            ' Editing the ticket number disables btPrepare until the next search, so only the
            ' listed ticket can be prepared.
            form.tbIdTicket.Text = "1002"
            Assert.IsFalse(form.btPrepare.Enabled)
        End Using
    End Sub

    <Test>
    Public Sub SearchRefusesEmptyInvalidAndUnknownTickets()
        ' Each refused reference gives exactly one message and leaves the grid empty.
        Dim refusals As New Dictionary(Of String, String) From {{"", "La référence de la vente est obligatoire"}, {"12a", "Format de référence ticket invalide"}, {"999999", "Numéro de ticket invalide"}}
        For Each refusal As KeyValuePair(Of String, String) In refusals
            Dim form As frmMain = Nothing
            ' The form is assigned inside the lambda because Search must run within Messages to
            ' have its box read.
            Assert.AreEqual({refusal.Value}, Messages(Sub() form = Search(refusal.Key)))
            Assert.AreEqual(1, form.fgArtList.Rows.Count)
            form.Dispose()
        Next
    End Sub

    <Test>
    Public Sub PrepareWritesTheReturnAndSendsItsAnaproFile()
        Using form As frmMain = Search("1002")
            ' The returned quantity is set to 1, so the stored total is expected to be 10.
            form.fgArtList(1, 2) = 1
            Assert.IsEmpty(Prepare(form, "DUPONT", 1))
            Dim reference As String = form.lblRefRetour.Text
            ' A reference is W, ten digits, a slash and the ticket id. The retry test builds the
            ' same shape from yyyyMMddss.
            StringAssert.IsMatch("^W\d{10}/1002$", reference)
            Assert.AreEqual(10D, Scalar("SELECT [total] FROM [dbo].[MS_RetourWeb] WHERE [RefColis] = @value", reference))
            Assert.AreEqual(1, Scalar("SELECT COUNT(*) FROM [dbo].[MS_RetourWebDetail] AS [d] INNER JOIN [dbo].[MS_RetourWeb] AS [r] ON [r].[id] = [d].[idRetour] WHERE [r].[RefColis] = @value AND [d].[qtt] = 1", reference))
            ' The newest ANAPRO zip in the upload folder is taken as the one just sent. It must
            ' hold a single entry containing the reference.
            Dim sent As String = Directory.GetFiles(FtpFolder, "ANAPRO*.xml.zip").OrderBy(Function(f) File.GetLastWriteTime(f)).Last
            Using zip As ZipArchive = ZipFile.OpenRead(sent), reader As New StreamReader(zip.Entries.Single.Open)
                StringAssert.Contains("<Reference>" & reference & "</Reference>", reader.ReadToEnd)
            End Using
            ' Once the file is sent, no xml file remains in IN.
            Assert.IsEmpty(Directory.GetFiles(Path.Combine(DataDirectory, "IN"), "*.xml"))

            ' The same article can't be returned twice
            form.btSearch.PerformClick()
            ' Preparing the same article again is refused with the reference already stored.
            Assert.AreEqual({"Une référence existe déjà pour ce retour: " & reference}, Prepare(form, "DUPONT", 1))
        End Using
    End Sub

    <Test>
    Public Sub PrepareRefusesMissingClientSelectionAndExcessQuantity()
        Using form As frmMain = Search("1004")
            ' Each call shows one message. First comes the missing selection, then the missing
            ' client name while a row is ticked.
            Assert.AreEqual({"Vous devez sélectionner au moins un article retourné"}, Prepare(form, "MARTIN"))
            Assert.AreEqual({"Le nom du client est obligatoire"}, Prepare(form, "", 1))
            ' A quantity of 5 is more than was bought on that line.
            form.fgArtList(1, 2) = 5
            Assert.AreEqual({"Une des quantités est supérieure à la quantité achetée"}, Prepare(form, "MARTIN", 1))
        End Using
    End Sub

    <Test>
    Public Sub PrepareAsksToRetryWhenTheReferenceIsTaken()
        ' Return rows are inserted with the references for the six seconds starting now. Any
        ' reference prepare generates during the test is then taken, and it gives up with the
        ' retry message.
        Dim start As DateTime = Now
        For second As Integer = 0 To 5
            ' idTicket 0 keeps these rows out of the count for any real ticket.
            Scalar("INSERT INTO [dbo].[MS_RetourWeb] ([idTicket], [CodeClient], [DateRetour], [RefColis], [total]) VALUES (0, 'X', '2000-01-01', @value, 0)", String.Format("W{0:yyyyMMddss}/1001", start.AddSeconds(second)))
        Next
        Using form As frmMain = Search("1001")
            Assert.AreEqual({"Erreur interne. Veuillez réessayer ..."}, Prepare(form, "BERNARD", 1))
        End Using
    End Sub

    <Test>
    Public Sub FailedFileOrSendRemovesTheReturn()
        ' With IN deleted, writing the ANAPRO file fails.
        Directory.Delete(Path.Combine(DataDirectory, "IN"), True)
        Using form As frmMain = Search("1003")
            StringAssert.StartsWith("Erreur de création du fichier ANAPRO", Prepare(form, "DURAND", 1).Single)
            ' A count of 0 shows that no return is kept after the file error.
            Assert.AreEqual(0, Scalar("SELECT COUNT(*) FROM [dbo].[MS_RetourWeb] WHERE [idTicket] = @value", 1003))
            Directory.CreateDirectory(Path.Combine(DataDirectory, "IN"))
            ' Port 2122 is expected to refuse FTP connections, making the send fail.
            Global.GedRetourWeb.My.MySettings.Default.FTPHost = "localhost:2122"
            StringAssert.StartsWith("Erreur d'envoi du fichier sur le site FTP", Prepare(form, "DURAND", 1).Single)
            Assert.AreEqual(0, Scalar("SELECT COUNT(*) FROM [dbo].[MS_RetourWeb] WHERE [idTicket] = @value", 1003))
            Global.GedRetourWeb.My.MySettings.Default.FTPHost = "localhost:2121"
            ' The ticket now goes through, since the failed attempts left no return behind to
            ' block it.
            Assert.IsEmpty(Prepare(form, "DURAND", 1))
            Assert.AreNotEqual("", form.lblRefRetour.Text)
        End Using
    End Sub

    <Test>
    Public Sub OptionsCheckTheServersAndRefuseEmptyFields()
        Using form As New frmOptions
            form.Show()
            ' With the settings from Configure, both checks report success.
            Assert.AreEqual({"Connexion OK", "Connexion OK"}, Messages(Sub()
                                                                           form.btCheckServerConnection.PerformClick()
                                                                           form.btCheckFTPConnection.PerformClick()
                                                                       End Sub))
            form.tbPassword.Text = "wrong"
            form.tbFTPPassword.Text = "wrong"
            Dim errors As List(Of String) = Messages(Sub()
                                                         form.btCheckServerConnection.PerformClick()
                                                         form.btCheckFTPConnection.PerformClick()
                                                     End Sub)
            StringAssert.StartsWith("Erreur de connexion au serveur solsys: ", errors(0))
            ' The database's own error text is expected inside the message.
            StringAssert.Contains("password authentication failed", errors(0))
            StringAssert.StartsWith("Erreur de connexion au serveur FTP: ", errors(1))
            form.tbDatabase.Text = ""
            ' An empty field refuses OK with one message. DialogResult stays None, so the dialog
            ' stays open.
            Assert.AreEqual({"Tous les paramètres doivent être renseignées."}, Messages(AddressOf form.btOK.PerformClick))
            Assert.AreEqual(DialogResult.None, form.DialogResult)
        End Using
    End Sub
End Class
