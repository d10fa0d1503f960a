''' <summary>
''' The main window: the character grid of the loaded report with its headers and scroll bars, the
''' commands that mark its fields and data rows, and the results grid of the kept rows.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Holds the object g_clstxtboxes referenced when the form was constructed, declared WithEvents
    ''' so the Handles clauses below can hook its events; the handlers themselves read
    ''' g_clstxtboxes.
    ''' </summary>
    Private WithEvents TextBoxes As TextBoxes_By_Char = g_clstxtboxes
    ''' <summary>
    ''' The recent-file items that BuildRecentMenu put under the File menu, in the same order as
    ''' g_Mrus's indexes. mnuRecent_Click relies on that order to map a clicked item back to its
    ''' entry.
    ''' </summary>
    Private m_Recent As New List(Of MenuItem)

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each button's icon file is the button's name without its first three characters, so a
        ' button named "tbrOpen" loads IPR_ICO & "Open.ico". Images are added in button order.
        For Each button As ToolBarButton In ToolBar1.Buttons
            ImageList1.Images.Add(New Icon(g_clsAppInfo.IPR_ICO & button.Name.Substring(3) & ".ico"))
        Next
        MainGrid = ResultsGrid
        ' Colours are loaded before any header exists. With Over_Lay_Row(1) still Nothing,
        ' ApplyColors only stores the column and row header colours in DColors instead of
        ' repainting.
        LoadColorsAndPlace()
        g_clstxtboxes.Set_TextBoxes_By_Char(ProgressBar1, Me, 33, 45, 12, 12, 160, 75, 2, 2)
        ' The background is loaded after Set_TextBoxes_By_Char has placed the grid on this form.
        g_clsAppInfo.LoadFormBackgroundColor(Me)
        g_clstxtboxes.Add_H_Bar(17)
        g_clstxtboxes.Add_V_Bar(17)
        ' The grid's boxes are added to the form after the status bar and toolbar, so these two
        ' are brought back on top.
        StatusBar1.BringToFront()
        ToolBar1.BringToFront()
        ' The grid's boxes take no focus until a file has made their headers.
        Me.ActiveControl = StatusBar1
        ' The list is loaded from its store before the menu is built from it.
        g_Mrus.LoadMRUList()
        BuildRecentMenu()
        g_clsAppInfo.LoadHeading(Me, g_clsExcel)
        ' This must run before RefreshToolbar, because RefreshToolbar reads the SaveMenuStatus
        ' entries that UpdateDisableMenuItems writes.
        UpdateDisableMenuItems()
        RefreshToolbar()
    End Sub

    ''' <summary>
    ''' The tool strips (Find, Warnings, Remove Manual Data) open along the window's lower edge.
    ''' </summary>
    Private Sub Form1_Layout(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move, Me.Resize
        ' Shared with the tool strips: the window's left edge, a point 90 pixels above its bottom,
        ' and its full width. A window at top 100 and height 600 gives a Y of 610.
        g_intWarnFormX = Me.Left
        g_intWarnFormY = Me.Top + Me.Height - 90
        g_intWarnFormWidth = Me.Width
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        ' Cancelling the dialog leaves the current file and the recent list untouched.
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        LoadFile(OpenFileDialog1.FileName)
        ' The recent list gains the path only when the load succeeded and the path is not already
        ' listed. The path comes from LoadPathandFilename, as the loader recorded it. The list is
        ' then saved and the menu rebuilt.
        If Not g_clstxtboxes.ThrowOpenFileError AndAlso Not g_Mrus.AlreadyExists(g_clstxtboxes.LoadPathandFilename) Then
            g_Mrus.MenuMRUAddEndList(g_clsAppInfo.IPR_ICON & "mopenfile.ico", g_clstxtboxes.LoadPathandFilename)
            g_Mrus.SaveMruList()
            BuildRecentMenu()
        End If
    End Sub

    ''' <summary>
    ''' Loads a report into the grid; a rejected file keeps the previous one. A delimited file gets
    ''' its fields at once.
    ''' </summary>
    Public Sub LoadFile(ByVal Filename As String)
        ' Lines is Nothing only before the first file, so the previous file's state is reset only
        ' when there is one.
        If Not IsNothing(g_clstxtboxes.Lines) Then g_clstxtboxes.Reset_Values_LoadFile()
        g_clstxtboxes.LoadFile(Filename)
        ' A failed load stops here, before ShowFile and the results refresh.
        If g_clstxtboxes.ThrowOpenFileError Then Exit Sub
        ShowFile()
        ' Delimited fields are built after ShowFile, so the headers they mark already exist.
        If g_clstxtboxes.CSV_Flag Then g_clstxtboxes.BuildCSVData()
        ' A new file starts with warnings unchecked and ExecuteData off before the results grid is
        ' refilled for it.
        mnuWarnings.Checked = False
        ExecuteData = False
        RefreshAddRowGrid()
    End Sub

    ''' <summary>
    ''' The headers of the file just loaded: made on the first load and reset on later ones. Then
    ''' the grid is uncovered.
    ''' </summary>
    Private Sub ShowFile()
        ' Over_Lay_Row(1) is Nothing until the row and column headers have been made once. So the
        ' first file builds them and every later file only resets them.
        If IsNothing(g_clstxtboxes.Over_Lay_Row(1)) Then
            g_clstxtboxes.Add_Rows()
            g_clstxtboxes.Add_Columns()
        Else
            g_clstxtboxes.Reset_Values()
        End If
        ' Uncovers the character grid, which the frame hides until a file is shown.
        g_clstxtboxes.FrameHideDisplay.Visible = False
        StatusFile.Text = g_clstxtboxes.LoadPathandFilename
        g_clstxtboxes.CharMainTopPos()
    End Sub

    ''' <summary>
    ''' Shows the file that LoadIPR_File loaded, with the profile's marks, fields and kept rows.
    ''' </summary>
    Private Sub ShowProfile()
        ' ShowFile calls Reset_Values, which can change the marks that LoadIPR_File put in these
        ' four arrays. The arrays are therefore held across ShowFile and assigned back after it.
        Dim columns() As Short = g_clstxtboxes.Over_Lay_Columns_Pos
        Dim columnChars() As Char = g_clstxtboxes.Over_Lay_Columns_Char
        Dim rows() As Short = g_clstxtboxes.Over_Lay_Row_Pos
        Dim rowChars() As Char = g_clstxtboxes.Over_Lay_Row_Char
        ShowFile()
        g_clstxtboxes.Over_Lay_Columns_Pos = columns
        g_clstxtboxes.Over_Lay_Columns_Char = columnChars
        g_clstxtboxes.Over_Lay_Row_Pos = rows
        g_clstxtboxes.Over_Lay_Row_Char = rowChars
        ' Repaints the grid from the marks just put back.
        g_clstxtboxes.Refresh_Colors()
        mnuWarnings.Checked = False
        ' The results grid and its menu check follow the flag the profile loaded, not the current
        ' state.
        ResultsGrid.Visible = g_blnResultsDisplayed
        mnuResults.Checked = g_blnResultsDisplayed
        RefreshAddRowGrid()
    End Sub

    ''' <summary>
    ''' Loads a profile named in files.bin, with the text file its record names.
    ''' </summary>
    Private Sub LoadProfile(ByVal ProfileName As String)
        Dim reader As New cls_ReadRandom
        ' Profiles are listed as records in files.bin under the profile folder.
        reader.randomfilename = g_clsAppInfo.IPR & "files.bin"
        ' No record for the name means no load and no change.
        If Not reader.ReadRecord(ProfileName) Then Exit Sub
        ' The stored path of the profile's text file is trimmed of surrounding spaces before it is
        ' opened.
        LoadIPR_File(ProfileName, Trim(reader.record.OrignalPathFileName), ProgressBar1)
        ' When cancel_it is set, the profile is not shown.
        If Not cancel_it Then ShowProfile()
    End Sub

    Private Sub mnuSaveProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveProfile.Click
        Dim profiles As New frm_ListView
        profiles.SetSave = "Save"
        profiles.ShowDialog(Me)
        UpdateDisableMenuItems()
    End Sub

    Private Sub mnuLoadProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadProfile.Click
        ' Cleared first so that only a load done in this dialog leads to ShowProfile.
        g_loadprofile = False
        Dim profiles As New frm_ListView
        profiles.SetSave = "Load"
        profiles.ShowDialog(Me)
        If g_loadprofile Then ShowProfile()
        ' Rebuilt because a load through the dialog can change the recent list.
        BuildRecentMenu()
        UpdateDisableMenuItems()
    End Sub

    ''' <summary>
    ''' The recent files under the File menu, each with the icon its entry names.
    ''' </summary>
    Private Sub BuildRecentMenu()
        ' Only the items added last time are removed, so the File menu's fixed items stay.
        For Each entry As MenuItem In m_Recent
            mnuFile.MenuItems.Remove(entry)
        Next
        m_Recent.Clear()
        ' Entries 0 to MRULastIndex - 1 are shown; with MRULastIndex 0 no item is added. Entry 0
        ' gets the caption "&1 " plus its name, giving it the access key 1.
        For index As Integer = 0 To g_Mrus.MRULastIndex - 1
            Dim entry As New IconMenuItem("&" & (index + 1) & " " & g_Mrus.MenuMRU(index), New Icon(g_Mrus.MenuMRUIcon(index)), AddressOf mnuRecent_Click, Shortcut.None)
            ' Items go right after the separator, in list order. Entry 2 lands at the separator's
            ' index plus 3.
            mnuFile.MenuItems.Add(mnuRecentSep.Index + 1 + index, entry)
            m_Recent.Add(entry)
        Next
        ' Clear Recent is enabled only when at least one item is listed.
        mnuClearRecent.Enabled = m_Recent.Count > 0
    End Sub

    ''' <summary>
    ''' A recent profile loads, a recent text file opens; an entry whose file is gone is dropped.
    ''' </summary>
    Private Sub mnuRecent_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' m_Recent was built in the list's order, so the clicked item's position is its index in
        ' g_Mrus.
        Dim index As Integer = m_Recent.IndexOf(CType(sender, MenuItem))
        Dim recent As String = g_Mrus.MRUWholeFileName(index)
        If Not IO.File.Exists(recent) Then
            MsgBox("The file " & recent & " is gone, so it is dropped from the recent files.", MsgBoxStyle.Information, "Recent Files")
            ' The missing entry is removed, the list reloaded and the menu rebuilt, so the indexes
            ' of m_Recent and g_Mrus stay in step.
            g_Mrus.RemoveFromList(index)
            g_Mrus.LoadMRUList()
            BuildRecentMenu()
        ElseIf recent.EndsWith(".IPR", StringComparison.OrdinalIgnoreCase) Then
            LoadProfile(Mid(recent, Len(g_clsAppInfo.IPR) + 1))
        Else
            LoadFile(recent)
        End If
    End Sub

    Private Sub mnuClearRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearRecent.Click
        ' After the list is emptied it is reloaded and the menu rebuilt, which removes every
        ' recent item and disables this command.
        g_Mrus.RemoveAll()
        g_Mrus.LoadMRUList()
        BuildRecentMenu()
    End Sub

    Private Sub TextBoxes_Ev_Event() Handles TextBoxes.Ev_Event
        ' ASC_Matrix is Nothing until a file is loaded, so the status bar is left alone until
        ' then.
        If IsNothing(g_clstxtboxes.ASC_Matrix) Then Exit Sub
        ' Pos_X is the row and Pos_Y the column of the current box, in that order of the matrix.
        Dim code As Integer = g_clstxtboxes.ASC_Matrix(g_clstxtboxes.Pos_X, g_clstxtboxes.Pos_Y)
        StatusRow.Text = "Row: " & g_clstxtboxes.Pos_X
        StatusColumn.Text = "Column: " & g_clstxtboxes.Pos_Y
        ' Codes below 32 show a blank character but still show their code. Code 9 gives
        ' "Character:    Code: 9", and code 65 gives "Character: A  Code: 65".
        StatusChar.Text = "Character: " & If(code < 32, " ", ChrW(code)) & "  Code: " & code
    End Sub

    Private Sub TextBoxes_Ev_UpdateBottomStatusBar() Handles TextBoxes.Ev_UpdateBottomStatusBar
        ' Field names start at index 1, so UBound is the field count; no names counts as 0.
        StatusFields.Text = "Fields: " & If(IsNothing(g_clstxtboxes.Fieldnames), 0, UBound(g_clstxtboxes.Fieldnames))
    End Sub

    ''' <summary>
    ''' A column or row mark changed: the results follow it.
    ''' </summary>
    Private Sub TextBoxes_MarksChanged() Handles TextBoxes.EV_UpdateForSelectedColumn, TextBoxes.Ev_AddRowGridEvent, TextBoxes.Ev_RemoveRowGridEvent, TextBoxes.Ev_RefreshRowsGrid
        ' Each of the four events rebuilds the results grid in the same way.
        RefreshAddRowGrid()
    End Sub

#Region "Commands"
    Private Sub mnuAutoRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoRows.Click
        g_clstxtboxes.AutoFindRows()
        ' Records that automatic rows were run; WriteDataFields reports this flag.
        g_blnSaveAutoRow = True
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuAutoColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoColumns.Click
        g_clstxtboxes.AutoFindColumns()
        g_blnSaveAutoCol = True
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuAutoColumnsRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoColumnsRows.Click
        g_clstxtboxes.AutoFindColumnsAutoRC()
        g_blnSaveAutoCol = True
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuAutoColumnsManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoColumnsManual.Click
        g_clstxtboxes.AutoFindColumnsManuelData()
        g_blnSaveAutoCol = True
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuAutoRowsColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoRowsColumns.Click
        ' Cleared first, so the branch below depends only on what BuildManualCharsforAutorowcol
        ' sets.
        g_clstxtboxes.ContinueWithAutoRowCols = False
        ' Kept rows are cleared before ExecuteDataChar can run in the first branch.
        ClearKeptRows()
        g_clstxtboxes.FindSpaces()
        g_clstxtboxes.BuildManualCharsforAutorowcol()
        ' When the found characters allow it, rows are filtered by them and columns are found from
        ' those rows. Otherwise only the spaces are used to build the manual characters.
        If g_clstxtboxes.ContinueWithAutoRowCols Then
            g_clstxtboxes.ExecuteDataChar()
            g_clstxtboxes.AutoFindColumnsAutoRC()
        Else
            g_clstxtboxes.BuildManualCharsforAutorowcolFindSpacesonly()
        End If
        ' Set after either branch, as are both save flags.
        ExecuteData = True
        g_blnSaveAutoRow = True
        g_blnSaveAutoCol = True
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuManualAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManualAdd.Click
        ' CheckManuelData answers Yes when column Pos_Y already holds a manual data character. No
        ' second one is added to that column.
        If g_clstxtboxes.CheckManuelData = MsgBoxResult.Yes Then
            MsgBox("Column " & g_clstxtboxes.Pos_Y & " already holds a manual data character.", MsgBoxStyle.Information, "Manual Data")
            Exit Sub
        End If
        g_clstxtboxes.AddManualDataChar()
        UpdateDisableMenuItems()
    End Sub

    Private Sub mnuManualExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManualExecute.Click
        ' Must come before ExecuteDataChar, for the reason ClearKeptRows gives.
        ClearKeptRows()
        g_clstxtboxes.ExecuteDataChar()
        ExecuteData = True
        RefreshAddRowGrid()
    End Sub

    ''' <summary>
    ''' ExecuteDataChar fills the slots of the rows that pass, so it starts from no kept rows: only
    ''' the rows that hold every manual data character stay.
    ''' </summary>
    Private Sub ClearKeptRows()
        ' With LinesDataSortKey back to Nothing, RefreshAddRowGrid rebuilds the kept rows from the
        ' row marks if ExecuteDataChar leaves it unset.
        g_clstxtboxes.LinesData = Nothing
        g_clstxtboxes.LinesDataSortKey = Nothing
    End Sub

    Private Sub mnuManualRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManualRemove.Click
        Dim remove As New frm_RemoveManData
        remove.ShowDialog(Me)
        ' RemoveMan is set by the dialog; the grid is repainted only when characters were removed.
        If RemoveMan Then g_clstxtboxes.Refresh_Colors()
        UpdateDisableMenuItems()
    End Sub

    Private Sub mnuManualClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManualClear.Click
        g_clstxtboxes.Clear_ManuelData()
        UpdateDisableMenuItems()
    End Sub

    Private Sub mnuWarnings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWarnings.Click
        ' FindWarnings runs on both check and uncheck; the check state is toggled after it.
        g_clstxtboxes.FindWarnings()
        mnuWarnings.Checked = Not mnuWarnings.Checked
        g_blnSaveAutoWarn = mnuWarnings.Checked
        ' The Warnings List command depends on mnuWarnings.Checked, and the toolbar's pushed state
        ' follows the menu. So both are refreshed after the toggle.
        UpdateDisableMenuItems()
        RefreshToolbar()
    End Sub

    Private Sub mnuWarningList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWarningList.Click
        ' A zero count gives a message instead of an empty list.
        If g_clstxtboxes.WarningCount = 0 Then
            MsgBox("There are no warnings: every character outside the fields is in a row that is not data, or blank.", MsgBoxStyle.Information, "Warnings")
            Exit Sub
        End If
        ' Shown modeless, so the grid can still be used while the list is open.
        Dim warnings As New FrmWarn
        warnings.Show(Me)
    End Sub

    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        Dim find As New FrmFind
        ' Kept above the other windows while the grid is searched.
        find.TopMost = True
        find.Show(Me)
    End Sub

    Private Sub mnuGoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoto.Click
        ' The prompt starts at the current position, such as "12,5". Cancelling returns an empty
        ' string, which splits into a single element.
        Dim answer() As String = Split(InputBox("Row and column, as row,column:", "Go to Row and Column", g_clstxtboxes.Pos_X & "," & g_clstxtboxes.Pos_Y), ",")
        ' Exactly two numeric parts are needed; "12", "12,5,3" and "a,5" are all ignored.
        If UBound(answer) <> 1 OrElse Not IsNumeric(answer(0)) OrElse Not IsNumeric(answer(1)) Then Exit Sub
        ' The row must lie in 1 to LongestRow and the column in 1 to LongestColumn, so "0,5" is
        ' ignored.
        If CInt(answer(0)) < 1 OrElse CInt(answer(0)) > g_clstxtboxes.LongestRow OrElse CInt(answer(1)) < 1 OrElse CInt(answer(1)) > g_clstxtboxes.LongestColumn Then Exit Sub
        ' The target is kept in the shared globals before the grid moves there.
        g_intGotoRow = CInt(answer(0))
        g_intGotoColumn = CInt(answer(1))
        g_clstxtboxes.GotoRowColumn(g_intGotoRow, g_intGotoColumn)
    End Sub

    Private Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAll.Click
        ' Fields, marks and kept rows are cleared; warnings and ExecuteData return to their state
        ' after a fresh load.
        g_clstxtboxes.Reset_Values_Clear_Fields()
        mnuWarnings.Checked = False
        ExecuteData = False
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuClearNotManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearNotManual.Click
        g_clstxtboxes.Reset_Values_Clear_Fields_Not_ManualData()
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuClearMarks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearMarks.Click
        g_clstxtboxes.Reset_Values_Execute_Mode()
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResults.Click
        ' The flag, the menu check and the grid's visibility are toggled together. BringToFront
        ' puts the results over the character grid.
        g_blnResultsDisplayed = Not g_blnResultsDisplayed
        mnuResults.Checked = g_blnResultsDisplayed
        ResultsGrid.Visible = g_blnResultsDisplayed
        ResultsGrid.BringToFront()
        RefreshAddRowGrid()
    End Sub

    Private Sub mnuDataSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDataSettings.Click
        Dim settings As New frm_DataSettings
        settings.ShowDialog(Me)
    End Sub

    Private Sub mnuHeadings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHeadings.Click
        Dim headings As New frm_Headings
        headings.ShowDialog(Me)
        ' The headings are saved however the dialog was closed.
        g_clsAppInfo.SaveHeading(Me, g_clsExcel)
    End Sub

    Private Sub mnuExportSpreadsheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportSpreadsheet.Click
        If ChooseExportFile("EXL", "Excel workbooks (*.xlsx)|*.xlsx") Then ExportToSpreadsheet(SaveFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' Asks for the file to export to, in the profile's Export folder of the kind.
    ''' </summary>
    Private Function ChooseExportFile(ByVal Folder As String, ByVal Filter As String) As Boolean
        ' Backslashes become the platform's separator, so the path also works where "/" is used.
        ' The database export passes an empty folder, which gives the Export folder itself.
        SaveFileDialog1.InitialDirectory = (g_clsAppInfo.IPR & "Export\" & Folder).Replace("\"c, IO.Path.DirectorySeparatorChar)
        SaveFileDialog1.Filter = Filter
        ' The suggested name is the loaded file's name without its extension.
        SaveFileDialog1.FileName = IO.Path.GetFileNameWithoutExtension(g_clstxtboxes.LoadPathandFilename)
        Return SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK
    End Function

    ''' <summary>
    ''' Writes the kept rows split into the fields through cls_Excel: 65,000 rows a sheet and three
    ''' sheets a workbook; the workbooks after the first get the letters of AddFileExtensionAdd_ABC.
    ''' </summary>
    Public Sub ExportToSpreadsheet(ByVal Filename As String)
        ' 65,000 rows a sheet and three sheets a workbook make 195,000 rows a workbook.
        Const SheetRows As Integer = 65000
        ' The DefaultView is sorted by Row, so the export follows the order of the results grid.
        Dim rows As DataView = CType(ResultsGrid.DataSource, DataTable).DefaultView
        ' Column 0 is the row number, so it is not exported; without field names the one data
        ' column is "Line".
        Dim fields As Integer = rows.Table.Columns.Count - 1
        Dim widths() As Integer = FieldWidths(fields)
        ' 200,000 rows give Ceiling(200000 / 195000) = 2 workbooks. The first fills three sheets
        ' and the second gets 5,000 rows on its first sheet.
        Dim books As Integer = CInt(Math.Ceiling(rows.Count / (SheetRows * 3)))
        Dim first As Integer = 0
        ' At least one workbook is written, even with no rows.
        For book As Integer = 1 To Math.Max(books, 1)
            g_clsExcel.NewWorkbook()
            For sheet As Integer = 1 To 3
                Dim count As Integer = Math.Min(SheetRows, rows.Count - first)
                ' Sheet 1 is always written, even with no rows left; later sheets are skipped once
                ' the rows run out.
                If count <= 0 And sheet > 1 Then Exit For
                ' The array keeps at least one row, so an empty sheet still gets a valid array,
                ' with MaximumRow set to 0.
                Dim data(Math.Max(count, 1) - 1, fields - 1) As Object
                For row As Integer = 0 To count - 1
                    For field As Integer = 1 To fields
                        ' Field numbers start at 1, skipping the Row column. Each value passes
                        ' RemoveSpecialCharaters and is then trimmed.
                        data(row, field - 1) = Trim(g_clsExcel.RemoveSpecialCharaters(CStr(rows(first + row)(field))))
                    Next
                Next
                g_clsExcel.MaximumRow = count
                g_clsExcel.MaximumColumn = fields
                g_clsExcel.ExpotArrayofObjectsintoSpreadsheet(data, sheet)
                g_clsExcel.SetColumnWidthandFont(widths, sheet)
                If g_clsExcel.ColumnHeadingsCreated Then g_clsExcel.InsertColumnHeadings(sheet)
                If g_clsExcel.MajorHeadingsStyleCreated Then g_clsExcel.InsertMajorHeadings(sheet)
                g_clsExcel.NameSheet(sheet, IO.Path.GetFileNameWithoutExtension(Filename), True)
                ' The next sheet, or the next workbook, starts where this one stopped.
                first += count
            Next
            ' Only with more than one workbook does each get the name AddFileExtensionAdd_ABC
            ' makes from its number; a single workbook uses the chosen name as it is.
            g_clsExcel.SaveSpreasheetandClose(If(books > 1, g_clsAppInfo.AddFileExtensionAdd_ABC(Filename, "xlsx", book), Filename))
        Next
    End Sub

    ''' <summary>
    ''' The width of each field of the results, or of the whole line when there are no fields.
    ''' </summary>
    Private Function FieldWidths(ByVal Fields As Integer) As Integer()
        ' A field from position 5 to 15 is 15 - 5 = 10 characters wide. Without field names each
        ' width is LongestColumn, which suits the single "Line" column.
        Dim widths(Fields - 1) As Integer
        For field As Integer = 1 To Fields
            widths(field - 1) = If(IsNothing(g_clstxtboxes.Fieldnames), g_clstxtboxes.LongestColumn, g_clstxtboxes.Fielddatapos(2, field) - g_clstxtboxes.Fielddatapos(1, field))
        Next
        Return widths
    End Function

    Private Sub mnuExportCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportCsv.Click
        If ChooseExportFile("CSV", "Comma separated text (*.csv)|*.csv") Then ExportToText(SaveFileDialog1.FileName, ",")
    End Sub

    Private Sub mnuExportSemicolon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportSemicolon.Click
        If ChooseExportFile("SEMI", "Semicolon separated text (*.csv)|*.csv") Then ExportToText(SaveFileDialog1.FileName, ";")
    End Sub

    Private Sub mnuExportTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportTab.Click
        If ChooseExportFile("TAB", "Tab separated text (*.tab)|*.tab") Then ExportToText(SaveFileDialog1.FileName, vbTab)
    End Sub

    Private Sub mnuExportText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportText.Click
        ' An empty separator selects fixed-width output in ExportToText.
        If ChooseExportFile("TXT", "Fixed-width text (*.txt)|*.txt") Then ExportToText(SaveFileDialog1.FileName, "")
    End Sub

    ''' <summary>
    ''' Writes the kept rows split into the fields, a line a row. With a separator each field is
    ''' trimmed, and quoted when it holds the separator or a quote; without one each field keeps
    ''' its width.
    ''' </summary>
    Public Sub ExportToText(ByVal Filename As String, ByVal Separator As String)
        Dim rows As DataView = CType(ResultsGrid.DataSource, DataTable).DefaultView
        ' One width for each data column, that is every column but Row.
        Dim widths() As Integer = FieldWidths(rows.Table.Columns.Count - 1)
        Using writer As New IO.StreamWriter(Filename)
            For Each row As DataRowView In rows
                Dim values As New List(Of String)
                ' Field 1 is the table's second column, after Row.
                For field As Integer = 1 To widths.Length
                    Dim value As String = CStr(row(field))
                    If Separator = "" Then
                        ' Padding only widens a value; a value longer than its width is written
                        ' whole.
                        value = value.PadRight(widths(field - 1))
                    Else
                        value = Trim(value)
                        ' With a comma, a b,c value is written as "b,c". A value holding a quote,
                        ' such as say "hi", is written as "say ""hi""", with each quote doubled.
                        If value.Contains(Separator) Or value.Contains("""") Then value = """" & value.Replace("""", """""") & """"
                    End If
                    values.Add(value)
                Next
                ' With an empty separator the padded fields are simply placed side by side.
                writer.WriteLine(String.Join(Separator, values))
            Next
        End Using
    End Sub

    Private Sub mnuFieldSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFieldSettings.Click
        Dim settings As New Frm_FieldsSettings
        settings.ShowDialog(Me)
        UpdateDisableMenuItems()
    End Sub

    Private Sub mnuTableName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTableName.Click
        Dim table As New frm_Tablename
        table.ShowDialog(Me)
        UpdateDisableMenuItems()
    End Sub

    Private Sub mnuExportDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportDatabase.Click
        ' The empty folder name gives the Export folder itself.
        If ChooseExportFile("", "Database files (*.mdb)|*.mdb|All files (*.*)|*.*") Then ExportToDatabase(SaveFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' Builds the table of the field settings in the database file and adds the kept rows.
    ''' </summary>
    Public Sub ExportToDatabase(ByVal Filename As String)
        ' The location is set before the connection. Columns are added and the dataset connected
        ' before buildTable writes the rows.
        g_clsAccess.DatabaseLocation = Filename
        g_clsAccess.DBconnect()
        g_clsAccess.AddColumnstoTable()
        g_clsAccess.ConnectDataset()
        g_clsAccess.buildTable()
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Dim printing As New frm_Print
        printing.ShowDialog(Me)
        ' print_form is set by the print dialog when the window itself is to be printed.
        If print_form Then PrintMainForm()
    End Sub

    ''' <summary>
    ''' Prints an image of the main window, fitted to the page's margins.
    ''' </summary>
    Public Sub PrintMainForm(Optional ByVal Controller As Printing.PrintController = Nothing)
        ' The window is repainted and pending paint messages handled, so the screen copy shows the
        ' current state.
        Me.Refresh()
        Application.DoEvents()
        ' The copy is taken from the screen area the window covers, at the window's size.
        Dim image As New Bitmap(Me.Width, Me.Height)
        Using screen As Graphics = Graphics.FromImage(image)
            screen.CopyFromScreen(Me.Location, Point.Empty, Me.Size)
        End Using
        Dim window As New Printing.PrintDocument
        window.DocumentName = Me.Text
        ' A caller can pass a controller, for example for a preview; without one the document
        ' keeps its default controller.
        If Not IsNothing(Controller) Then window.PrintController = Controller
        AddHandler window.PrintPage, Sub(page As Object, e As Printing.PrintPageEventArgs)
                                         ' Mono's printer graphics take a display unit for a point.
                                         If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso IsNothing(Controller) Then e.Graphics.ScaleTransform(0.72F, 0.72F)
                                         ' The smaller ratio keeps the whole image on the page. An
                                         ' image of 1300 by 900 in margins of 650 by 900 gives a
                                         ' scale of 0.5, drawn at 650 by 450.
                                         Dim scale As Double = Math.Min(e.MarginBounds.Width / image.Width, e.MarginBounds.Height / image.Height)
                                         e.Graphics.DrawImage(image, e.MarginBounds.Left, e.MarginBounds.Top, CInt(image.Width * scale), CInt(image.Height * scale))
                                     End Sub
        ' The handler never sets HasMorePages, so one page is printed.
        window.Print()
    End Sub

    ''' <summary>
    ''' The colour of the item chosen, in the order of Get_From_Backgroud and of the Options menu:
    ''' applied at once and saved.
    ''' </summary>
    Private Sub mnuColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorBackground.Click, mnuColorRowHighlight.Click, mnuColorColumnHighlight.Click, mnuColorGrid.Click, mnuColorGridLines.Click, mnuColorColumnHeaders.Click, mnuColorRowHeaders.Click, mnuColorFont.Click, mnuColorWarnings.Click
        ' Nine slots: background, row highlight, column highlight, grid, grid lines, column
        ' headers, row headers, font and warnings.
        Dim colors(8) As Color
        g_clstxtboxes.Get_From_Backgroud(colors(0), colors(1), colors(2), colors(3), colors(4), colors(5), colors(6), colors(7), colors(8))
        ' The item's position in its menu is the slot number. The Options colour items must
        ' therefore sit at positions 0 to 8, in the order of the slots.
        Dim index As Integer = CType(sender, MenuItem).Index
        ColorDialog1.Color = colors(index)
        ' Cancelling changes and saves nothing.
        If ColorDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        colors(index) = ColorDialog1.Color
        ' The change is applied at once and saved at once, as well as on closing.
        ApplyColors(colors)
        SaveColorsAndPlace()
    End Sub

    ''' <summary>
    ''' The colours in DisplayColors, which make the grid and its headers; once a file has made
    ''' the headers, they are repainted too.
    ''' </summary>
    Private Sub ApplyColors(ByVal colors() As Color)
        With g_clstxtboxes.DColors
            .HighlightRow = colors(1)
            .HighlightCol = colors(2)
            .MainGrid = colors(3)
            .MainFont = colors(7)
            .WarningColor = colors(8)
        End With
        ' Slot 0 goes to Set_From_Backgroud and slot 4 to the grid-line filler setter; neither is
        ' stored in DColors here.
        g_clstxtboxes.Set_From_Backgroud(colors(0))
        g_clstxtboxes.Set_Main_Line_Grid_Background_Color(colors(4))
        ' Before the first file the headers do not exist, so their colours are only stored in
        ' DColors for the moment the headers are made. Afterwards they are set and repainted.
        If IsNothing(g_clstxtboxes.Over_Lay_Row(1)) Then
            g_clstxtboxes.DColors.ColGrid = colors(5)
            g_clstxtboxes.DColors.RowGrid = colors(6)
        Else
            g_clstxtboxes.Set_Col_Grid_Background_Color(colors(5))
            g_clstxtboxes.Set_Row_Grid_Background_Color(colors(6))
            g_clstxtboxes.Refresh_Colors()
        End If
    End Sub

    ''' <summary>
    ''' The saved colours, place and size, or the defaults of ProjectInfo's loaders. The grid
    ''' takes them when it is made; the background goes to the window once it holds the grid.
    ''' </summary>
    Private Sub LoadColorsAndPlace()
        Dim colors(8) As Color
        ' The background starts from the window's current colour; slots 1 to 8 are handed to the
        ' loaders in the order ApplyColors reads them.
        colors(0) = Me.BackColor
        g_clsAppInfo.LoadFormRowHighlightColor(Me, colors(1))
        g_clsAppInfo.LoadFormColumnHighlightColor(Me, colors(2))
        g_clsAppInfo.LoadFormMainGridColor(Me, colors(3))
        g_clsAppInfo.LoadFormMainGridLineFillerColor(Me, colors(4))
        g_clsAppInfo.LoadFormColumnGridColor(Me, colors(5))
        g_clsAppInfo.LoadFormRowGridColor(Me, colors(6))
        g_clsAppInfo.LoadFormFontColor(Me, colors(7))
        g_clsAppInfo.LoadFormWarningColor(Me, colors(8))
        ApplyColors(colors)
        ' The window's place and size are loaded after the colours.
        g_clsAppInfo.LoadFormDisplaySettings(Me)
    End Sub

    Private Sub SaveColorsAndPlace()
        Dim colors(8) As Color
        ' The colours are read back from the grid, so the saved values are the ones on show.
        g_clstxtboxes.Get_From_Backgroud(colors(0), colors(1), colors(2), colors(3), colors(4), colors(5), colors(6), colors(7), colors(8))
        g_clsAppInfo.SaveFormBackGroundColor(Me)
        g_clsAppInfo.SaveFormRowHighlightColor(Me, colors(1))
        g_clsAppInfo.SaveFormColumnHighlightColor(Me, colors(2))
        g_clsAppInfo.SaveFormMainGridColor(Me, colors(3))
        g_clsAppInfo.SaveFormMainGridLineFillerColor(Me, colors(4))
        g_clsAppInfo.SaveFormColumnGridColor(Me, colors(5))
        g_clsAppInfo.SaveFormRowGridColor(Me, colors(6))
        g_clsAppInfo.SaveFormFontColor(Me, colors(7))
        g_clsAppInfo.SaveFormWarningColor(Me, colors(8))
        g_clsAppInfo.SaveFormDisplaySettings(Me)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Colours, place and size are saved each time the window closes.
        SaveColorsAndPlace()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' The main help resets the flags that FrmHelp reads: no print display and figure location
        ' 1. The printing help sets only the print flag.
        helpprintdisplay = False
        HelpFigureLocation = 1
        ShowHelp("Help.htm")
    End Sub

    Private Sub mnuPrintingHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintingHelp.Click
        helpprintdisplay = True
        ShowHelp("PrintHelp.htm")
    End Sub

    ''' <summary>
    ''' FrmHelp on a page of the profile's HELPFILES folder.
    ''' </summary>
    Private Sub ShowHelp(ByVal Page As String)
        Dim help As New FrmHelp
        ' The window is shown before it navigates to the page.
        help.Show(Me)
        help.WebBrowser1.Navigate((g_clsAppInfo.IPR_HELP & Page).Replace("\"c, IO.Path.DirectorySeparatorChar))
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim about As New frmAbout
        about.ShowDialog(Me)
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Each button's Tag must hold its MenuItem; the button runs that command's Click.
        CType(e.Button.Tag, MenuItem).PerformClick()
    End Sub
#End Region

#Region "What the tool windows call"
    ''' <summary>
    ''' Enables each command only when what it needs exists, and keeps the states in
    ''' SaveMenuStatus(menu, item).
    ''' </summary>
    Public Sub UpdateDisableMenuItems()
        ' Over_Lay_Row_Pos stays Nothing until a file is loaded, so it marks that a file is
        ' present.
        Dim FileLoaded As Boolean = Not IsNothing(g_clstxtboxes.Over_Lay_Row_Pos)
        Dim HasManualData As Boolean = g_clstxtboxes.ManuelIndexCount > 0
        ' Load Profile needs files.bin to exist. Warnings List needs the warnings shown. Database
        ' export needs the column headings and the table name. The field commands need field
        ' names.
        Dim needs As New Dictionary(Of MenuItem, Boolean) From {
            {mnuSaveProfile, FileLoaded}, {mnuPrint, FileLoaded}, {mnuLoadProfile, IO.File.Exists(g_clsAppInfo.IPR & "files.bin")}, {mnuAutoRows, FileLoaded}, {mnuAutoColumns, FileLoaded}, {mnuAutoColumnsRows, FileLoaded},
            {mnuAutoColumnsManual, HasManualData}, {mnuAutoRowsColumns, FileLoaded},
            {mnuManualAdd, FileLoaded}, {mnuManualExecute, HasManualData}, {mnuManualRemove, HasManualData},
            {mnuManualClear, HasManualData}, {mnuWarnings, FileLoaded}, {mnuWarningList, FileLoaded And mnuWarnings.Checked},
            {mnuFind, FileLoaded}, {mnuGoto, FileLoaded}, {mnuClearAll, FileLoaded}, {mnuClearNotManual, FileLoaded},
            {mnuClearMarks, FileLoaded}, {mnuResults, FileLoaded},
            {mnuDataSettings, Not IsNothing(g_clstxtboxes.Fieldnames)}, {mnuExportSpreadsheet, FileLoaded},
            {mnuFieldSettings, Not IsNothing(g_clstxtboxes.Fieldnames)}, {mnuTableName, FileLoaded},
            {mnuExportDatabase, FileLoaded And g_clsAccess.ColumnHeadingsCreated And g_clsAccess.TableNameCreated},
            {mnuExportCsv, FileLoaded}, {mnuExportSemicolon, FileLoaded}, {mnuExportTab, FileLoaded}, {mnuExportText, FileLoaded}}
        For Each need As KeyValuePair(Of MenuItem, Boolean) In needs
            need.Key.Enabled = need.Value
            ' States are kept by the index of the item's top menu and its own index: the second
            ' item of the third menu is (2, 1). The parent must be a MenuItem.
            SaveMenuStatus(CType(need.Key.Parent, MenuItem).Index, need.Key.Index) = need.Value
        Next
    End Sub

    ''' <summary>
    ''' Sets each toolbar button from the state of its command.
    ''' </summary>
    Public Sub RefreshToolbar()
        For Each button As ToolBarButton In ToolBar1.Buttons
            Dim command As MenuItem = CType(button.Tag, MenuItem)
            ' Open has no entry in SaveMenuStatus and is always enabled. Other buttons take the
            ' state UpdateDisableMenuItems last stored, so that call must come first.
            button.Enabled = command Is mnuOpen OrElse SaveMenuStatus(CType(command.Parent, MenuItem).Index, command.Index)
            ' Pushed follows the menu check, as for Warnings and Results.
            button.Pushed = command.Checked
        Next
    End Sub

    ''' <summary>
    ''' A trace line of the state flags, where and when.
    ''' </summary>
    Public Sub WriteDataFields(ByVal Where As String, ByVal When_ As String)
        ' Written to the console only.
        Console.WriteLine("{0} {1}: results {2}, auto rows {3}, auto columns {4}, auto warnings {5}, rows updated {6}, columns updated {7}", When_, Where, g_blnResultsDisplayed, g_blnSaveAutoRow, g_blnSaveAutoCol, g_blnSaveAutoWarn, g_blnDataUpdatedForRows, g_blnDataUpdatedForCols)
    End Sub

    ''' <summary>
    ''' Clears the marks and the kept rows before a filter; the fields stay.
    ''' </summary>
    Public Sub ResetRowsandColumns()
        g_clstxtboxes.Reset_Values_Execute_Mode()
    End Sub

    ''' <summary>
    ''' The kept rows (LinesData, in sorted order as LoadFile left LinesSorted) follow the row
    ''' marks, and the results grid follows them.
    ''' </summary>
    Public Sub UpdateDataSetRowOnly()
        Dim kept As New List(Of Integer)
        For index As Integer = 1 To UBound(g_clstxtboxes.LinesSortKey)
            If g_clstxtboxes.Over_Lay_Row_Pos(g_clstxtboxes.LinesSortKey(index)) = 0 Then kept.Add(index)
        Next
        ' Slot 0 stays unused and slots 1 to Count hold the kept rows. With none kept, both arrays
        ' still exist, so RefreshAddRowGrid fills the grid instead of calling back here.
        ReDim g_clstxtboxes.LinesData(kept.Count)
        ReDim g_clstxtboxes.LinesDataSortKey(kept.Count)
        For index As Integer = 1 To kept.Count
            g_clstxtboxes.LinesData(index) = g_clstxtboxes.LinesSorted(kept(index - 1))
            g_clstxtboxes.LinesDataSortKey(index) = g_clstxtboxes.LinesSortKey(kept(index - 1))
        Next
        RefreshAddRowGrid()
    End Sub

    ''' <summary>
    ''' Refills the results grid: the kept rows split into the fields, or whole when there are
    ''' none, keyed and sorted by their row number. With no kept rows yet they follow the row marks.
    ''' </summary>
    Public Sub RefreshAddRowGrid()
        ' Nothing is shown before a file is loaded.
        If IsNothing(g_clstxtboxes.Lines) Then Exit Sub
        ' No kept rows yet means they are built from the row marks first; UpdateDataSetRowOnly
        ' calls back here once they exist.
        If IsNothing(g_clstxtboxes.LinesDataSortKey) Then
            UpdateDataSetRowOnly()
            Exit Sub
        End If
        Dim fields() As String = g_clstxtboxes.Fieldnames
        Dim table As New DataTable("Results")
        ' The row number is an Integer column, so the sort below is numeric: 9 comes before 10.
        table.Columns.Add("Row", GetType(Integer))
        If IsNothing(fields) Then
            table.Columns.Add("Line")
        Else
            For field As Integer = 1 To UBound(fields)
                table.Columns.Add(fields(field))
            Next
        End If
        For index As Integer = 1 To UBound(g_clstxtboxes.LinesData)
            ' Appending "" turns a Nothing line into an empty string before CR and LF are removed.
            Dim line As String = Remove_CR_and_LF(g_clstxtboxes.LinesData(index) & "")
            Dim values(table.Columns.Count - 1) As Object
            values(0) = g_clstxtboxes.LinesDataSortKey(index)
            If IsNothing(fields) Then
                values(1) = RTrim(line)
            Else
                For field As Integer = 1 To UBound(fields)
                    ' A field from 5 to 15 takes characters 5 to 14 of the line; a line shorter
                    ' than the start gives an empty value.
                    values(field) = Mid(line, g_clstxtboxes.Fielddatapos(1, field), g_clstxtboxes.Fielddatapos(2, field) - g_clstxtboxes.Fielddatapos(1, field))
                Next
            End If
            table.Rows.Add(values)
        Next
        ' Exports read this DefaultView, so the same sort applies to them.
        table.DefaultView.Sort = "Row"
        Dim style As New DataGridTableStyle
        ' The style applies only to a table of this name, "Results".
        style.MappingName = table.TableName
        For Each column As DataColumn In table.Columns
            Dim columnStyle As New DataGridTextBoxColumn
            columnStyle.MappingName = column.ColumnName
            columnStyle.HeaderText = column.ColumnName
            ' The Row column is 50 pixels wide. Other columns get 8 pixels a character with at
            ' least 4 characters: a 10-character field is 80 pixels and a 2-character field is 32.
            ' The column's ordinal is its field number.
            columnStyle.Width = If(column.Ordinal = 0, 50, 8 * Math.Max(4, If(IsNothing(fields), g_clstxtboxes.LongestColumn, g_clstxtboxes.Fielddatapos(2, column.Ordinal) - g_clstxtboxes.Fielddatapos(1, column.Ordinal))))
            style.GridColumnStyles.Add(columnStyle)
        Next
        ' The old styles are replaced before the new table is bound.
        ResultsGrid.TableStyles.Clear()
        ResultsGrid.TableStyles.Add(style)
        ResultsGrid.DataSource = table
        StatusFields.Text = "Fields: " & If(IsNothing(fields), 0, UBound(fields)) & "  Rows: " & table.Rows.Count
        ' The menus and toolbar are refreshed after every refill, in the order RefreshToolbar
        ' needs.
        UpdateDisableMenuItems()
        RefreshToolbar()
    End Sub
#End Region
End Class
