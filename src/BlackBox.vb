Imports System.IO
Module BlackBox

    Public BlackBoxDiskDriveFound As Boolean
    Public BlackBoxDiskDrive As String

    ''' <summary>
    ''' Tries drive letters C to Z in order and stops at the first one whose BlackBox folder holds
    ''' PWLM.prc. It sets both module fields and returns the found flag. If no drive matches, the
    ''' drive string is set to empty.
    ''' </summary>
    Public Function FindBB() As Boolean

        ' If Dir raises an error for a drive, the assignment is skipped and strFileName keeps its
        ' empty value, so that drive counts as not found and the scan goes on.
        On Error Resume Next

        Dim intLoop As Integer
        Dim strWorkingConfigurationFile As String
        Dim strFileName As String

        For intLoop = Asc("C") To Asc("Z")

            BlackBoxDiskDriveFound = False
            strWorkingConfigurationFile = Chr(intLoop) & ":\BlackBox\PWLM.prc"
            strFileName = Dir(strWorkingConfigurationFile)

            If strFileName <> "" Then
                BlackBoxDiskDriveFound = True
                BlackBoxDiskDrive = Chr(intLoop) & ":"
                FindBB = BlackBoxDiskDriveFound
                Exit Function
            End If

        Next intLoop

        BlackBoxDiskDriveFound = False
        BlackBoxDiskDrive = ""
        FindBB = BlackBoxDiskDriveFound

    End Function

    ''' <summary>
    ''' Relies on FindBB having set BlackBoxDiskDrive. Deletes only the files directly in the
    ''' Upgrade folder and leaves subfolders alone. Any error returns False, even when some files
    ''' are already gone.
    ''' </summary>
    Public Function ClearUpgradeFolder() As Boolean
        Try

            ' Clear out upgrade folder
            Dim strFiles() As String = Directory.GetFiles(BlackBoxDiskDrive & "\Upgrade")
            Dim iLoop As Integer

            ' Loop through all the files and delete.
            For iLoop = 0 To strFiles.Length - 1
                File.Delete(strFiles(iLoop))
            Next iLoop

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

End Module
