Imports BlackBoxEvoOldUpgrade.FTPStub
Imports BlackBoxEvoOldUpgrade.BlackBox
Imports BlackBoxEvoOldUpgrade.C1ZipUtil
Public Class Download

    ''' <summary>
    ''' Runs the whole upgrade on one click: find the BlackBox, empty its Upgrade folder, download
    ''' upgrade.zip from /EvoOld/Upgrade, unzip it flat into the same folder and delete the zip.
    ''' Every path then ends the application.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click

        ' Hiding the button blocks a second click during the run, and Refresh repaints at once
        ' because the work blocks the UI thread.
        btnStart.Visible = False
        btnStart.Refresh()

        Dim blnBlackBoxFound As Boolean
        blnBlackBoxFound = FindBB()

        If blnBlackBoxFound Then
            lblFindBB.Text = "BlackBox Found On Drive " & BlackBoxDiskDrive
            lblFindBB.Refresh()
            lblDownloadTitle.Visible = True
            lblDownloadTitle.Refresh()
            progDownloading.Visible = True
        Else
            MsgBox("BlackBox Not Connected To This PC.")
            End
        End If

        If ClearUpgradeFolder() Then
            lblDownloadTitle.Text = "Downloading upgrade. Please Wait..."
            lblDownloadTitle.Refresh()

            ' Lets the new label text paint before the blocking download starts.
            Application.DoEvents()

            ' Get the upgrade.zip file
            If (GetUpgradeZipFile("/EvoOld/Upgrade") = False) Then
                MsgBox("Unable to download the upgrade files")
                End
            End If

            ' Unzip the file ie contents of upgrade.zip are unzipped to BBDiskDrive & "\upgrade\"
            lblDownloadTitle.Text = "Unzipping files. Please Wait..."
            lblDownloadTitle.Refresh()

            Application.DoEvents()
            Try
                Dim unzip As C1ZipUtil
                unzip = New C1ZipUtil()
                ' Turns a False result into an exception so a failed unzip and a failed delete
                ' share one message. The trailing backslash is needed because entry names are
                ' appended directly.
                If unzip.ExpandAllFiles(BlackBoxDiskDrive & "\upgrade\", BlackBoxDiskDrive & "\upgrade\upgrade.zip") = False Then Throw New System.IO.InvalidDataException()
                System.IO.File.Delete(BlackBoxDiskDrive & "\upgrade\upgrade.zip")
            Catch ex As Exception
                MsgBox("The program was unable to unzip the upgrade file.")
                End
            End Try

            MsgBox("Upgraded software downloaded to your BlackBox.")
        Else
            MsgBox("Unable to clear the upgrade folder on your BlackBox.")
        End If
        End
    End Sub

End Class
