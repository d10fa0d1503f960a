''' <summary>
''' The main window's commands over the grid, on a sales register of five pages and on a
''' delimited file; after each one the results grid holds the kept rows (LinesData).
''' </summary>
Public Class CommandTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts on its own main window with
    ''' the register loaded.
    ''' </summary>
    Private ReadOnly m_Main As Form1 = MainWindow()

    Public Sub New()
        ' Tests that load another file replace this register. The register has 115 rows, the count
        ' the clear and mark tests return to.
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
    End Sub

    Private Function Results() As DataTable
        Return CType(MainGrid.DataSource, DataTable)
    End Function

    Private Function Fields() As String
        If IsNothing(g_clstxtboxes.Fieldnames) Then Return ""
        ' Each field is shown as start-end from rows 1 and 2 of Fielddatapos, counting fields from
        ' 1. For example, "1-11 13-19" means field 1 covers columns 1 to 11 and field 2 covers
        ' columns 13 to 19.
        Return String.Join(" ", Enumerable.Range(1, UBound(g_clstxtboxes.Fieldnames)).Select(Function(f) g_clstxtboxes.Fielddatapos(1, f) & "-" & g_clstxtboxes.Fielddatapos(2, f)))
    End Function

    ''' <summary>
    ''' The results grid shows each kept row once, under its row number, and LinesData holds the
    ''' count of rows given.
    ''' </summary>
    Private Sub AssertKeptRows(ByVal Count As Integer)
        ' LinesData keeps its rows from index 1, so its upper bound equals the count of kept rows.
        ' That is why other tests skip element 0.
        Assert.Equal(Count, UBound(g_clstxtboxes.LinesData))
        Assert.Equal(Count, Results.Rows.Count)
        For index As Integer = 1 To Count
            ' DefaultView.Find needs the view sorted, and here it looks up each row's sort key,
            ' where -1 means the row is missing from the grid.
            Assert.NotEqual(-1, Results.DefaultView.Find(g_clstxtboxes.LinesDataSortKey(index)))
        Next
    End Sub

    Private Sub MarkWithSpace(ByVal Header As TextBox, ByVal KeyDown As KeyEventHandler)
        ' This calls the header's key handler directly with Space instead of sending a real
        ' keystroke.
        KeyDown(Header, New KeyEventArgs(Keys.Space))
    End Sub

    <Fact>
    Public Sub AutomaticRowsKeepTheDataLines()
        m_Main.mnuAutoRows.PerformClick()
        ' 90 of the register's 115 rows are kept, so 25 non-data rows are dropped. Every kept row
        ' begins with a 2008 date.
        AssertKeptRows(90)
        Assert.All(g_clstxtboxes.LinesData.Skip(1), Sub(line) Assert.Matches("^\d\d/\d\d/2008", line))
    End Sub

    <Fact>
    Public Sub AutomaticColumnsFindTheFields()
        m_Main.mnuAutoRows.PerformClick()
        m_Main.mnuAutoColumns.PerformClick()
        Assert.Equal("1-11 13-19 34-38 43-50", Fields())
        ' The first kept row is file row 5, and its row number comes ahead of the four field
        ' values.
        Assert.Equal({CObj(5), "02/02/2008", "Baker ", "1001", "  37.25"}, Results.DefaultView(0).Row.ItemArray)
        m_Main.mnuClearMarks.PerformClick()
        m_Main.mnuAutoRows.PerformClick()
        ' After clearing the marks and finding the rows again, this command gives the same four
        ' fields and 90 rows.
        m_Main.mnuAutoColumnsRows.PerformClick()
        Assert.Equal("1-11 13-19 34-38 43-50", Fields())
        AssertKeptRows(90)
    End Sub

    <Fact>
    Public Sub AutomaticRowsAndColumnsKeepTheDataInItsFields()
        m_Main.mnuAutoRowsColumns.PerformClick()
        Assert.Equal("1-11 13-19 34-38 43-50", Fields())
        AssertKeptRows(90)
        ' Every kept row's sort key is a file row number from 1, so none is 0.
        Assert.DoesNotContain(0, g_clstxtboxes.LinesDataSortKey.Skip(1))
    End Sub

    <Fact>
    Public Sub ManualDataKeepsTheRowsThatHoldIt()
        ' The first manual point is row 5, column 3, the order Char_TextBox(row, column) also
        ' uses.
        g_clstxtboxes.Pos_X = 5
        g_clstxtboxes.Pos_Y = 3
        m_Main.mnuManualAdd.PerformClick()
        AnswerNextDialog(DialogResult.OK)
        ' Adding the same cell again raises a dialog, which is answered OK, and the count stays at
        ' one point.
        m_Main.mnuManualAdd.PerformClick()
        Assert.Equal(1, g_clstxtboxes.ManuelIndexCount)
        ' The amount's point, in the file's last page of columns.
        g_clstxtboxes.Pos_Y = 47
        m_Main.mnuManualAdd.PerformClick()
        ' Executing with the two points keeps the same 90 data rows.
        m_Main.mnuManualExecute.PerformClick()
        AssertKeptRows(90)
        ' The fields found from the manual points match the ones the automatic commands find.
        m_Main.mnuAutoColumnsManual.PerformClick()
        Assert.Equal("1-11 13-19 34-38 43-50", Fields())

        Dim shown As New List(Of String)
        WhenDialogOpens(Sub(remove)
                            Dim pairs As frm_RemoveManData = CType(remove, frm_RemoveManData)
                            pairs.lstManuelData.SelectedIndex = 1
                            ' While the remove dialog is open, the chosen point's cells are shown
                            ' black. For the second point these are three "." cells.
                            shown.AddRange(g_clstxtboxes.CharManualDataTextBox.Cast(Of TextBox).Where(Function(box) box IsNot Nothing AndAlso box.BackColor = Color.Black).Select(Function(box) box.Text))
                            pairs.btnRemove.PerformClick()
                        End Sub)
        m_Main.mnuManualRemove.PerformClick()
        Assert.Equal({".", ".", "."}, shown)
        Assert.Equal(1, g_clstxtboxes.ManuelIndexCount)
        ' The remaining point is the first one, at column 3.
        Assert.Equal(3, g_clstxtboxes.GetManualDataPos(0))
        WhenDialogOpens(Sub(remove) CType(remove, frm_RemoveManData).btnRemove.PerformClick())
        m_Main.mnuManualRemove.PerformClick()
        Assert.Equal(0, g_clstxtboxes.ManuelIndexCount)
        Assert.NotEqual(Color.Black, g_clstxtboxes.Char_TextBox(5, 3).BackColor)
        ' Removing the last point clears the black cells and turns Execute off.
        Assert.False(m_Main.mnuManualExecute.Enabled)

        m_Main.mnuManualAdd.PerformClick()
        m_Main.mnuManualClear.PerformClick()
        Assert.Equal(0, g_clstxtboxes.ManuelIndexCount)
        Assert.False(m_Main.mnuAutoColumnsManual.Enabled)

        ' The first page number, which only the first row holds.
        g_clstxtboxes.Pos_X = 1
        g_clstxtboxes.Pos_Y = 57
        m_Main.mnuManualAdd.PerformClick()
        shown.Clear()
        WhenDialogOpens(Sub(remove)
                            shown.AddRange(g_clstxtboxes.CharManualDataTextBox.Cast(Of TextBox).Where(Function(box) box IsNot Nothing AndAlso box.BackColor = Color.Black).Select(Function(box) box.Text))
                            CType(remove, frm_RemoveManData).btnRemove.PerformClick()
                        End Sub)
        m_Main.mnuManualRemove.PerformClick()
        ' Only one black cell, "1", is shown for this point, because only the first row holds a
        ' character there.
        Assert.Equal({"1"}, shown)
        Assert.Equal(0, g_clstxtboxes.ManuelIndexCount)
    End Sub

    ''' <summary>
    ''' Execute recolours the cells of a manual data column whichever point of them was clicked:
    ''' a click just right of a "." puts Mono's caret past the character.
    ''' </summary>
    <Fact>
    Public Sub ManualDataExecuteAfterAClickAnywhereInACell()
        ' The file is twelve lines of "a.b", so column 2 holds "." on every row.
        m_Main.LoadFile(TestFile("dots.txt", String.Concat(Enumerable.Repeat("a.b" & vbLf, 12))))
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        For row As Integer = 1 To 12
            ' The click's x runs from 0 to 11 across the rows, so each row's cell is clicked at a
            ' different point.
            Dim click As New MouseEventArgs(MouseButtons.Left, 1, row - 1, 6, 0)
            ' OnMouseDown and OnMouseUp are protected, so reflection with NonPublic and Instance
            ' raises them as a real click would.
            GetType(Control).GetMethod("OnMouseDown", flags).Invoke(g_clstxtboxes.Char_TextBox(row, 2), {click})
            GetType(Control).GetMethod("OnMouseUp", flags).Invoke(g_clstxtboxes.Char_TextBox(row, 2), {click})
        Next
        g_clstxtboxes.Pos_X = 1
        g_clstxtboxes.Pos_Y = 2
        m_Main.mnuManualAdd.PerformClick()
        m_Main.mnuManualExecute.PerformClick()
        ' Execute turned the "." cell's text white on all twelve rows.
        Assert.All(Enumerable.Range(1, 12), Sub(row) Assert.Equal(Color.White, g_clstxtboxes.Char_TextBox(row, 2).ForeColor))
    End Sub

    <Fact>
    Public Sub DelimitedFileGetsItsFields()
        m_Main.LoadFile(TestFile("stock.txt", "Region,Item,Qty" & vbLf & "North,Widgets,12" & vbLf & "South,Gadgets,5" & vbLf))
        ' Each comma-separated column becomes a fixed-width field, and all three lines, header
        ' included, are kept.
        Assert.Equal("1-7 8-15 16-23", Fields())
        AssertKeptRows(3)
        ' DefaultView row 1 is file row 2, the first line after the header.
        Assert.Equal({CObj(2), "North ", "Widgets", "12     "}, Results.DefaultView(1).Row.ItemArray)
    End Sub

    <Fact>
    Public Sub MarksByHandMoveRowsAndMakeFields()
        g_clstxtboxes.Overlay_Row_Pos = 2
        ' Space on row 2's header takes row 2 out, leaving 114 rows.
        MarkWithSpace(g_clstxtboxes.Over_Lay_Row(2), AddressOf g_clstxtboxes.OverlayRowKeyDown)
        AssertKeptRows(114)
        Assert.Equal(-1, Results.DefaultView.Find(2))
        ' The position is set back to row 2 so the second Space hits the same header, which brings
        ' the row back to 115.
        g_clstxtboxes.Overlay_Row_Pos = 2
        MarkWithSpace(g_clstxtboxes.Over_Lay_Row(2), AddressOf g_clstxtboxes.OverlayRowKeyDown)
        AssertKeptRows(115)

        g_clstxtboxes.Overlay_Col_Pos = 1
        For column As Integer = 1 To 10
            ' Ten Spaces along the column headers make one field, 1-11. The results then have two
            ' columns: the row number and that field.
            MarkWithSpace(g_clstxtboxes.Over_Lay_Columns(column), AddressOf g_clstxtboxes.OverlayColKeyDown)
        Next
        Assert.Equal("1-11", Fields())
        Assert.Equal(2, Results.Columns.Count)
    End Sub

    <Fact>
    Public Sub WarningsListTheCharactersOutsideTheFields()
        m_Main.mnuAutoRows.PerformClick()
        ' The warnings list stays off until warnings are turned on.
        Assert.False(m_Main.mnuWarningList.Enabled)
        m_Main.mnuWarnings.PerformClick()
        Assert.True(g_clstxtboxes.WarningCount > 0)
        m_Main.mnuWarningList.PerformClick()
        Dim warnings As FrmWarn = Application.OpenForms.OfType(Of FrmWarn).Single
        Assert.Equal(g_clstxtboxes.WarningCount, warnings.lstWarnings.Items.Count)
        GoToLastWarning(warnings)

        m_Main.mnuAutoColumns.PerformClick()
        m_Main.mnuWarnings.PerformClick()
        ' Warnings are turned off and on again, so they are counted once more against the new
        ' fields, which leave no character outside.
        m_Main.mnuWarnings.PerformClick()
        Assert.Equal(0, g_clstxtboxes.WarningCount)
        Dim said As String = ""
        WhenDialogOpens(Sub(message) said = message.Text)
        m_Main.mnuWarningList.PerformClick()
        ' With no warnings, the list command shows a message titled Warnings and opens no FrmWarn.
        Assert.Equal("Warnings", said)
        Assert.Empty(Application.OpenForms.OfType(Of FrmWarn))
        m_Main.mnuWarnings.PerformClick()

        ' A file narrower than the grid.
        m_Main.LoadFile(TestFile("narrow.txt", String.Join(vbLf, SalesRegister.Split(vbLf).Select(Function(line) Left(line, 40)))))
        m_Main.mnuAutoRows.PerformClick()
        m_Main.mnuWarnings.PerformClick()
        m_Main.mnuWarningList.PerformClick()
        GoToLastWarning(Application.OpenForms.OfType(Of FrmWarn).Single)
        m_Main.mnuWarnings.PerformClick()
    End Sub

    ''' <summary>
    ''' GO on the list's last warning shows its row and column at the grid's current cell, then the
    ''' list closes.
    ''' </summary>
    Private Sub GoToLastWarning(ByVal Warnings As FrmWarn)
        Warnings.lstWarnings.SelectedIndex = Warnings.lstWarnings.Items.Count - 1
        ' Each warning reads "row,column", with place(0) the file row and place(1) the column.
        Dim place() As String = Split(Warnings.lstWarnings.SelectedItem, ",")
        Warnings.btnGo.PerformClick()
        With g_clstxtboxes
            Assert.Equal(place(0), .Over_Lay_Row(.Overlay_Row_Pos).Text)
            Assert.Equal(place(1), .Over_Lay_Columns(.Overlay_Col_Pos).Text)
            ' Mid is 1-based, so this is the file's character at that row and column, and it must
            ' be shown in the current cell.
            Assert.Equal(Mid(.Lines(CInt(place(0))), CInt(place(1)), 1), .Char_TextBox(.Overlay_Row_Pos, .Overlay_Col_Pos).Text)
        End With
        Warnings.Close()
    End Sub

    <Fact>
    Public Sub FindCountsAndMarkFilterKeepsTheMatchingRows()
        m_Main.mnuFind.PerformClick()
        Dim find As FrmFind = Application.OpenForms.OfType(Of FrmFind).Single
        find.cboFindText.Text = "Baker"
        find.btnFind.PerformClick()
        ' "Baker" is found on 5 rows, and marking the filter keeps exactly those 5.
        Assert.Equal(5, CInt(find.lblCount.Text))
        find.btnMarkFilter.PerformClick()
        AssertKeptRows(5)
        Assert.All(g_clstxtboxes.LinesData.Skip(1), Sub(line) Assert.Contains("Baker", line))
        find.Close()
    End Sub

    <Fact>
    Public Sub GoToShowsTheRowAndColumn()
        WhenDialogOpens(Sub(ask)
                            ask.Controls.OfType(Of TextBox).First.Text = "50,30"
                            ' Setting DialogResult closes the dialog as OK with the answer
                            ' "row,column".
                            ask.DialogResult = DialogResult.OK
                        End Sub)
        m_Main.mnuGoto.PerformClick()
        Assert.Equal(50, g_intGotoRow)
        ' Row 50 is placed at the grid's fifth row.
        Assert.Equal("50", g_clstxtboxes.Over_Lay_Row(5).Text)

        ' The top row of the last screen: 115 rows on a grid of 33.
        WhenDialogOpens(Sub(ask)
                            ask.Controls.OfType(Of TextBox).First.Text = "82,1"
                            ask.DialogResult = DialogResult.OK
                        End Sub)
        m_Main.mnuGoto.PerformClick()
        Assert.Equal("82", g_clstxtboxes.Over_Lay_Row(g_clstxtboxes.Overlay_Row_Pos).Text)

        ' Past the last row or the last column, as a malformed answer, changes nothing.
        For Each outside As String In {"116,1", "1,60"}
            WhenDialogOpens(Sub(ask)
                                ask.Controls.OfType(Of TextBox).First.Text = outside
                                ask.DialogResult = DialogResult.OK
                            End Sub)
            m_Main.mnuGoto.PerformClick()
        Next
        Assert.Equal(82, g_intGotoRow)
        Assert.Equal("82", g_clstxtboxes.Over_Lay_Row(g_clstxtboxes.Overlay_Row_Pos).Text)
    End Sub

    ''' <summary>
    ''' Value search over a one-column field chosen after a wider one, and over amounts of which
    ''' two read as zero.
    ''' </summary>
    <Fact>
    Public Sub ValueSearchCountsAndKeepsTheMatchingRows()
        m_Main.LoadFile(TestFile("stock.txt", "Item A      0.00 1" & vbLf & "Item B         0 2" & vbLf & "Item C      5.00 3" & vbLf))
        g_clstxtboxes.Overlay_Col_Pos = 1
        For column As Integer = 1 To 18
            ' Columns 7 and 17 get Right, which moves on without marking. The other sixteen get
            ' Space, and together this gives the fields 1-7, 8-17 and 18-19.
            Dim key As Keys = If(column = 7 Or column = 17, Keys.Right, Keys.Space)
            ' The handler moves Overlay_Col_Pos, so each pass reads the header under the new
            ' position.
            g_clstxtboxes.OverlayColKeyDown(g_clstxtboxes.Over_Lay_Columns(g_clstxtboxes.Overlay_Col_Pos), New KeyEventArgs(key))
        Next
        Assert.Equal("1-7 8-17 18-19", Fields())
        m_Main.mnuFind.PerformClick()
        Dim find As FrmFind = Application.OpenForms.OfType(Of FrmFind).Single
        find.BtnValue.PerformClick()
        find.cboFields.SelectedIndex = 2
        ' Choosing the third field, 18-19, sets From to 18 before the second field, 8-17, is
        ' chosen.
        Assert.Equal(18, find.NoUpDwnFrom.Value)
        find.cboFields.SelectedIndex = 1
        find.CboLogic.SelectedIndex = 4
        find.cboValue.Text = "0"
        find.btnFind.PerformClick()
        ' Both "0.00" and "0" compare as the value 0, so rows 1 and 2 match and row 3, at 5.00,
        ' does not.
        Assert.Equal(2, CInt(find.lblCount.Text))
        find.btnMarkFilter.PerformClick()
        Assert.Equal({1, 2}, g_clstxtboxes.LinesDataSortKey.Skip(1))
        find.Close()
    End Sub

    <Fact>
    Public Sub LargestValueReadsTheWholeArray()
        ' The largest value, 9, is the last argument, so the last element must be read too.
        Assert.Equal(9, g_clstxtboxes.Array_Largest_Value(1, 5, 9))
    End Sub

    <Fact>
    Public Sub ClearCommandsKeepWhatTheySay()
        g_clstxtboxes.Pos_X = 5
        g_clstxtboxes.Pos_Y = 3
        m_Main.mnuManualAdd.PerformClick()
        m_Main.mnuAutoRows.PerformClick()
        m_Main.mnuAutoColumns.PerformClick()

        m_Main.mnuClearMarks.PerformClick()
        ' Clearing the marks keeps the fields and the manual point, and brings back all 115 rows.
        Assert.Equal("1-11 13-19 34-38 43-50", Fields())
        Assert.DoesNotContain(CShort(1), g_clstxtboxes.Over_Lay_Row_Pos)
        AssertKeptRows(115)

        m_Main.mnuClearNotManual.PerformClick()
        ' This removes the fields but keeps the manual point.
        Assert.Equal("", Fields())
        Assert.Equal(1, g_clstxtboxes.ManuelIndexCount)

        m_Main.mnuClearAll.PerformClick()
        ' Clear All also removes the manual point, and the rows stay at 115.
        Assert.Equal(0, g_clstxtboxes.ManuelIndexCount)
        AssertKeptRows(115)
    End Sub

    <Fact>
    Public Sub ResultsSwitchWithTheGrid()
        m_Main.mnuResults.PerformClick()
        ' The flag and the results grid's visibility follow each press of the command.
        Assert.True(g_blnResultsDisplayed)
        Assert.True(m_Main.ResultsGrid.Visible)
        m_Main.mnuResults.PerformClick()
        Assert.False(m_Main.ResultsGrid.Visible)
    End Sub
End Class
