''' <summary>
''' Wraps the C1Zip archive class to pack one file into a new zip and to unpack zips. ExpandAllFiles
''' flattens the archive: it keeps only the last "/"-separated part of each entry name, skips
''' entries ending in "/", and appends that name straight onto dstLocation, so dstLocation must end
''' with a separator. ExpandFile extracts only the first entry. Both expand methods return False on
''' any error and close the archive in Finally. CompressFile has no error handling. The name helpers
''' replace the last three characters, so "c:\data\report.xml" becomes "c:\data\report.zip", and an
''' empty name stays empty.
''' </summary>
Public Class C1ZipUtil
    Public Function CompressFile(ByVal dstFile As String, ByVal srcFile As String) As Boolean
        Dim oZipFile As New C1.C1Zip.C1ZipFile
        oZipFile.Create(dstFile)
        oZipFile.Open(dstFile)
        oZipFile.Entries.Add(srcFile)
        oZipFile.Close()
        CompressFile = True
    End Function
    Public Function ExpandAllFiles(ByVal dstLocation As String, ByVal srcFile As String) As Boolean
        Dim i As Integer
        Dim oZipFile As New C1.C1Zip.C1ZipFile
        Dim strParts() As String
        Dim iCount As Integer
        ExpandAllFiles = True
        Try
            oZipFile.Open(srcFile)
            For i = 0 To oZipFile.Entries.Count - 1
                strParts = oZipFile.Entries(i).FileName.Split("/"c)
                iCount = strParts.Length
                If strParts(iCount - 1) <> "" Then oZipFile.Entries.Extract(i, dstLocation & strParts(iCount - 1))
            Next
        Catch
            ExpandAllFiles = False
        Finally
            oZipFile.Close()
        End Try
    End Function
    Public Function ExpandFile(ByVal dstFile As String, ByVal srcFile As String) As Boolean
        Dim oZipFile As New C1.C1Zip.C1ZipFile
        ExpandFile = True
        Try
            oZipFile.Open(srcFile)
            oZipFile.Entries.Extract(0, dstFile)
        Catch
            ExpandFile = False
        Finally
            oZipFile.Close()
        End Try
    End Function
    Public Function CompressThisFile(ByVal srcFile As String)
        Dim dstFile As String
        dstFile = Left(srcFile, srcFile.Length - 3) & "zip"
        CompressThisFile = CompressFile(dstFile, srcFile)
    End Function
    Public Function ExpandThisFile(ByVal srcFile As String)
        Dim dstFile As String
        dstFile = Left(srcFile, srcFile.Length - 3) & "xml"
        ExpandThisFile = ExpandFile(dstFile, srcFile)
    End Function
    Public Function XMLToZipFilename(ByVal XMLFilename As String) As String
        If XMLFilename <> "" Then
            XMLToZipFilename = Left(XMLFilename, XMLFilename.Length - 3) & "zip"
        Else
            XMLToZipFilename = ""
        End If
    End Function
    Public Function ZipToXMLFilename(ByVal ZipFilename As String) As String
        If ZipFilename <> "" Then
            ZipToXMLFilename = Left(ZipFilename, ZipFilename.Length - 3) & "xml"
        Else
            ZipToXMLFilename = ""
        End If
    End Function
End Class
