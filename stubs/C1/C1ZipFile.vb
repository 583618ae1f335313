' Stand-in for ComponentOne's C1ZipFile: only the members GedRetourWeb calls, handed on to
' System.IO.Compression.
Namespace C1.C1Zip

    Public Class C1ZipFile
        Implements IDisposable

        Private ReadOnly _archive As ZipArchive

        ' create: a new, empty archive replaces any file of that name
        Public Sub New(ByVal fileName As String, ByVal create As Boolean)
            _archive = New ZipArchive(File.Open(fileName, If(create, FileMode.Create, FileMode.OpenOrCreate)), ZipArchiveMode.Update)
            Entries = New C1ZipEntryCollection(_archive)
        End Sub

        Public ReadOnly Property Entries() As C1ZipEntryCollection

        Public Sub Close()
            _archive.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class C1ZipEntryCollection

        Private ReadOnly _archive As ZipArchive

        Friend Sub New(ByVal archive As ZipArchive)
            _archive = archive
        End Sub

        ' Adds the file under its own name, without its folder
        Public Sub Add(ByVal fileName As String)
            Using source As Stream = File.OpenRead(fileName), target As Stream = _archive.CreateEntry(fileName.Substring(fileName.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)).Open()
                source.CopyTo(target)
            End Using
        End Sub
    End Class
End Namespace
