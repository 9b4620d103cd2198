Imports System.IO
Imports C1.C1Zip

Class FTPStub

    ''' <summary>
    ''' Connects in active mode to the configured server, changes to foldername and downloads
    ''' upgrade.zip into the BlackBox Upgrade folder when that folder lists any file. Returns False
    ''' on any exception, and True when the folder is empty and nothing was downloaded.
    ''' </summary>
    Public Shared Function GetUpgradeZipFile(ByVal foldername As String) As Boolean
        Try
            ' Using disposes the connection even when an exception is thrown.
            Using myFTP As New EnterpriseDT.Net.Ftp.FTPConnection()

                With myFTP
                    .ServerAddress = My.Settings.ServerAddress
                    .ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.ACTIVE
                    .UserName = "YOUR_FTP_USER"
                    .Password = "YOUR_FTP_PASSWORD"
                    .Connect()

                    ' Establish directory specified by foldername
                    .ServerDirectory = foldername

                    ' Does the upgrade.zip file exist ?
                    Dim files As String()
                    files = myFTP.GetFiles()

                    If files.Length <> 0 Then
                        .DownloadFile(BlackBoxDiskDrive & "\upgrade\upgrade.zip", "upgrade.zip")
                    End If

                End With
            End Using
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

End Class
