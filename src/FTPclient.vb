' Client FTP minimal (FtpWebRequest): liste d'un répertoire et envoi d'un fichier
Public Class FTPclient

    ''' <summary>
    ''' Connection details are kept as given and read by GetRequest for every request this instance
    ''' makes.
    ''' </summary>
    Private _hostname As String
    Private _username As String
    Private _password As String

    ' hostname: adresse du site, éventuellement suivie de :port
    Public Sub New(ByVal hostname As String, ByVal username As String, ByVal password As String)
        _hostname = hostname
        _username = username
        _password = password
    End Sub

    ''' <summary>
    ''' Returns one entry per line of the server's listing for the directory, in the order received.
    ''' An empty directory gives an empty list, and a refused request raises from GetResponse.
    ''' </summary>
    Public Function ListDirectory(ByVal directory As String) As List(Of String)
        Dim result As New List(Of String)
        Using response As WebResponse = GetRequest(directory, WebRequestMethods.Ftp.ListDirectory).GetResponse
            Using reader As New StreamReader(response.GetResponseStream)
                While Not reader.EndOfStream
                    result.Add(reader.ReadLine)
                End While
            End Using
        End Using
        Return result
    End Function

    ' Envoie le fichier local sous le nom targetFilename; True quand le serveur a reçu le fichier
    Public Function Upload(ByVal localFilename As String, ByVal targetFilename As String) As Boolean
        Dim request As FtpWebRequest = GetRequest(targetFilename, WebRequestMethods.Ftp.UploadFile)
        ' The whole file is read into memory first, so ContentLength below matches exactly the
        ' bytes written.
        Dim content As Byte() = File.ReadAllBytes(localFilename)
        request.UseBinary = True
        request.ContentLength = content.Length
        Using stream As Stream = request.GetRequestStream
            stream.Write(content, 0, content.Length)
        End Using
        ' The request stream is closed before GetResponse, so the server has the full upload when
        ' the reply is read.
        Using response As FtpWebResponse = CType(request.GetResponse, FtpWebResponse)
            Return response.StatusCode = FtpStatusCode.ClosingData OrElse response.StatusCode = FtpStatusCode.FileActionOK
        End Using
    End Function

    Private Function GetRequest(ByVal path As String, ByVal method As String) As FtpWebRequest
        Dim request As FtpWebRequest = CType(WebRequest.Create("ftp://" & _hostname & "/" & path), FtpWebRequest)
        request.Credentials = New NetworkCredential(_username, _password)
        request.Method = method
        ' Each request closes its connection when done, so no connection outlives a call.
        request.KeepAlive = False
        Return request
    End Function
End Class
