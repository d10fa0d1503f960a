' Lists saved profiles from the files.bin index in the IPR folder and lets the user save the
' current setup as a new profile, load one, sort the list or remove entries. SetSave must be set
' before the form loads, because the Load handler reads the flag to pick the save or load layout
' and then calls ShowFilesInListView. That method fills the list and rewrites the index when
' listed files have gone. The list rows act as the working copy of the index: removal and cleanup
' delete files.bin and write it again from the rows, numbering records by row position. Saving
' adds one index record and writes the profile's state to its own file; loading updates the chosen
' record, adds it to the MRU list and hands the file to LoadIPR_File.
Option Explicit On

Imports System.IO

Public Class frm_ListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True when the form is in save mode and False in load mode; set through SetSave and read by
    ''' the Load handler and by the cleanup in ShowFilesInListView.
    ''' </summary>
    Private SaveorLoadFlag As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Orders rows by the profile name in the first column, using String.Compare's default
    ''' culture-sensitive, case-sensitive comparison.
    ''' </summary>
    Private Class CompareByName
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) _
                    As Integer Implements IComparer.Compare
            Dim item1 As ListViewItem = DirectCast(x, ListViewItem)
            Dim item2 As ListViewItem = DirectCast(y, ListViewItem)
            Return String.Compare(item1.Text, item2.Text)
        End Function
    End Class

    Private Class CompareBySize
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) _
                    As Integer Implements IComparer.Compare
            Dim item1 As ListViewItem = DirectCast(x, ListViewItem)
            Dim item2 As ListViewItem = DirectCast(y, ListViewItem)
            ' Column 5 holds the file length as text, so it is parsed back to Long. The sign of
            ' the difference gives -1, 0 or 1: for example, 1200 and 800 give 1. Subtracting as
            ' Long before Math.Sign keeps large sizes from overflowing an Integer result.
            Return Math.Sign(CLng(item1.SubItems(5).Text) - CLng(item2.SubItems(5).Text))
        End Function
    End Class

    ''' <summary>
    ''' Orders rows by the date column whose index is passed in (4, 6 or 7 from the sort handler).
    ''' The text came from CStr on a DateTime and is read back with Date.Parse in the current
    ''' culture, so a cell that does not parse throws.
    ''' </summary>
    Private Class CompareByDate
        Implements IComparer
        Dim Index As Integer
        Public Sub New(ByVal subitemIndex As Integer)
            Index = subitemIndex
        End Sub 'New
        Public Function Compare(ByVal x As Object, ByVal y As Object) _
                    As Integer Implements IComparer.Compare
            Dim item1 As ListViewItem = DirectCast(x, ListViewItem)
            Dim item2 As ListViewItem = DirectCast(y, ListViewItem)
            Return Date.Compare(Date.Parse(item1.SubItems(Index).Text), Date.Parse(item2.SubItems(Index).Text))
        End Function
    End Class
    Public WriteOnly Property SetSave() As String
        Set(ByVal Value As String)
            ' Any value equal to "Save", ignoring case, puts the form in save mode; every other
            ' string selects load mode.
            If StrComp(Value, "Save", CompareMethod.Text) = 0 Then
                SaveorLoadFlag = True
            Else
                SaveorLoadFlag = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps a record only when both the profile file in the IPR folder and the file at its
    ''' original path exist. The row columns are, in order: name, select count, memo, original path,
    ''' creation time, length, last write time and last access time; the sort comparers rely on
    ''' these positions. Records that fail either check are dropped, and the index is then rebuilt
    ''' from the rows left in ListView1 so it stops listing them.
    ''' </summary>
    Public Sub ShowFilesInListView(ByVal lv As ListView, ByVal path As String)
        Dim clsRead As New cls_ReadRandom()
        Dim misssing_files As Boolean = False
        Dim missing_text_file As Boolean = False
        Dim i As Integer


        ' Repainting is suspended while rows are added, and the list is cleared first so repeated
        ' calls do not duplicate rows.
        lv.BeginUpdate()
        lv.Items.Clear()
        ' read each stored profile record and add it to the listview
        If File.Exists(prog_global_values.g_clsAppInfo.IPR & "files.bin") = True Then
            clsRead.randomfilename = prog_global_values.g_clsAppInfo.IPR & "files.bin"
            ' When the index holds no records the loop body never runs and the list stays empty.
            For i = 0 To clsRead.GetRecords - 1
                clsRead.ReadRecordAt(i)
                If File.Exists(prog_global_values.g_clsAppInfo.IPR & Trim(clsRead.record.FileName)) = True Then
                    ' The row is added to the list only once its original file is found; its
                    ' subitems are then appended through the same item reference.
                    Dim Name As New ListViewItem(Trim(clsRead.record.FileName))
                    Dim Files As New FileInfo(Trim(clsRead.record.OrignalPathFileName))
                    If Files.Exists = True Then
                        lv.Items.Add(Name)
                        With Name.SubItems
                            .Add(CStr(clsRead.record.SelectCount))
                            .Add(Trim(clsRead.record.Memo))
                            .Add(Trim(clsRead.record.OrignalPathFileName))
                            .Add(CStr(Files.CreationTime))
                            .Add(CStr(Files.Length))
                            .Add(CStr(Files.LastWriteTime))
                            .Add(CStr(Files.LastAccessTime))
                        End With
                    Else
                        ' The profile file exists but the file at its original path does not.
                        missing_text_file = True
                    End If
                    Files = Nothing
                Else
                    ' The record's profile file is missing from the IPR folder.
                    misssing_files = True
                End If
            Next i
        End If
        lv.EndUpdate()
        If misssing_files = True Then
            ' Every record was dropped, so the index is deleted. In load mode there is nothing to
            ' load: the flags tell the caller to cancel and to disable loading, and the form
            ' closes. In save mode the form stays open so a new profile can still be saved.
            If Me.ListView1.Items.Count = 0 Then

                Kill(prog_global_values.g_clsAppInfo.IPR & "files.bin")
                If Me.SaveorLoadFlag = False Then
                    prog_global_values.cancel_it = True
                    prog_global_values.disable_loadprofile = True
                    Me.Close()
                End If
            Else

                ' Rewrites the index from the remaining rows, numbering each record by its row
                ' position, and checks both files again before each write. The Do...Loop Until
                ' body runs at least once, which holds only because this branch has at least one
                ' row.
                Kill(prog_global_values.g_clsAppInfo.IPR & "files.bin")
                Dim j1 As Integer = 0
                Dim clsWrite As New cls_WriteRandom
                clsWrite.randomfilename = prog_global_values.g_clsAppInfo.IPR & "files.bin"
                Do
                    If File.Exists(prog_global_values.g_clsAppInfo.IPR & Me.ListView1.Items(j1).SubItems(0).Text) Then
                        If File.Exists(Me.ListView1.Items(j1).SubItems(3).Text) Then
                            clsWrite.record.RecID = j1
                            clsWrite.record.FileName = Me.ListView1.Items(j1).SubItems(0).Text
                            clsWrite.record.Memo = Me.ListView1.Items(j1).SubItems(2).Text 'memo column
                            clsWrite.record.OrignalPathFileName = Me.ListView1.Items(j1).SubItems(3).Text
                            clsWrite.record.SelectCount = CInt(Me.ListView1.Items(j1).SubItems(1).Text)
                            clsWrite.WriteRecord()
                        End If
                    End If
                    j1 = j1 + 1
                Loop Until j1 > Me.ListView1.Items.Count - 1
            End If
        End If
        If missing_text_file = True Then
            ' The index is deleted again here, so a rewrite from the block above is replaced
            ' rather than kept alongside this one. The block above has already deleted it when
            ' no row was left.
            If File.Exists(prog_global_values.g_clsAppInfo.IPR & "files.bin") Then Kill(prog_global_values.g_clsAppInfo.IPR & "files.bin")
            ' Each row is written without further checks because it already passed both checks
            ' when it was listed; records get RecIDs 0 to count-1.
            If Me.ListView1.Items.Count <> 0 Then
                Dim j2 As Integer = 0
                Dim clsWrite As New cls_WriteRandom
                clsWrite.randomfilename = prog_global_values.g_clsAppInfo.IPR & "files.bin"
                Do
                    clsWrite.record.RecID = j2
                    clsWrite.record.FileName = Me.ListView1.Items(j2).SubItems(0).Text
                    clsWrite.record.Memo = Me.ListView1.Items(j2).SubItems(2).Text 'memo column
                    clsWrite.record.OrignalPathFileName = Me.ListView1.Items(j2).SubItems(3).Text
                    clsWrite.record.SelectCount = CInt(Me.ListView1.Items(j2).SubItems(1).Text)
                    clsWrite.WriteRecord()
                    j2 = j2 + 1

                Loop Until j2 > Me.ListView1.Items.Count - 1
            Else

                ' With no rows left, the form closes here without setting the cancel flags.
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Colors rows by index parity: color1 for even rows (0, 2, ...) and color2 for odd rows. Each
    ''' subitem is given the row's color so every column of the row matches.
    ''' </summary>
    Public Sub PaintAlternatingBackColor(ByVal lv As ListView, _
           ByVal color1 As Color, ByVal color2 As Color)
        Dim lvi As ListViewItem
        Dim lvsi As ListViewItem.ListViewSubItem
        For Each lvi In lv.Items
            If lvi.Index Mod 2 = 0 Then
                lvi.BackColor = color1
            Else
                lvi.BackColor = color2
            End If

            For Each lvsi In lvi.SubItems
                lvsi.BackColor = lvi.BackColor
            Next
        Next lvi
    End Sub 'PaintAlternatingBackColor


    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click

        ' The combo index doubles as the column index: 0 is name, 5 is size, and 4, 6 and 7 are
        ' the creation, last write and last access dates. Any other choice leaves whatever sorter
        ' is already set.
        Dim SortOption As Integer = Me.cboSort.SelectedIndex

        Select Case SortOption
            Case 0
                Me.ListView1.ListViewItemSorter = New CompareByName
            Case 5
                Me.ListView1.ListViewItemSorter = New CompareBySize
            Case 4, 6, 7
                Me.ListView1.ListViewItemSorter = New CompareByDate(SortOption)
        End Select
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.ListView1.Sort()
        ' Sorting changes the row indexes, so the alternating colors are painted again to follow
        ' the new order, here in white and cyan.
        Me.PaintAlternatingBackColor(Me.ListView1, Color.White, Color.Cyan)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub frm_ListView_Load(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load

        ' Save mode hides the load button. Load mode hides the save button, the name and memo
        ' inputs and their labels, and moves the load button to a fixed position.
        If Me.SaveorLoadFlag = True Then
            Me.Text = "Save a profile"
            Me.btnLoad.Visible = False
        Else
            Me.Text = "Load a profile"
            Me.btnSave.Visible = False
            Me.btnLoad.Left = 608
            Me.txtmemo.Visible = False
            Me.Label2.Visible = False
            Me.txtFilename.Visible = False
            Me.Label3.Visible = False
        End If
        Call ShowFilesInListView(Me.ListView1, g_clsAppInfo.IPR)
        Call PaintAlternatingBackColor(Me.ListView1, Color.White, Color.BlanchedAlmond)
        ' Selecting name sorting here does not sort; the rows stay in index order until the sort
        ' button is used.
        Me.cboSort.SelectedIndex = 0
        RemovedItem = False

    End Sub

    ''' <summary>
    ''' Saves the current setup as a new profile. The name must be non-empty and not already in the
    ''' index, checked by looking up its full path with the IPR extension added.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, _
               ByVal e As System.EventArgs) Handles btnSave.Click
        Dim l As Integer
        Dim l_strData As String
        Dim clsWrite As New cls_WriteRandom
        Dim alreadysaved As Boolean
        Dim clsread As New cls_ReadRandom
        Dim profilename As String
        Dim outFile As StreamWriter

        clsread.randomfilename = g_clsAppInfo.IPR & "files.bin"
        If Not File.Exists(clsread.randomfilename) Then
            alreadysaved = False
        Else
            ' alreadysaved is True when the name is already in the index, which blocks the save below.
            alreadysaved = clsread.FindRecord(g_clsAppInfo.IPR & g_clsAppInfo.AddFileExtension(Me.txtFilename.Text, "IPR"))
        End If

        If Len(Me.txtFilename.Text) <> 0 And alreadysaved = False Then 'save
            clsWrite.randomfilename = g_clsAppInfo.IPR & "files.bin"
            profilename = g_clsAppInfo.AddFileExtension(Trim(Me.txtFilename.Text), "IPR")
            clsWrite.record.FileName = profilename
            clsWrite.record.Memo = Me.txtmemo.Text
            clsWrite.record.OrignalPathFileName = g_clstxtboxes.LoadPathandFilename
            ' The new record takes the next position after the listed rows; for example, with
            ' three rows it gets RecID 3. The index record is written before the profile file, so
            ' if writing the profile fails the record stays, and ShowFilesInListView drops it
            ' later because its profile file is missing.
            clsWrite.record.RecID = Me.ListView1.Items.Count()
            clsWrite.WriteRecord()

            'end of first pass to store the name and memo info for the listview menu load profiles

            'start of saving process of the textboxes for Autmatic Columns
            outFile = New StreamWriter(g_clsAppInfo.IPR & profilename)
            'write the value for the longest columns variable
            outFile.WriteLine(g_clstxtboxes.LongestColumn)

            ' The profile file is a plain sequence of unlabelled lines, so the order of these
            ' writes defines its format. Each variable-length block is preceded by its count, and
            ' arrays are written from index 1, leaving element 0 out.
            For l = 1 To g_clstxtboxes.LongestColumn
                outFile.WriteLine(CStr(g_clstxtboxes.Over_Lay_Columns_Pos(l)))
                outFile.WriteLine(g_clstxtboxes.Over_Lay_Columns_Char(l))
            Next l

            'write the value for the longest rows variable
            outFile.WriteLine(g_clstxtboxes.LongestRow)

            For l = 1 To g_clstxtboxes.LongestRow
                outFile.WriteLine(CStr(g_clstxtboxes.Over_Lay_Row_Pos(l)))
                outFile.WriteLine(g_clstxtboxes.Over_Lay_Row_Char(l))
            Next l

            'write field data
            If Not IsNothing(g_clstxtboxes.Fieldnames) Then
                ' One marker value is written when field names follow (their count, then a name
                ' and two positions for each) and the other when there are none, so a reader can
                ' tell which layout comes next.
                outFile.WriteLine(78281)
                outFile.WriteLine(CStr(UBound(g_clstxtboxes.Fieldnames)))
                For l = 1 To UBound(g_clstxtboxes.Fieldnames)
                    outFile.WriteLine(g_clstxtboxes.Fieldnames(l))
                    outFile.WriteLine(g_clstxtboxes.Fielddatapos(1, l).ToString)
                    outFile.WriteLine(g_clstxtboxes.Fielddatapos(2, l).ToString)
                Next l
            Else
                outFile.WriteLine(78280)
            End If

            'write the sort key
            outFile.WriteLine(CStr(UBound(g_clstxtboxes.LinesDataSortKey))) 'write the number of columns and convert to string
            'write each line of data to the file
            For l = 1 To UBound(g_clstxtboxes.LinesDataSortKey)
                outFile.WriteLine(g_clstxtboxes.LinesDataSortKey(l)) 'write to file
            Next l

            'write Linesdata array
            outFile.WriteLine(CStr(UBound(g_clstxtboxes.LinesData)))
            For l = 1 To UBound(g_clstxtboxes.LinesData)
                l_strData = g_clstxtboxes.LinesData(l)
                ' Each data line is stored as its character codes, one per line, between the
                ' values 500 and 800; for example, "AB" becomes 500, 65, 66, 800. Characters such
                ' as line breaks inside the text are therefore kept as numbers instead of
                ' splitting the record.
                outFile.WriteLine(500)
                For charpos As Integer = 1 To Len(l_strData)
                    outFile.WriteLine(CStr(Asc(Mid(l_strData, charpos, 1))))
                Next
                outFile.WriteLine(800)
                ProgressBar1.Value = CInt((l / UBound(g_clstxtboxes.LinesData)) * 100)
            Next l

            outFile.WriteLine(CStr(prog_global_values.g_clsExcel.MajorHeadingsStyleCreated))
            outFile.WriteLine(CStr(prog_global_values.g_clsExcel.ColumnHeadingsCreated))

            ' Excel column types, decimal places and headings are written only when the headings
            ' flag is True. The flag itself is written first in either case, so a reader knows
            ' whether they follow.
            If prog_global_values.g_clsExcel.ColumnHeadingsCreated = True Then
                outFile.WriteLine(CStr(UBound(g_clsExcel.ExcelColumnDataTypes)))
                For l = 1 To UBound(g_clsExcel.ExcelColumnDataTypes)
                    outFile.WriteLine(g_clsExcel.ExcelColumnDataTypes(l))
                    outFile.WriteLine(CStr(g_clsExcel.ExcelColumnDecimalPlacesTypes(l)))
                    outFile.WriteLine(g_clsExcel.ExcelColumnHeadings(l))
                Next
            End If

            outFile.WriteLine(CStr(g_clsAccess.ColumnHeadingsCreated))
            ' Access fields follow the same flag-then-data pattern, with the table name and id
            ' flag nested under a second flag.
            If g_clsAccess.ColumnHeadingsCreated = True Then
                outFile.WriteLine(CStr(UBound(g_clsAccess.AccessFieldDataLenght)))
                For l = 1 To UBound(g_clsAccess.AccessFieldDataLenght)
                    outFile.WriteLine(CStr(g_clsAccess.AccessFieldDataLenght(l)))
                    outFile.WriteLine(CStr(g_clsAccess.AccessFieldDataTypes(l)))
                    outFile.WriteLine(g_clsAccess.AccessFieldHeadings(l))
                Next

                outFile.WriteLine(CStr(prog_global_values.g_clsAccess.TableNameCreated))
                If g_clsAccess.TableNameCreated = True Then
                    outFile.WriteLine(g_clsAccess.dtable.TableName)
                    outFile.WriteLine(CStr(g_clsAccess.blnIdWanted))
                End If
            End If

            '13 saving of new variables
            outFile.WriteLine(CStr(g_blnResultsDisplayed))
            outFile.WriteLine(CStr(g_blnSaveAutoRow))
            outFile.WriteLine(CStr(g_blnSaveAutoCol))
            outFile.WriteLine(CStr(g_blnSaveAutoWarn))
            outFile.WriteLine(CStr(g_blnDataUpdatedForCols))

            '10 saving of manual setup 
            outFile.WriteLine(CStr(g_clstxtboxes.ManuelIndexCount))
            outFile.WriteLine(CStr(g_clstxtboxes.ContinueWithAutoRowCols))

            ' Manual entries are written only when the manual count is non-zero. They run from
            ' index 0 up to ManualDataMaxCount, each as the value read through g_clstxtboxes(l)
            ' followed by its position.
            If g_clstxtboxes.ManuelIndexCount <> 0 Then
                For l = 0 To g_clstxtboxes.ManualDataMaxCount
                    'write the fields held in array data
                    outFile.WriteLine(CStr(g_clstxtboxes(l)))
                    outFile.WriteLine(CStr(g_clstxtboxes.GetManualDataPos(l)))
                Next
            End If

            'end of 10 vars
            g_SaveFile = False
            ' The writer is closed before the form closes, so the profile file is flushed to disk
            ' first.
            outFile.Close()
            outFile = Nothing
            Me.Close()

        Else
            ' Tells an empty name apart from a duplicate one so the user sees the right message.
            If Len(Me.txtFilename.Text) = 0 Then
                MsgBox("Please enter in a filename before you can continue!", MsgBoxStyle.Critical, "File Name Missing")
            Else
                MsgBox("The filename you entered already exists!", MsgBoxStyle.Critical, "File Name Exists")
            End If
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Sets the shared cancel flag for the caller before the form closes.
        cancel_it = True
        Me.Close()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) Handles btnLoad.Click

        Dim FileName, Fullfilename As String
        Dim clswrite As New cls_WriteRandom
        Dim clsread As New cls_ReadRandom
        ' Loading needs a chosen row: a focused one, whose selection has filled the file name.
        If Me.ListView1.FocusedItem Is Nothing Or Len(Me.txtFilename.Text) = 0 Then Exit Sub
#Region "Reset Access dataflags"
        '============================================================================
        cancel_it = False
        ' These flags are cleared before LoadIPR_File runs, so values from a previously loaded
        ' profile are not kept.
        g_clsAccess.TableNameCreated = False
        g_clsAccess.ColumnHeadingsCreated = False
        g_clsExcel.ColumnHeadingsCreated = False

#End Region

        FileName = Trim(g_clsAppInfo.AddFileExtension(Me.txtFilename.Text, "IPR"))
        ' Column 3 of the focused row is the original file path, which is passed to the loader
        ' along with the profile name.
        Fullfilename = Me.ListView1.Items.Item(Me.ListView1.FocusedItem.Index).SubItems(3).Text
        clswrite.randomfilename = g_clsAppInfo.IPR & "files.bin"

        ' The profile's own record in files.bin is overwritten; after a sort the list position is
        ' no longer the record number.
        clsread.randomfilename = clswrite.randomfilename
        clsread.FindRecord(g_clsAppInfo.IPR & FileName)
        clswrite.record.RecID = clsread.record.RecID
        clswrite.record.FileName = FileName
        clswrite.record.Memo = Trim(Me.ListView1.Items.Item(Me.ListView1.FocusedItem.Index).SubItems(2).Text)
        clswrite.record.OrignalPathFileName = Trim(Me.ListView1.Items.Item(Me.ListView1.FocusedItem.Index).SubItems(3).Text)
        ' The select count is written back from column 1 unchanged.
        clswrite.record.SelectCount = CInt(Me.ListView1.Items.Item(Me.ListView1.FocusedItem.Index).SubItems(1).Text)
        clswrite.UpdateRecord(clsread.record.RecID)
        ' add file to mru list
        If g_Mrus.AlreadyExists(g_clsAppInfo.IPR & FileName) = False Then
            ' Only paths not already in the MRU list are added, with the load icon, and the list
            ' is saved straight away.
            g_Mrus.MenuMRUAddEndList(g_clsAppInfo.IPR_ICON & "mloadpro.ico", g_clsAppInfo.IPR & Trim(FileName))
            g_Mrus.SaveMruList()
        End If
        Call LoadIPR_File(FileName, Fullfilename, ProgressBar1)
        ' LoadIPR_File may set cancel_it; in that case the form stays open and g_loadprofile is
        ' left as it was.
        If cancel_it = False Then
            g_loadprofile = True
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected row's name and memo into the input boxes and shows the remove button.
    ''' The loop visits every row, so when several rows are selected the last one wins.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim i As Integer
        For i = 0 To Me.ListView1.Items.Count() - 1
            If Me.ListView1.Items(i).Selected = True Then
                Me.txtFilename.Text = Me.ListView1.Items(i).Text()
                Me.txtmemo.Text = Me.ListView1.Items(i).SubItems(2).Text
                Me.btnRemove.Visible = True
            End If
        Next
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' Deletes the focused row's profile file if it exists and then removes the row, whether or
        ' not the file was there.
        If File.Exists(g_clsAppInfo.IPR & Me.ListView1.Items(Me.ListView1.FocusedItem.Index).Text) = True Then
            Kill(g_clsAppInfo.IPR & Me.ListView1.Items(Me.ListView1.FocusedItem.Index).Text)
            RemovedItem = True
        End If

        Me.ListView1.Items(Me.ListView1.FocusedItem.Index).Remove()
        ' Removing the last row deletes the index and closes the form with the cancel and
        ' disable-loading flags set.
        If Me.ListView1.Items.Count = 0 Then
            Kill(g_clsAppInfo.IPR & "files.bin")
            cancel_it = True
            disable_loadprofile = True
            Me.Close()
        Else
            ' Otherwise files.bin is rebuilt from the remaining rows in their current display
            ' order, so after a sort the record numbers follow the sorted order.
            Kill(g_clsAppInfo.IPR & "files.bin")
            Dim j As Integer = 0
            Dim clsWrite As New cls_WriteRandom
            clsWrite.randomfilename = g_clsAppInfo.IPR & "files.bin"
            Do
                clsWrite.record.RecID = j
                clsWrite.record.FileName = Me.ListView1.Items(j).SubItems(0).Text
                clsWrite.record.Memo = Me.ListView1.Items(j).SubItems(2).Text 'memo column
                clsWrite.record.OrignalPathFileName = Me.ListView1.Items(j).SubItems(3).Text
                clsWrite.record.SelectCount = CInt(Me.ListView1.Items(j).SubItems(1).Text)
                clsWrite.WriteRecord()

                j = j + 1

            Loop Until j > Me.ListView1.Items.Count - 1
        End If
        g_Mrus.LoadMRUList()
    End Sub
End Class
