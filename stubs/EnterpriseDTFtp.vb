' Stand-in for EnterpriseDT's FTP client (EnterpriseDT.Net.Ftp): only the members this program calls,
' doing the work with the framework's System.Net.FtpWebRequest on port 21.
Namespace EnterpriseDT.Net.Ftp

    Public Enum FTPConnectMode
        ACTIVE
    End Enum

    Public Class FTPConnection
        Implements IDisposable
        Public Property ServerAddress As String
        Public Property ConnectMode As FTPConnectMode
        Public Property UserName As String
        Public Property Password As String
        ' The server folder that the later calls work in.
        Public Property ServerDirectory As String = "/"

        ' Logs in; throws when it can't.
        Public Sub Connect()
            Request("", WebRequestMethods.Ftp.PrintWorkingDirectory).Close()
        End Sub

        ' The names of the files in ServerDirectory.
        Public Function GetFiles() As String()
            Using listing As New StreamReader(Request("", WebRequestMethods.Ftp.ListDirectory).GetResponseStream())
                Return listing.ReadToEnd().Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            End Using
        End Function

        Public Sub DownloadFile(ByVal localFile As String, ByVal remoteFile As String)
            Using response As FtpWebResponse = Request(remoteFile, WebRequestMethods.Ftp.DownloadFile), localStream As FileStream = File.Create(localFile)
                response.GetResponseStream().CopyTo(localStream)
            End Using
        End Sub

        ' Each request opens and closes its own connection, so none is left open here.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function Request(ByVal remoteFile As String, ByVal method As String) As FtpWebResponse
            Dim ftp As FtpWebRequest = CType(WebRequest.Create("ftp://" & ServerAddress & ":21" & ServerDirectory.TrimEnd("/"c) & "/" & remoteFile), FtpWebRequest)
            ftp.Method = method
            ftp.Credentials = New NetworkCredential(UserName, Password)
            ftp.UsePassive = (ConnectMode <> FTPConnectMode.ACTIVE)
            ftp.KeepAlive = False
            Return CType(ftp.GetResponse(), FtpWebResponse)
        End Function
    End Class

End Namespace
