' Holds the program's shared state as module-level fields and shared instances, along with the
' startup and load routines that fill that state. LoadIPR_File reads a saved profile from the IPR
' folder, one value per line, into g_clstxtboxes, g_clsExcel, g_clsAccess and the option flags,
' then sets cancel_it to tell the caller whether the load went through. RunDemo and
' RunMajorProgram run the registration checks through cls_Cry and G_Valid. When a check fails,
' they show a form and stop the program with End. CheckFolders creates the export folders and
' brings each resource folder up to date with the copy beside the application. Every path is built
' by joining g_clsAppInfo's folder properties with file names.
Imports System.IO
Imports System.Security.Cryptography

Module prog_global_values
    'public classes/instances 
    Public g_clstxtboxes As New TextBoxes_By_Char
    Public g_clsAppInfo As New ProjectInfo
    Public g_clsExcel As New cls_Excel
    Public g_clsAccess As New cls_Access
    Public g_Mrus As New cls_MRU
#Region "Global Types"
    Public dimvalue As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so this array is 11 by 21, with indices 0 to 10 and 0 to 20.
    ''' </summary>
    Public SaveMenuStatus(10, 20) As Boolean
    Public save_demover As Boolean
#End Region
    Public prtStartrow As Integer
    Public prtStartcol As Integer
    Public prtEndrow As Integer
    Public prtEndcol As Integer

#Region "public defaults values for user options"
    Public g_blnResultsDisplayed As Boolean
    Public g_blnSaveAutoRow As Boolean
    Public g_blnSaveAutoCol As Boolean
    Public g_blnSaveAutoWarn As Boolean
    Public g_blnDataUpdatedForRows As Boolean
    Public g_blnDataUpdatedForCols As Boolean
    Public g_intGotoColumn As Integer
    Public g_intGotoRow As Integer
    Public g_intWarnFormX As Integer
    Public g_intWarnFormY As Integer
    Public g_intWarnFormWidth As Integer
    Public g_MainHeading As String
    Public g_SubHeading As String
#End Region

#Region "grid relatedata definitions"
    Public MainGrid As DataGrid
#End Region

#Region "Menu Status stored"
    Public g_SaveFile As Boolean
    Public g_loadprofile As Boolean
    Public g_cdValidation As Boolean
#End Region

#Region "new cdroms test"
    Public g_exitloop As Boolean
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until something assigns or ReDims it.
    ''' </summary>
    Public g_CDROM_Drives() As String
#End Region

#Region "new support for give demo version"
    Public g_DemoPreComp As Boolean
