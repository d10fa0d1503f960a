' Collects the machine's CD-ROM drives into the shared g_CDROM_Drives array, then looks on each
' for a Check.Dat file whose decrypted contents must match a given key string. GetCdDrives must
' run before CheckCD, because CheckCD only walks the array that GetCdDrives fills. CheckCD hands
' each found file to the cls_Cry object and calls DecryptFile. It then reads the temp.Dat file in
' the g_clsAppInfo.IPR folder with ReadFileAsString, deletes it, and compares the text with the
' caller's string through CheckKeys. GetAllKeys builds a machine description string from the
' application's drive and from environment variables.
Imports System.IO
Imports System.Security

Module G_Valid


    Sub GetCdDrives()
        Dim oFsoVar, oDrivesVar As Object
        Dim acdDrives() As String
        Dim acdDriveLetter As String

        oFsoVar = CreateObject("Scripting.FileSystemObject")

        Try
            acdDrives = Directory.GetLogicalDrives()

            ' Display the names of the local drives, use the
            ' Scripting.FileSystemObject GetDrive() method to
            ' create a Drive object and to display the drive
            ' type of each drive whose type is CDROM.
            For Each acdDriveLetter In acdDrives

                Console.WriteLine(acdDriveLetter)

                oDrivesVar = oFsoVar.GetDrive(acdDriveLetter)

                ' DriveType 4 is the FileSystemObject code for a CD-ROM drive. Each hit goes into
                ' the array's last slot and the array then grows by one, so a spare empty slot
                ' stays at the end. With an initial length of 1, finding D:\ gives {"D:\",
                ' Nothing}. The array must already hold at least one slot, or j - 1 is -1.
                If oDrivesVar.drivetype = 4 Then
                    Dim j As Integer = g_CDROM_Drives.Length
                    g_CDROM_Drives(j - 1) = acdDriveLetter
                    ReDim Preserve g_CDROM_Drives(j)
                End If
            Next acdDriveLetter

        Catch exceptionIO As IOException
            Console.WriteLine("An I/O error occurs.")
        Catch exceptionSecurity As SecurityException
            Console.WriteLine("The caller does not have the required permission.")
        End Try

        ' Drops the spare trailing slot, even after a caught exception. From length 2 this leaves
        ' {"D:\"}; from length 1 it leaves an empty array.
        Dim i As Integer = g_CDROM_Drives.Length
        ReDim Preserve g_CDROM_Drives(i - 2)
    End Sub

    Function CheckCD(ByVal sysdata As String, ByVal passcryp As cls_Cry) As Boolean

        Dim sKeys As String
        Dim intx As Integer
        Dim Result As Boolean
        ' Starts at index 1, so the entry at index 0 is not examined. With no entries or no match,
        ' Result stays False.
        For intx = 1 To g_CDROM_Drives.Length - 1
            ' GetLogicalDrives returns roots such as "D:\", so the path checked is D:\Check.Dat.
            If IO.File.Exists(g_CDROM_Drives(intx) & "Check.Dat") = True Then
                passcryp.SourceFileName = g_CDROM_Drives(intx) & "Check.Dat"
                passcryp.DecryptFile(False)
                sKeys = ReadFileAsString(g_clsAppInfo.IPR & "temp.Dat")
                File.Delete(g_clsAppInfo.IPR & "temp.dat")


                Result = CheckKeys(sysdata, sKeys)
                ' Stops at the first drive whose key matches.
                If Result = True Then Exit For
            End If
        Next
        CheckCD = Result
    End Function

    Function CheckKeys(ByVal systemdata As String, ByVal readdata As String) As Boolean

        ' Text comparison only ignores case, so "AbC" matches "abc", but a trailing newline in the
        ' read data makes the two differ.
        If StrComp(systemdata, readdata, vbTextCompare) = 0 Then
            Return True
        Else
            Return False
        End If

    End Function


    Function GetAllKeys() As String
        Dim x As DictionaryEntry
        Dim objDrive As Object
        Dim v As String

        Dim ProcesorRev, ProcesorLevel, ProcesorIdentifier, ComputerId As String
        ProcesorRev = "PR Not Found"
        ProcesorLevel = "PL Not Found"
        ProcesorIdentifier = "PVRZ Not Found"
        ComputerId = "CN Not Found"
        Dim objFSO As Object
        objFSO = CreateObject("Scripting.FileSystemObject")
        objDrive = objFSO.GetDrive(objFSO.GetDriveName(objFSO.GetAbsolutePathName(My.Application.Info.DirectoryPath)))
        ' Describes the drive holding the application folder, for example "DVC" & "FSNTFS" & "TS"
        ' followed by the byte total.
        v = "DV" & objDrive.DriveLetter & "FS" & objDrive.FileSystem & "TS" & objDrive.Totalsize
        Dim dictEV As IDictionary = Environment.GetEnvironmentVariables()
        ' Keys are compared ignoring case. A variable that is absent leaves its "Not Found"
        ' placeholder in the result.
        For Each x In dictEV

            If StrComp("PROCESSOR_REVISION", x.Key.ToString(), vbTextCompare) = 0 Then ProcesorRev = "PR" & x.Value.ToString()
            If StrComp("PROCESSOR_LEVEL", x.Key.ToString(), vbTextCompare) = 0 Then ProcesorLevel = "PL" & x.Value.ToString()
            If StrComp("PROCESSOR_IDENTIFIER", x.Key.ToString(), vbTextCompare) = 0 Then ProcesorIdentifier = "PVRZ" & x.Value.ToString()
            If StrComp("COMPUTERNAME", x.Key.ToString(), vbTextCompare) = 0 Then ComputerId = "CN" & x.Value.ToString()

        Next

        ' The parts are joined in a fixed order, with the literals SR0134 and O4160 placed between
        ' them, so any change here changes the string callers compare against.
        GetAllKeys = v & ProcesorRev & ProcesorLevel & ProcesorIdentifier & "SR0134" & ComputerId & "O4160"

    End Function

    Function ReadFileAsString(ByVal path As String) As String

        Dim fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read)
        ' The array is sized from the stream length. An empty file gives bytes(-1), a zero-length
        ' array, and so an empty string.
        Dim bytes(CInt(fs.Length - 1)) As Byte
        fs.Read(bytes, 0, bytes.Length)

        fs.Close()
        Return Text.Encoding.UTF8.GetString(bytes)
    End Function


End Module
