Imports ClosedXML.Excel

''' <summary>
''' The export to a spreadsheet through cls_Excel, with the settings of frm_DataSettings and
''' frm_Headings.
''' </summary>
Public Class SpreadsheetTests
    Private ReadOnly m_Main As Form1 = MainWindow()

    ''' <summary>
    ''' Runs before each test: reloads the register with auto rows and columns and clears both style
    ''' flags on the shared g_clsExcel, so each export builds its heading styles again.
    ''' </summary>
    Public Sub New()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        m_Main.mnuAutoRowsColumns.PerformClick()
        g_clsExcel.ColumnHeadingsCreated = False
        g_clsExcel.MajorHeadingsStyleCreated = False
    End Sub

    Private Function ExportFile(ByVal Name As String) As String
        ' Any workbook left by an earlier run is deleted so the assertions read only this export;
        ' File.Delete is quiet when the file is absent.
        Dim workbook As String = Path.Combine(Path.GetTempPath(), Name)
        File.Delete(workbook)
        Return workbook
    End Function

    <Fact>
    Public Sub ExportWritesTheKeptRowsUnderTheirHeadingsWithTheirFormats()
        WhenDialogOpens(Sub(dialog)
                            Dim settings As frm_DataSettings = CType(dialog, frm_DataSettings)
                            ' Three Next clicks step from the first field to the fourth, the
                            ' amount column.
                            settings.btnNext.PerformClick()
                            settings.btnNext.PerformClick()
                            settings.btnNext.PerformClick()
                            settings.cboDataType.Text = "Currency"
                            settings.txtFieldName.Text = "Amount"
                        End Sub)
        m_Main.mnuDataSettings.PerformClick()
        WhenDialogOpens(Sub(dialog)
                            Dim headings As frm_Headings = CType(dialog, frm_Headings)
                            headings.txtMainHeading.Text = "Daily Sales"
                            headings.txtSecondHeading.Text = "All pages"
                            headings.btnAccept.PerformClick()
                        End Sub)
        m_Main.mnuHeadings.PerformClick()

        Dim workbook As String = ExportFile("sales.xlsx")
        m_Main.ExportToSpreadsheet(workbook)
        Using book As New XLWorkbook(workbook)
            Dim sheet As IXLWorksheet = book.Worksheet(1)
            ' The sheet is named after the file with A for the first sheet; a second sheet gets B,
            ' as in the 65001-row test.
            Assert.Equal("salesA", sheet.Name)
            Assert.Equal("Daily Sales", sheet.Cell("A1").GetString)
            Assert.Equal("All pages", sheet.Cell("A2").GetString)
            ' Row 3 holds the field names: the three unnamed fields get XXX1 to XXX3 and the
            ' fourth the name typed above.
            Assert.Equal({"XXX1", "XXX2", "XXX3", "Amount"}, Enumerable.Range(1, 4).Select(Function(column) sheet.Cell(3, column).GetString))
            Assert.Equal("Baker", sheet.Cell("B4").GetString)
            ' Data starts on row 4; the first sale is 1, so its customer is names(1) = Baker and
            ' its amount 1 × 37.25 Mod 5000 = 37.25, formatted as currency.
            Assert.Equal(37.25, sheet.Cell("D4").GetDouble)
            Assert.Equal("$#,##0.00", sheet.Cell("D4").Style.NumberFormat.Format)
            ' 93 rows: two headings, one row of field names and the 90 data lines.
            Assert.Equal(93, sheet.LastRowUsed.RowNumber)
            Assert.Equal(3, book.Worksheets.Count)
        End Using

        Dim reloaded As New cls_Excel
        ' A fresh cls_Excel loaded from the stored settings must show the headings and font sizes,
        ' and reopening the data settings must show the field name kept.
        g_clsAppInfo.LoadHeading(m_Main, reloaded)
        Assert.Equal("Daily Sales", reloaded.MainTextHeading)
        Assert.Equal("All pages", reloaded.SecondTextHeading)
        Assert.Equal(g_clsExcel.FontSizes(3), reloaded.FontSizes(3))
        WhenDialogOpens(Sub(dialog)
                            Dim settings As frm_DataSettings = CType(dialog, frm_DataSettings)
                            settings.btnNext.PerformClick()
                            settings.btnNext.PerformClick()
                            settings.btnNext.PerformClick()
                            Assert.Equal("Amount", settings.txtFieldName.Text)
                        End Sub)
        m_Main.mnuDataSettings.PerformClick()
    End Sub

    ''' <summary>
    ''' A one-page file keeps 18 rows, fewer than the grid's 33: the window shows those.
    ''' </summary>
    <Fact>
    Public Sub DataSettingsShowTheKeptRowsOfAShortFile()
        ' The first 23 lines are page one: title, blank, headings and rule, 18 data lines and a
        ' blank.
        m_Main.LoadFile(TestFile("page.txt", String.Join(vbLf, SalesRegister.Split(vbLf).Take(23))))
        m_Main.mnuAutoRowsColumns.PerformClick()
        Dim shown As String = ""
        ' Slots of CharDataSettingsTextBox that hold no box are skipped; the texts of the rest are
        ' joined.
        WhenDialogOpens(Sub(dialog) shown = String.Concat(g_clstxtboxes.CharDataSettingsTextBox.Cast(Of TextBox).Where(Function(box) box IsNot Nothing).Select(Function(box) box.Text)))
        m_Main.mnuDataSettings.PerformClick()
        ' Expected: the kept rows in line order, each cut to its first 10 characters, the date.
        Assert.Equal(String.Concat(g_clstxtboxes.LinesDataSortKey.Skip(1).OrderBy(Function(key) key).Select(Function(key) Left(g_clstxtboxes.Lines(key), 10))), shown)
    End Sub

    <Fact>
    Public Sub ChosenDecimalPlacesOutlastAMoveToAnotherColumn()
        WhenDialogOpens(Sub(dialog)
                            Dim settings As frm_DataSettings = CType(dialog, frm_DataSettings)
                            settings.btnNext.PerformClick()
                            settings.btnNext.PerformClick()
                            settings.btnNext.PerformClick()
                            settings.cboDataType.Text = "Number"
                            ' Decimal places are set on the fourth column, then Prev and Next
                            ' leave and come back; the value must still be 1 in slot 4.
                            settings.NumericUpDown1.Value = 1
                            settings.btnPrev.PerformClick()
                            settings.btnNext.PerformClick()
                        End Sub)
        m_Main.mnuDataSettings.PerformClick()
        Assert.Equal(1, g_clsExcel.ExcelColumnDecimalPlacesTypes(4))
    End Sub

    <Fact>
    Public Sub HeadingsWithASizeThatIsNoNumberAreRefused()
        Dim said As String = ""
        WhenDialogOpens(Sub(dialog)
                            Dim headings As frm_Headings = CType(dialog, frm_Headings)
                            headings.txtMainHeading.Text = "Daily Sales"
                            ' An empty size is no number, so Accept raises a message captioned
                            ' Font Size and the heading style flag, cleared by the constructor,
                            ' stays False.
                            headings.cboMainSize.Text = ""
                            WhenDialogOpens(Sub(message) said = message.Text)
                            headings.btnAccept.PerformClick()
                        End Sub)
        m_Main.mnuHeadings.PerformClick()
        Assert.Equal("Font Size", said)
        Assert.False(g_clsExcel.MajorHeadingsStyleCreated)
    End Sub

    <Fact>
    Public Sub RowsPastSixtyFiveThousandGoOnToTheNextSheet()
        Dim many As New DataTable("Results")
        many.Columns.Add("Row", GetType(Integer))
        many.Columns.Add("Item")
        ' 65001 rows go straight into the results grid; the export fills the first sheet to row
        ' 65000 and puts row 65001 in A1 of a second sheet, manyB.
        For row As Integer = 1 To 65001
            many.Rows.Add(row, "item " & row)
        Next
        m_Main.ResultsGrid.DataSource = many
        Dim workbook As String = ExportFile("many.xlsx")
        m_Main.ExportToSpreadsheet(workbook)
        Using book As New XLWorkbook(workbook)
            Assert.Equal(65000, book.Worksheet(1).LastRowUsed.RowNumber)
            Assert.Equal("item 65001", book.Worksheet(2).Cell("A1").GetString)
            Assert.Equal("manyB", book.Worksheet(2).Name)
        End Using
    End Sub

    <Fact>
    Public Sub FormatStringsAndColumnLettersFollowTheirRules()
        Dim excel As New cls_Excel
        ' Format codes by type and decimal places; Currency with 3 places and the unknown type
        ' Money both give the not-found text.
        Assert.Equal("mm/dd/yy", excel.GetFormatString("date", 0))
        Assert.Equal("0.0", excel.GetFormatString("Number", 1))
        Assert.Equal("0%", excel.GetFormatString("Percentage", 0))
        Assert.Equal("No Data Type Found Could Not Find This Type", excel.GetFormatString("Currency", 3))
        Assert.Equal("No Data Type Found Could Not Find This Type", excel.GetFormatString("Money", 2))
        ' Column letters count from 0: 27 is 26 + 1, giving A then B; 701 is the last two-letter
        ' name, since 26 + 26 × 26 = 702, so 702 gives an empty string.
        Assert.Equal("A", excel.GetXlsColumnLetter(0))
        Assert.Equal("Z", excel.GetXlsColumnLetter(25))
        Assert.Equal("AB", excel.GetXlsColumnLetter(27))
        Assert.Equal("ZZ", excel.GetXlsColumnLetter(701))
        Assert.Equal("", excel.GetXlsColumnLetter(702))
    End Sub
End Class
