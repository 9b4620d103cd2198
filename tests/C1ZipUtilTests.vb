''' <summary>
''' Exercises C1ZipUtil on real files: a compress-then-expand round trip, expanding a whole archive,
''' rejecting a file that is not a zip, and swapping the .xml and .zip extensions. xUnit makes a new
''' instance for each Fact, so the constructor gives every test its own empty random folder under
''' the temp path.
''' </summary>
Public Class C1ZipUtilTests
    ''' <summary>
    ''' Ends in a separator so file names can be appended with plain concatenation.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "/"
    Private ReadOnly zipUtil As New C1ZipUtil()

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    <Fact>
    Public Sub CompressThisFileThenExpandThisFileGiveBackTheXml()
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("<upgrade><version>7</version></upgrade>")
        File.WriteAllBytes(folder & "job.xml", bytes)
        Assert.True(zipUtil.CompressThisFile(folder & "job.xml"))
        File.Delete(folder & "job.xml")
        ' Compressing job.xml is expected to leave job.zip beside it, and expanding that is
        ' expected to recreate job.xml.
        Assert.True(zipUtil.ExpandThisFile(folder & "job.zip"))
        Assert.Equal(bytes, File.ReadAllBytes(folder & "job.xml"))
    End Sub

    <Fact>
    Public Sub ExpandAllFilesWritesEachEntryUnderItsOwnName()
        Directory.CreateDirectory(folder & "zipped/sub")
        Directory.CreateDirectory(folder & "zipped/empty")
        File.WriteAllText(folder & "zipped/top.txt", "top")
        File.WriteAllText(folder & "zipped/sub/inner.txt", "inner")
        ZipFile.CreateFromDirectory(folder & "zipped", folder & "two.zip")
        Directory.CreateDirectory(folder & "out")
        Assert.True(zipUtil.ExpandAllFiles(folder & "out/", folder & "two.zip"))
        Assert.Equal("top", File.ReadAllText(folder & "out/top.txt"))
        ' The entry sub/inner.txt lands directly in out/, so the folder parts of entry names are
        ' dropped.
        Assert.Equal("inner", File.ReadAllText(folder & "out/inner.txt"))
    End Sub

    <Fact>
    Public Sub ExpandingAFileThatIsNotAZipFails()
        File.WriteAllText(folder & "plain.zip", "not a zip")
        Assert.False(zipUtil.ExpandFile(folder & "plain.xml", folder & "plain.zip"))
        Assert.False(zipUtil.ExpandAllFiles(folder, folder & "plain.zip"))
    End Sub

    <Fact>
    Public Sub FilenamesSwapTheirExtension()
        Assert.Equal("C:\Jobs\a.zip", zipUtil.XMLToZipFilename("C:\Jobs\a.xml"))
        Assert.Equal("C:\Jobs\a.xml", zipUtil.ZipToXMLFilename("C:\Jobs\a.zip"))
        Assert.Equal("", zipUtil.XMLToZipFilename(""))
        Assert.Equal("", zipUtil.ZipToXMLFilename(""))
    End Sub
End Class
