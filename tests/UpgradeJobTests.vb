' The upgrade job as the Download form runs it, on a stand-in stick in the working directory
' (see README.md), against the stand-in server that test.sh starts.
Public Class UpgradeJobTests
    ''' <summary>
    ''' Four levels up from the build output, and every file under this folder is expected inside
    ''' the downloaded zip.
    ''' </summary>
    Private ReadOnly samples As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/upgrade"))

    Public Sub New()
        ' Points the FTP download at the local machine.
        BlackBoxEvoOldUpgrade.My.MySettings.Default("ServerAddress") = "127.0.0.1"
        Dim stick As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(stick)
        Directory.SetCurrentDirectory(stick)
    End Sub

    <Fact>
    Public Sub UpgradeIsDownloadedAndUnzippedOntoTheStick()
        ' FindBB is expected to succeed once this file exists and to report drive F:, and the
        ' leftover old.txt checks that ClearUpgradeFolder empties the folder.
        File.WriteAllText("F:\BlackBox\PWLM.prc", "")
        Directory.CreateDirectory("F:\Upgrade")
        File.WriteAllText("F:\Upgrade/old.txt", "old")

        Assert.True(FindBB())
        Assert.Equal("F:", BlackBoxDiskDrive)
        Assert.True(ClearUpgradeFolder())
        Assert.Empty(Directory.GetFiles("F:\Upgrade"))
        Assert.True(FTPStub.GetUpgradeZipFile("/EvoOld/Upgrade"))
        Assert.True(File.Exists("F:\upgrade\upgrade.zip"))
        Assert.True(New C1ZipUtil().ExpandAllFiles(BlackBoxDiskDrive & "\upgrade\", BlackBoxDiskDrive & "\upgrade\upgrade.zip"))
        For Each sample As String In Directory.GetFiles(samples, "*", SearchOption.AllDirectories)
            ' Only file names are compared, so samples in subfolders are expected to land flat in
            ' the upgrade folder.
            Assert.Equal(File.ReadAllBytes(sample), File.ReadAllBytes("F:\upgrade\" & Path.GetFileName(sample)))
        Next
    End Sub

    <Fact>
    Public Sub WithoutAStickNoDriveIsFound()
        Assert.False(FindBB())
        Assert.Equal("", BlackBoxDiskDrive)
    End Sub

    <Fact>
    Public Sub DownloadFromAFolderTheServerLacksFails()
        ' A folder the server lacks is expected to make the download return False rather than
        ' throw.
        Assert.False(FTPStub.GetUpgradeZipFile("/EvoOld/Missing"))
    End Sub
End Class
