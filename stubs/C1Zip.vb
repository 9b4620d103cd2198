' Stand-in for ComponentOne's zip library (C1.C1Zip): only the members this program calls,
' doing the work with the framework's System.IO.Compression.
Namespace C1.C1Zip

    Public Class C1ZipFile
        Private archive As ZipArchive
        Public ReadOnly Property Entries As C1ZipEntryCollection

        ' Makes a new, empty zip file, replacing one that is there.
        Public Sub Create(ByVal fileName As String)
            Dim emptyZip As New ZipArchive(File.Create(fileName), ZipArchiveMode.Create)
            emptyZip.Dispose()
        End Sub

        ' Throws when the file is not a zip.
        Public Sub Open(ByVal fileName As String)
            archive = ZipFile.Open(fileName, ZipArchiveMode.Update)
            _Entries = New C1ZipEntryCollection(archive)
        End Sub

        ' Does nothing when no file is open.
        Public Sub Close()
            If archive IsNot Nothing Then archive.Dispose()
        End Sub
    End Class

    Public Class C1ZipEntryCollection
        Private ReadOnly archive As ZipArchive

        Friend Sub New(ByVal archive As ZipArchive)
            Me.archive = archive
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return archive.Entries.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1ZipEntry
            Get
                Return New C1ZipEntry(archive.Entries(index).FullName)
            End Get
        End Property

        ' Stores the file under its own name.
        Public Sub Add(ByVal fileName As String)
            archive.CreateEntryFromFile(fileName, Path.GetFileName(fileName))
        End Sub

        ' Writes entry index to destinationFile.
        Public Sub Extract(ByVal index As Integer, ByVal destinationFile As String)
            archive.Entries(index).ExtractToFile(destinationFile, True)
        End Sub
    End Class

    Public Class C1ZipEntry
        ' The entry's name inside the zip, with "/" between folders.
        Public ReadOnly Property FileName As String

        Friend Sub New(ByVal fileName As String)
            _FileName = fileName
        End Sub
    End Class

End Namespace