#End Region

    ''' <summary>
    ''' The figures of the printing help, numbered as frm_FigureDisplay's slide lists for them.
    ''' </summary>
    Public Enum Picture_Include_WB
        ''' <summary>
        ''' The values run from 25 to 28 in order. Changing one breaks its match with the slide
        ''' numbering named above.
        ''' </summary>
        PrintMainForm = 25
        PrintCharacters = 26
        PrintASCIIValues = 27
        PrintLineData = 28
    End Enum

#Region "program state flags"
    Public cancel_it As Boolean
    Public print_ok As Boolean
    Public disable_loadprofile As Boolean
    Public HelpFigureLocation As Integer
    Public RemoveMan As Boolean
    Public ExecuteData As Boolean
    Public char_display As Boolean
    Public asc_display As Boolean
    Public line_display As Boolean
    Public clear_display As Boolean
    Public print_form As Boolean
    Public helpprintdisplay As Boolean
    Public RemovedItem As Boolean
    Public Begin As Boolean
#End Region

#Region "completely new in version 4"
    ''' <summary>
    ''' The string is taken ByRef and changed in place with the Mid$ statement, so the caller's
    ''' variable is altered as well as returned. Each LF (10) and CR (13) becomes one space, so the
    ''' length never changes: "A" &amp; vbCrLf &amp; "B" becomes "A  B". An empty string or Nothing
    ''' has Len 0 and comes back unchanged.
    ''' </summary>
    Public Function Remove_CR_and_LF(ByRef DataIn As String) As String
        Dim i As Integer
        If Len(DataIn) <> 0 Then
            For i = 1 To Len(DataIn)
                If Asc(Mid$(DataIn, i, 1)) = 10 Then
                    Mid$(DataIn, i, 1) = " "
                End If
                If Asc(Mid$(DataIn, i, 1)) = 13 Then
                    Mid$(DataIn, i, 1) = " "
                End If
            Next i
        End If
        Return DataIn
    End Function

    ''' <summary>
    ''' Twips to pixels, 15 twips to a pixel.
    ''' </summary>
    Public Function GetPixelFromTwip(ByVal Twips As Integer) As Integer
        ' Integer division truncates toward zero: 1440 twips gives 96 pixels, 29 gives 1 and 14
        ' gives 0.
        Return Twips \ 15
    End Function

    ''' <summary>
    ''' crrfilename names the profile inside the IPR folder, filename goes to
    ''' g_clstxtboxes.LoadFile, and passprogress tracks progress through the lines block. A line
    ''' that fails CInt, CShort, CChar or CBool throws out of this method, because there is no
    ''' handler here.
    ''' </summary>
    Public Sub LoadIPR_File(ByVal crrfilename As String, ByVal filename As String, ByVal passprogress As ProgressBar)
        Dim linetext As String
        Dim filereader As StreamReader
        Dim dataIn As String
        Dim overcount As Integer
        Dim cvtkey As Char
        Dim cvtfilepos As Integer
        'open file
        ' The profile is a plain line-per-value file read strictly in sequence, so every read
        ' below must stay in the same order as the code that writes it. Adding, dropping or
        ' reordering one read shifts every later value.
        filereader = New StreamReader(g_clsAppInfo.IPR + crrfilename)
        ' The first line of the profile is the longest-column count.
        dataIn = filereader.ReadLine
        ' LoadFile runs before any Redim call. The failure branch at the end does not undo this
        ' call or the LongestColumn value set next.
        g_clstxtboxes.LoadFile(filename)
        'NEED TO REDIM ARRAY
        g_clstxtboxes.LongestColumn = CInt(dataIn)
        ' Only this first Redim decides success. A True result here skips every other read and
        ' sends control to the cancel branch. The later Redim calls only skip their own block's
        ' loop when they return True.
        If g_clstxtboxes.RedimOverlay(g_clstxtboxes.LongestColumn) = False Then
            ' The overlay arrays are used from index 1. Each column takes two lines, a position
            ' and then a character, so a LongestColumn of 3 uses six lines.
            For overcount = 1 To g_clstxtboxes.LongestColumn
                'get info
                dataIn = filereader.ReadLine
                g_clstxtboxes.Over_Lay_Columns_Pos(overcount) = CShort(dataIn)
                dataIn = filereader.ReadLine
                ' CChar keeps only the first character of the line.
                g_clstxtboxes.Over_Lay_Columns_Char(overcount) = CChar(dataIn)
            Next overcount
            'REDIM ROW OVERLAY AND READ
            dataIn = filereader.ReadLine
            ' The row overlay follows the same two-lines-per-entry layout as the columns, preceded
            ' by its own count line.
            g_clstxtboxes.LongestRow = CInt(dataIn)
            If g_clstxtboxes.RedimOverlayRow(g_clstxtboxes.LongestRow) = False Then
                For overcount = 1 To g_clstxtboxes.LongestRow
                    'get info
                    dataIn = filereader.ReadLine
                    g_clstxtboxes.Over_Lay_Row_Pos(overcount) = CShort(dataIn)
                    dataIn = filereader.ReadLine
                    g_clstxtboxes.Over_Lay_Row_Char(overcount) = CChar(dataIn)
                Next overcount
            End If
            'REDIM FIELDS ARRAY AND READ DATA
            dataIn = filereader.ReadLine
            ' When this line reads 78280, no field-count or field lines follow, and the field
            ' arrays are left as they were.
            If CInt(dataIn) <> 78280 Then
                dataIn = filereader.ReadLine
                If g_clstxtboxes.RedimFields(CInt(dataIn)) = False Then
                    ' The loop runs to the upper bound of the array that RedimFields has just
                    ' sized, not directly to the count read. Each field uses three lines: its
                    ' name, then the two values stored in rows 1 and 2 of Fielddatapos.
                    For overcount = 1 To UBound(g_clstxtboxes.Fieldnames)
                        'get info
                        dataIn = filereader.ReadLine
                        g_clstxtboxes.Fieldnames(overcount) = dataIn
                        dataIn = filereader.ReadLine
                        g_clstxtboxes.Fielddatapos(1, overcount) = CInt(dataIn)
                        dataIn = filereader.ReadLine
                        g_clstxtboxes.Fielddatapos(2, overcount) = CInt(dataIn)
                    Next overcount
                End If
            End If
            'REDIM LINES SORT KEY
            dataIn = filereader.ReadLine
            ' A count line comes first, then one line per sort key, stored from index 1.
            If g_clstxtboxes.RedimLinesDataSortKey(CInt(dataIn)) = False Then
                For overcount = 1 To UBound(g_clstxtboxes.LinesDataSortKey)
                    'get info
                    dataIn = filereader.ReadLine
                    g_clstxtboxes.LinesDataSortKey(overcount) = CInt(dataIn)
                Next overcount
            End If
            'NOW READ LINES DATA
            dataIn = filereader.ReadLine
            If g_clstxtboxes.RedimLinesData(CInt(dataIn)) = False Then
                ' Each entry starts with one line that is read at once and discarded. After it
                ' come character codes, one per line, ending at a line that reads 800. For
                ' example, "x", "72", "105", "800" gives "Hi".
                For overcount = 1 To UBound(g_clstxtboxes.LinesData)
                    'get info 
                    linetext = ""
                    dataIn = filereader.ReadLine
                    Do
                        dataIn = filereader.ReadLine
                        If CInt(dataIn) <> 800 Then
                            linetext = linetext & Chr(CInt(dataIn))
                        End If
                    Loop Until CInt(dataIn) = 800
                    g_clstxtboxes.LinesData(overcount) = linetext
                    ' The bar shows the share of entries done, rounded by CInt: entry 3 of 8 gives
                    ' 37.5, which rounds to 38, and the last entry gives 100. The bar's range must
                    ' accept 0 to 100.
                    passprogress.Value = CInt((CDbl(overcount) / CDbl(UBound(g_clstxtboxes.LinesData))) * 100)
                Next overcount
            End If
            dataIn = filereader.ReadLine
            ' Two Excel flags follow the lines data. Per-column data follows only when the second
            ' flag is True.
            g_clsExcel.MajorHeadingsStyleCreated = CBool(dataIn)
            dataIn = filereader.ReadLine
            g_clsExcel.ColumnHeadingsCreated = CBool(dataIn)

            If g_clsExcel.ColumnHeadingsCreated Then
                dataIn = filereader.ReadLine
                Dim intColumn As Integer
                If g_clsExcel.RedimDataTypes(CInt(dataIn)) = False Then
                    ' Each Excel column uses three lines: the data type text, the decimal places,
                    ' and the heading.
                    For intColumn = 1 To UBound(g_clsExcel.ExcelColumnDataTypes)
                        dataIn = filereader.ReadLine
                        g_clsExcel.ExcelColumnDataTypes(intColumn) = dataIn
                        dataIn = filereader.ReadLine
                        g_clsExcel.ExcelColumnDecimalPlacesTypes(intColumn) = CInt(dataIn)
                        dataIn = filereader.ReadLine
                        g_clsExcel.ExcelColumnHeadings(intColumn) = dataIn
                    Next intColumn
                End If
            End If
            'ACCESS
            dataIn = filereader.ReadLine
            ' The Access block mirrors the Excel one: a flag, then a count, then three lines per
            ' column (length, type, heading).
            g_clsAccess.ColumnHeadingsCreated = CBool(dataIn)

            If g_clsAccess.ColumnHeadingsCreated Then
                dataIn = filereader.ReadLine
                Dim intColumn As Integer
                If g_clsAccess.RedimDataTypes(CInt(dataIn)) = False Then
                    For intColumn = 1 To UBound(g_clsAccess.AccessFieldDataLenght)
                        dataIn = filereader.ReadLine
                        g_clsAccess.AccessFieldDataLenght(intColumn) = CShort(dataIn)
                        dataIn = filereader.ReadLine
                        g_clsAccess.AccessFieldDataTypes(intColumn) = CInt(dataIn)
                        dataIn = filereader.ReadLine
                        g_clsAccess.AccessFieldHeadings(intColumn) = dataIn
                    Next intColumn
                    ' The table flag is read only when RedimDataTypes returned False. The table
                    ' name and the id flag follow only when the table flag is True.
                    dataIn = filereader.ReadLine
                    g_clsAccess.TableNameCreated = CBool(dataIn)
                    If g_clsAccess.TableNameCreated Then
                        dataIn = filereader.ReadLine
                        g_clsAccess.CreateTable(dataIn)
                        dataIn = filereader.ReadLine
                        g_clsAccess.blnIdWanted = CBool(dataIn)
                    End If
                End If
            End If

            ' Five option flags come next, in this order. g_blnDataUpdatedForRows is not read from
            ' the file; it is set below depending on whether manual data exists.
            dataIn = filereader.ReadLine
            g_blnResultsDisplayed = CBool(dataIn)
            dataIn = filereader.ReadLine
            g_blnSaveAutoRow = CBool(dataIn)
            dataIn = filereader.ReadLine
            g_blnSaveAutoCol = CBool(dataIn)
            dataIn = filereader.ReadLine
            g_blnSaveAutoWarn = CBool(dataIn)
            dataIn = filereader.ReadLine
            g_blnDataUpdatedForCols = CBool(dataIn)
            dataIn = filereader.ReadLine
            g_clstxtboxes.ManuelIndexCount = CInt(dataIn)
            'we need to put the maunal data stuff here so that we reload the
            'manual data
            dataIn = filereader.ReadLine
            g_clstxtboxes.ContinueWithAutoRowCols = CBool(dataIn)

            ' A count of n is turned into ManualDataMaxCount n - 1, and the loop from 0 reads n
            ' key/position pairs. For example, 4 gives a maximum of 3 and four pairs.
            ' ManuelIndexCount is set back to 0 before the AddManualDataChar calls.
            If g_clstxtboxes.ManuelIndexCount <> 0 Then
                g_clstxtboxes.ManualDataMaxCount = g_clstxtboxes.ManuelIndexCount - 1
                ' ExecuteData is raised only when manual data is present in the profile.
                ExecuteData = True
                g_clstxtboxes.ManuelIndexCount = 0
                For overcount = 0 To g_clstxtboxes.ManualDataMaxCount
                    dataIn = filereader.ReadLine
                    cvtkey = CChar(dataIn)
                    dataIn = filereader.ReadLine
                    cvtfilepos = CInt(dataIn)
                    g_clstxtboxes.AddManualDataChar(cvtkey, cvtfilepos)
                Next overcount

                g_blnDataUpdatedForRows = False
            Else
                'new code for version 4 want to use this beeter than current file 12/4/2008
                g_blnDataUpdatedForRows = True
            End If

            ' The reader is closed and released before the shared state is refreshed.
            filereader.Close()
            filereader = Nothing
            'we are finished with this
            cancel_it = False
            ' g_blnSaveAutoRow was read from the file above, but it is always forced to False
            ' after a successful load.
            g_blnSaveAutoRow = False
            ' Colours are refreshed last, once every overlay, field and line value is in place.
            g_clstxtboxes.Refresh_Colors()
        Else
            ' On the cancel path the reader is closed and cancel_it is raised. Shared state
            ' already changed by LoadFile and LongestColumn stays as it is.
            filereader.Close()
            cancel_it = True
        End If
    End Sub

    ''' <summary>
    ''' g_DemoPreComp is set here only when both PreRegComp.txt and Prereg.txt exist in the IPR
    ''' folder. After the frm_PreReg dialog, the flag is read as it then stands to choose between
    ''' the demo form and the error loop.
    ''' </summary>
    Public Sub RunDemo()

        Dim MyCryptClass As cls_Cry
        'first we need to do some basic authentification to see whether the user has successed
        'in registering the product if not he must do first then get regisster.

        If (System.IO.File.Exists(g_clsAppInfo.IPR + "PreRegComp.txt") = False) Or (System.IO.File.Exists(g_clsAppInfo.IPR + "Prereg.txt") = False) Then
            'we simpley show the prereg form tht is all we want to do,
            Dim Preregform As frm_PreReg
            Preregform = New frm_PreReg
            Preregform.ShowDialog()

        Else
            'we must set pre-reg so we can duplicate steps
            g_DemoPreComp = True
        End If
        If g_DemoPreComp Then
            Dim demofrm As frm_Demo
            demofrm = New frm_Demo 'where we make the key which contains the date of when this program was validated
            ' SData.Dat is created only when it is absent. The keys from G_Valid.GetAllKeys are
            ' written to it in plain text, and the file is then encrypted in place. Closing the
            ' writer first flushes the text and releases the file before EncryptFile works on it.
            If System.IO.File.Exists(g_clsAppInfo.IPR + "SData.Dat") = False Then
                MyCryptClass = New cls_Cry("Rijndael")

                ' The password and the Demo_Key.Dat path are given to the crypto object before it
                ' is pointed at SData.Dat and asked to encrypt.
                MyCryptClass.SetPassword("DEMO_KEY_PASSWORD", g_clsAppInfo.IPR + "Demo_Key.Dat")
                Dim mywrite As StreamWriter
                mywrite = New StreamWriter(g_clsAppInfo.IPR + "SData.Dat")
                mywrite.Write(G_Valid.GetAllKeys)
                mywrite.Close()
                'write data out
                'now we need to encrypt this
                MyCryptClass.SourceFileName = g_clsAppInfo.IPR + "SData.Dat"
                MyCryptClass.EncryptFile()

            End If
            demofrm.ShowDialog()
            ' Both branches clear g_cdValidation once the demo form closes.
            g_cdValidation = False
        Else
            ' A Yes answer shows frm_PreReg again. Any other answer deletes whichever of the two
            ' pre-registration files exist, and End stops the whole program at once. The loop ends
            ' only when g_DemoPreComp is True after a pass, or when the program ends.
            Do
                Select Case dlg_MsgPreRegistarError.ShowDialog
                    Case Windows.Forms.DialogResult.Yes
                        Dim Preregform As frm_PreReg
                        Preregform = New frm_PreReg
                        Preregform.ShowDialog()

                    Case Else
                        'close kill both data files and get out
                        If System.IO.File.Exists(g_clsAppInfo.IPR + "PreRegComp.txt") = True Then
                            Kill(g_clsAppInfo.IPR + "PreRegComp.txt")
                        End If
                        If System.IO.File.Exists(g_clsAppInfo.IPR + "Prereg.txt") = True Then
                            Kill(g_clsAppInfo.IPR + "Prereg.txt")
                        End If
                        End
                End Select
            Loop While g_DemoPreComp = False
            Dim demofrm As frm_Demo
            demofrm = New frm_Demo 'where we make the key which contains the date of when this program was validated
            demofrm.ShowDialog()
            g_cdValidation = False

        End If
    End Sub
    ''' <summary>
    ''' crypo is ByRef and is replaced by a new Rijndael instance, so the caller gets back the
    ''' object whose Data holds G_Valid's keys. sdata starts as the literal text "Nothing". If a
    ''' decrypt below fails, CheckKeys compares against that text.
    ''' </summary>
    Public Sub RunMajorProgram(ByRef crypo As cls_Cry)
        Dim sdata As String = "Nothing"
        crypo = New cls_Cry("Rijndael")
        ' Without Val_Key.Dat, the missing-files form is shown and End stops the program, so
        ' nothing below runs.
        If System.IO.File.Exists(g_clsAppInfo.IPR + "Val_Key.Dat") = True Then
            crypo.Data = G_Valid.GetAllKeys()
            'then read in check.DAT
            If System.IO.File.Exists(g_clsAppInfo.IPR + "Check.Dat") Then
                Try
                    crypo.SourceFileName = g_clsAppInfo.IPR + "Check.Dat"
                    ' After decrypting, the code reads temp.Dat back into sdata and deletes it.
                    ' The delete uses a different letter case, which names the same file on
                    ' Windows.
                    crypo.DecryptFile(False)
                    sdata = G_Valid.ReadFileAsString(g_clsAppInfo.IPR + "temp.Dat")
                    System.IO.File.Delete(g_clsAppInfo.IPR + "temp.dat")

                Catch ex As CryptographicException
                    ' Both handlers only show a message and then fall through to the key check
                    ' below, with sdata unchanged.
                    MsgBox("The file could not be decrypted. Make sure you entered the correct password. " + vbCrLf + "This error can also be caused by changing crypto type between encryption and decryption.", MsgBoxStyle.Critical, "Import Export")
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Import Export")
                End Try

            Else
                'write text to make file 
                Try
                    ' When Check.Dat is absent, the same name is encrypted and then decrypted at
                    ' once, so sdata comes from this run's round trip.
                    crypo.SourceFileName = g_clsAppInfo.IPR + "Check.Dat"
                    crypo.EncryptFile()
                    crypo.DecryptFile(False)
                    sdata = G_Valid.ReadFileAsString(g_clsAppInfo.IPR + "temp.Dat")
                    System.IO.File.Delete(g_clsAppInfo.IPR + "temp.dat")
                Catch ex As CryptographicException
                    MsgBox("The file could not be decrypted. Make sure you entered the correct password. " + vbCrLf + "This error can also be caused by changing crypto type between encryption and decryption.", MsgBoxStyle.Critical, "Import Export")
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Import Export")
                End Try
            End If
        Else
            Dim missingreg As Frm_MissingFilesMsgError
            missingreg = New Frm_MissingFilesMsgError
            missingreg.ShowDialog()
            End
        End If

        ' A failed key comparison shows the invalid-registration form and ends the program.
        If G_Valid.CheckKeys(crypo.Data, sdata) = False Then
            Dim inv_form As frm_InValidMsgError
            inv_form = New frm_InValidMsgError
            inv_form.ShowDialog()
            End
        End If
    End Sub
    ''' <summary>
    ''' Every path here is built by plain concatenation. The IPR_* paths are joined directly to file
    ''' names, so they must end with a separator. AppPathInfonoBin is joined to "\IPR\" and similar,
    ''' so it must not end with one.
    ''' </summary>
    Public Sub CheckFolders()
        Dim Dir As IO.DirectoryInfo
        Dim dirFiles() As IO.FileInfo
        Dim tst_file As IO.FileInfo
        Dim New_file As IO.FileInfo
        ' Read before the export folders below make the profile folder.
        Dim IPRMissing As Boolean = Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR)


        ' VB's MkDir raises an error when the folder already exists, which is why each one is
        ' checked first. MkDir also creates any missing parent folders, so the first call can
        ' create the IPR folder itself.
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR + "Export\EXL\") Then
            MkDir(g_clsAppInfo.IPR + "Export\EXL\")
        End If
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR + "Export\TXT\") Then
            MkDir(g_clsAppInfo.IPR + "Export\TXT\")
        End If
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR + "Export\CSV\") Then
            MkDir(g_clsAppInfo.IPR + "Export\CSV\")
        End If
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR + "Export\SEMI\") Then
            MkDir(g_clsAppInfo.IPR + "Export\SEMI\")
        End If
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR + "Export\TAB\") Then
            MkDir(g_clsAppInfo.IPR + "Export\TAB\")
        End If

        ' If IPR was missing before the export folders were made, the whole bundled IPR tree is
        ' copied, including subfolders. Otherwise only the top-level files are compared, because
        ' GetFiles does not recurse.
        If IPRMissing Then
            My.Computer.FileSystem.CopyDirectory(g_clsAppInfo.AppPathInfonoBin + "\IPR\", g_clsAppInfo.IPR)
        Else
            Dir = New IO.DirectoryInfo(g_clsAppInfo.AppPathInfonoBin + "\IPR\")
            dirFiles = Dir.GetFiles()

            Console.WriteLine("The directory {0} contains the following files:", Dir.Name)
            ' A bundled file is copied over when the target is missing or its length differs.
            ' Files of equal length are left alone whatever their content. The Console lines only
            ' write to the output stream and do not affect the copy.
            For Each tst_file In dirFiles
                New_file = New IO.FileInfo(g_clsAppInfo.IPR + tst_file.Name)
                If New_file.Exists = True Then
                    If New_file.Length <> tst_file.Length Then

                        Console.WriteLine("The size of {0} is {1} bytes {2} found other bytes.", tst_file.Name, tst_file.Length, New_file.Length)
                        File.Copy(g_clsAppInfo.AppPathInfonoBin + "\IPR\" + tst_file.Name, g_clsAppInfo.IPR + tst_file.Name, True)
                    End If
                Else
                    File.Copy(g_clsAppInfo.AppPathInfonoBin + "\IPR\" + tst_file.Name, g_clsAppInfo.IPR + tst_file.Name, True)
                End If
            Next
            ' iPR folder copy routine ends here 
        End If

        'Ico Folder
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR_ICO) Then
            ' Unlike IPR, the icon folder's existence is checked here, after the IPR step. The
            ' same rule then applies: copy the whole tree if it is missing, otherwise copy only
            ' top-level files that are missing or differ in length.
            My.Computer.FileSystem.CopyDirectory(g_clsAppInfo.AppPathInfonoBin + "\ICO\", g_clsAppInfo.IPR_ICO)
        Else
            Dir = New IO.DirectoryInfo(g_clsAppInfo.AppPathInfonoBin + "\ICO\")
            dirFiles = Dir.GetFiles()

            Console.WriteLine("The directory {0} contains the following files:", Dir.Name)
            For Each tst_file In dirFiles
                New_file = New IO.FileInfo(g_clsAppInfo.IPR_ICO + tst_file.Name)
                If New_file.Exists = True Then
                    If New_file.Length <> tst_file.Length Then

                        Console.WriteLine("The size of {0} is {1} bytes {2} found other bytes.", tst_file.Name, tst_file.Length, New_file.Length)
                        File.Copy(g_clsAppInfo.AppPathInfonoBin + "\ICO\" + tst_file.Name, g_clsAppInfo.IPR_ICO + tst_file.Name, True)
                    End If
                Else
                    File.Copy(g_clsAppInfo.AppPathInfonoBin + "\ICO\" + tst_file.Name, g_clsAppInfo.IPR_ICO + tst_file.Name, True)
                End If
            Next
        End If

        'vista_buffer folder
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR_VISTA) Then
            ' The VISTA resource folder follows the same copy-or-compare-by-length pattern, into
            ' IPR_VISTA.
            My.Computer.FileSystem.CopyDirectory(g_clsAppInfo.AppPathInfonoBin + "\VISTA\", g_clsAppInfo.IPR_VISTA)
        Else
            Dir = New IO.DirectoryInfo(g_clsAppInfo.AppPathInfonoBin + "\VISTA\")
            dirFiles = Dir.GetFiles()

            Console.WriteLine("The directory {0} contains the following files:", Dir.Name)
            For Each tst_file In dirFiles
                New_file = New IO.FileInfo(g_clsAppInfo.IPR_VISTA + tst_file.Name)
                If New_file.Exists = True Then
                    If New_file.Length <> tst_file.Length Then

                        Console.WriteLine("The size of {0} is {1} bytes {2} found other bytes.", tst_file.Name, tst_file.Length, New_file.Length)
                        File.Copy(g_clsAppInfo.AppPathInfonoBin + "\VISTA\" + tst_file.Name, g_clsAppInfo.IPR_VISTA + tst_file.Name, True)
                    End If
                Else
                    File.Copy(g_clsAppInfo.AppPathInfonoBin + "\VISTA\" + tst_file.Name, g_clsAppInfo.IPR_VISTA + tst_file.Name, True)
                End If
            Next
        End If
        'giffolder
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR_GIFS) Then
            ' The GIF resources follow the same pattern into IPR_GIFS. Only the source subfolder
            ' name and the target property change between these blocks.
            My.Computer.FileSystem.CopyDirectory(g_clsAppInfo.AppPathInfonoBin + "\GIF\", g_clsAppInfo.IPR_GIFS)
        Else
            Dir = New IO.DirectoryInfo(g_clsAppInfo.AppPathInfonoBin + "\GIF\")
            dirFiles = Dir.GetFiles()

            Console.WriteLine("The directory {0} contains the following files:", Dir.Name)
            For Each tst_file In dirFiles
                New_file = New IO.FileInfo(g_clsAppInfo.IPR_GIFS + tst_file.Name)
                If New_file.Exists = True Then
                    If New_file.Length <> tst_file.Length Then

                        Console.WriteLine("The size of {0} is {1} bytes {2} found other bytes.", tst_file.Name, tst_file.Length, New_file.Length)
                        File.Copy(g_clsAppInfo.AppPathInfonoBin + "\GIF\" + tst_file.Name, g_clsAppInfo.IPR_GIFS + tst_file.Name, True)
                    End If
                Else
                    File.Copy(g_clsAppInfo.AppPathInfonoBin + "\GIF\" + tst_file.Name, g_clsAppInfo.IPR_GIFS + tst_file.Name, True)
                End If
            Next
        End If
        'bufferfolder
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR_BUF) Then
            ' The BUF resources follow the same pattern into IPR_BUF. A same-sized local file here
            ' is kept even if its content differs from the bundled one.
            My.Computer.FileSystem.CopyDirectory(g_clsAppInfo.AppPathInfonoBin + "\BUF\", g_clsAppInfo.IPR_BUF)
        Else
            Dir = New IO.DirectoryInfo(g_clsAppInfo.AppPathInfonoBin + "\BUF\")
            dirFiles = Dir.GetFiles()

            Console.WriteLine("The directory {0} contains the following files:", Dir.Name)
            For Each tst_file In dirFiles
                New_file = New IO.FileInfo(g_clsAppInfo.IPR_BUF + tst_file.Name)
                If New_file.Exists = True Then
                    If New_file.Length <> tst_file.Length Then

                        Console.WriteLine("The size of {0} is {1} bytes {2} found other bytes.", tst_file.Name, tst_file.Length, New_file.Length)
                        File.Copy(g_clsAppInfo.AppPathInfonoBin + "\BUF\" + tst_file.Name, g_clsAppInfo.IPR_BUF + tst_file.Name, True)
                    End If
                Else
                    File.Copy(g_clsAppInfo.AppPathInfonoBin + "\BUF\" + tst_file.Name, g_clsAppInfo.IPR_BUF + tst_file.Name, True)
                End If
            Next
        End If

        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR_HELP) Then
            ' The help files are copied whole into IPR_HELP when that folder is missing. Otherwise
            ' each top-level file is compared by length as above.
            My.Computer.FileSystem.CopyDirectory(g_clsAppInfo.AppPathInfonoBin + "\HELPFILES\", g_clsAppInfo.IPR_HELP)
        Else
            Dir = New IO.DirectoryInfo(g_clsAppInfo.AppPathInfonoBin + "\HELPFILES\")
            dirFiles = Dir.GetFiles()

            Console.WriteLine("The directory {0} contains the following files:", Dir.Name)
            For Each tst_file In dirFiles
                New_file = New IO.FileInfo(g_clsAppInfo.IPR_HELP + tst_file.Name)
                If New_file.Exists = True Then
                    If New_file.Length <> tst_file.Length Then

                        Console.WriteLine("The size of {0} is {1} bytes {2} found other bytes.", tst_file.Name, tst_file.Length, New_file.Length)
                        File.Copy(g_clsAppInfo.AppPathInfonoBin + "\HELPFILES\" + tst_file.Name, g_clsAppInfo.IPR_HELP + tst_file.Name, True)
                    End If
                Else
                    File.Copy(g_clsAppInfo.AppPathInfonoBin + "\HELPFILES\" + tst_file.Name, g_clsAppInfo.IPR_HELP + tst_file.Name, True)
                End If
            Next
        End If

        'IPR_IC0N
        If Not My.Computer.FileSystem.DirectoryExists(g_clsAppInfo.IPR_ICON) Then
            ' The ICONDISPLAY resources are the last folder synced, using the same pattern, into
            ' IPR_ICON.
            My.Computer.FileSystem.CopyDirectory(g_clsAppInfo.AppPathInfonoBin + "\ICONDISPLAY\", g_clsAppInfo.IPR_ICON)
        Else
            Dir = New IO.DirectoryInfo(g_clsAppInfo.AppPathInfonoBin + "\ICONDISPLAY\")
            dirFiles = Dir.GetFiles()

            Console.WriteLine("The directory {0} contains the following files:", Dir.Name)
            For Each tst_file In dirFiles
                New_file = New IO.FileInfo(g_clsAppInfo.IPR_ICON + tst_file.Name)
                If New_file.Exists = True Then
                    If New_file.Length <> tst_file.Length Then

                        Console.WriteLine("The size of {0} is {1} bytes {2} found other bytes.", tst_file.Name, tst_file.Length, New_file.Length)
                        File.Copy(g_clsAppInfo.AppPathInfonoBin + "\ICONDISPLAY\" + tst_file.Name, g_clsAppInfo.IPR_ICON + tst_file.Name, True)
                    End If
                Else
                    File.Copy(g_clsAppInfo.AppPathInfonoBin + "\ICONDISPLAY\" + tst_file.Name, g_clsAppInfo.IPR_ICON + tst_file.Name, True)
                End If
            Next
        End If


    End Sub
#End Region

End Module
