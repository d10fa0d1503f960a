''' <summary>
''' The main window's File > Open: a report in the character grid.
''' </summary>
Public Class MainWindowTests
    Private ReadOnly s_Main As Form1 = MainWindow()

    Private Const Report As String =
        "QUARTERLY SALES REPORT                         PAGE 1" & vbLf & vbLf &
        "REGION     ITEM          QTY      AMOUNT" & vbLf &
        "North      Widgets        12      144.00" & vbLf &
        "South      Gadgets         5       62.50" & vbLf &
        "TOTAL                     17      206.50" & vbLf

    <Fact>
    Public Sub OpenedReportFillsTheGrid()
        ' The report has 6 lines, the title line being the widest at 54 characters. Row 4 is
        ' North, with the 2 of 12 at column 28, and row 6 is the TOTAL line.
        s_Main.LoadFile(TestFile("report.txt", Report))
        Assert.Equal(6, g_clstxtboxes.LongestRow)
        Assert.Equal(54, g_clstxtboxes.LongestColumn)
        Assert.False(g_clstxtboxes.CSV_Flag)
        Assert.Equal("N", g_clstxtboxes.Char_TextBox(4, 1).Text)
        Assert.Equal("2", g_clstxtboxes.Char_TextBox(4, 28).Text)
        Assert.True(g_clstxtboxes.Char_TextBox(6, 1).Visible)
        Assert.Equal("T", g_clstxtboxes.Char_TextBox(6, 1).Text)
        Assert.False(g_clstxtboxes.FrameHideDisplay.Visible)

        ' The last line without a line feed.
        s_Main.LoadFile(TestFile("report.txt", Report.TrimEnd(ChrW(10))))
        Assert.Equal(6, g_clstxtboxes.LongestRow)
        Assert.Equal("T", g_clstxtboxes.Char_TextBox(6, 1).Text)
    End Sub

    ''' <summary>
    ''' The document summary pages a report by its page lines, on the first load too, and a
    ''' report without them by 66 lines a page.
    ''' </summary>
    <Fact>
    Public Sub ReportIsPagedByItsPageLines()
        ' Lines is cleared so the load behaves as the first one, which must page the same way.
        g_clstxtboxes.Lines = Nothing
        s_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        Assert.Equal(5, g_clstxtboxes.Document.TotalPages)
        Assert.Equal(23, g_clstxtboxes.Document.LinesPerPage)
        ' With 100 lines and no page lines, the file is paged at 66 lines: 2 pages, the second
        ' starting at 67, one past the 66 lines of the first.
        s_Main.LoadFile(TestFile("plain.txt", String.Concat(Enumerable.Range(1, 100).Select(Function(line) "line " & line & vbLf))))
        Assert.Equal(2, g_clstxtboxes.Document.TotalPages)
        Assert.Equal(67, g_clstxtboxes.Document.PageStartIndexPos(2))
    End Sub

    <Fact>
    Public Sub DelimitedFileIsDetected()
        ' Comma-separated content sets CSV_Flag and renames the loaded path to .csv, giving 3
        ' rows.
        s_Main.LoadFile(TestFile("sales.txt", "Region,Item,Qty" & vbLf & "North,Widgets,12" & vbLf & "South,Gadgets,5" & vbLf))
        Assert.True(g_clstxtboxes.CSV_Flag)
        Assert.EndsWith("sales.csv", g_clstxtboxes.LoadPathandFilename)
        Assert.Equal(3, g_clstxtboxes.LongestRow)
    End Sub

    <Fact>
    Public Sub LargerFileAfterASmallerOneGetsAllItsHeaders()
        ' A smaller file is loaded first so the test shows the later, larger file still gets row
        ' header 33 and column header 45.
        s_Main.LoadFile(TestFile("tiny.txt", "ab" & vbLf & "cd" & vbLf))
        s_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        Assert.Equal("33", g_clstxtboxes.Over_Lay_Row(33).Text)
        Assert.Equal("45", g_clstxtboxes.Over_Lay_Columns(45).Text)

        ' A wider file of fewer rows than the grid, in the rows the narrow file filled.
        s_Main.LoadFile(TestFile("tiny.txt", "ab" & vbLf & "cd" & vbLf))
        s_Main.LoadFile(TestFile("report.txt", Report))
        Assert.True(g_clstxtboxes.Char_TextBox(1, 4).Visible)
        Assert.Equal("R", g_clstxtboxes.Char_TextBox(1, 4).Text)
    End Sub

    <Fact>
    Public Sub FileOverTwoThousandColumnsKeepsThePreviousOne()
        s_Main.LoadFile(TestFile("report.txt", Report))
        ' OK answers the error for a 2100-column line; the earlier report stays in the grid and in
        ' Lines.
        AnswerNextDialog(DialogResult.OK)
        s_Main.LoadFile(TestFile("wide.txt", New String("x"c, 2100) & vbLf))
        Assert.True(g_clstxtboxes.ThrowOpenFileError)
        Assert.Equal("N", g_clstxtboxes.Char_TextBox(4, 1).Text)
        Assert.StartsWith("TOTAL", g_clstxtboxes.Lines(6))
    End Sub
End Class
