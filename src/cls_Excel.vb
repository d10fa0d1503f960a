''' <summary>
''' Drives a Microsoft Excel instance through COM interop: it opens or creates a workbook, keeps its
''' first three worksheets in a 1-based array, and writes a DataTable or a two-dimensional object
''' array onto one of them starting at A1. Widths, fonts and number formats come from the public
''' style arrays (index 1 main heading, 2 second heading, 3 column headings, 4 body) and from the
''' per-column heading, type and decimals arrays sized through the default property. OpenWorkbook or
''' NewWorkbook must run first, and MaximumRow and MaximumColumn must be set before the array export
''' and the formatting and heading methods. Each heading insertion pushes existing rows down, so
''' whatever is inserted last sits at the top. SaveSpreasheetandClose saves, quits Excel and drops
''' every reference, so a new workbook must be opened afterwards.
''' </summary>
Public Class cls_Excel
    'Excel Variables
    Private oExcel As Excel.Application
    Private oBook As Excel.Workbook
    ''' <summary>
    ''' Sized with upper bound 3, so indexes 1 to 3 hold the first three worksheets and index 0
    ''' stays Nothing; every sheet position passed in is 1-based.
    ''' </summary>
    Private osheet(3) As Excel.Worksheet
    ''' <summary>
    ''' Sheet used by ExpotDataGridintoSpreadsheet; OpenWorkbook sets it to 1 and each NameSheet
    ''' call sets it to the renamed sheet.
    ''' </summary>
    Private current_sheet_pos As Integer
    Private blnColumnHeadingsCreated As Boolean
    Private blnMajorHeadingsStylesCreated As Boolean
    ''' <summary>
    ''' Row and column counts of the block written by ExpotArrayofObjectsintoSpreadsheet, also used
    ''' as the extent of the width, font and number-format loops.
    ''' </summary>
    Private intMaximumRow As Integer
    Private intMaximumColumn As Integer
    ''' <summary>
    ''' When True, the first output column is a row-number column headed "Row" and formatted as
    ''' text, and the heading and type arrays are read from index 0 instead of 1.
    ''' </summary>
    Private blnrownumbers As Boolean
    ''' <summary>
    ''' These three arrays run in parallel and are sized by the default property; without row
    ''' numbers indexes 1 to MaximumColumn are read, with row numbers 0 to MaximumColumn - 1.
    ''' </summary>
    Public ExcelColumnHeadings() As String
    Public ExcelColumnDataTypes() As String
    Public ExcelColumnDecimalPlacesTypes() As Integer
    ''' <summary>
    ''' Set True by NoDetails, the two-argument NameSheet and DeleteSheet when Excel has no active
    ''' workbook, and reset to False by OpenWorkbook and NewWorkbook.
    ''' </summary>
    Public WorkBookCloseError As Boolean
    'Style And Formatting Variables
    Public FontNames(4) As String
    Public FontSizes(4) As Integer
    Public FontBold(4) As Boolean
    Public FontItalics(4) As Boolean
    Public FontUnderline(4) As Boolean
    Public FontAlingment(4) As Integer
    Public strMainTextHeading As String
    Public strSecondTextHeading As String

    ''' <summary>
    ''' Reading this default property, for example obj(5), resizes the three column arrays to upper
    ''' bound 5 (six elements) and clears their contents because no Preserve is used; it always
    ''' returns False.
    ''' </summary>
    Default Public ReadOnly Property RedimDataTypes(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim Me.ExcelColumnHeadings(dimlenght)
            ReDim Me.ExcelColumnDataTypes(dimlenght)
            ReDim Me.ExcelColumnDecimalPlacesTypes(dimlenght)
            Return False
        End Get
    End Property
    Public Property SheetPos() As Integer
        Get
            Return Me.current_sheet_pos
        End Get
        Set(ByVal Value As Integer)
            Me.current_sheet_pos = Value
        End Set
    End Property
    Public Property RowNumbers() As Boolean
        Get
            Return Me.blnrownumbers
        End Get
        Set(ByVal Value As Boolean)
            Me.blnrownumbers = Value
        End Set
    End Property
    Public Property SecondTextHeading() As String
        Get
            Return Me.strSecondTextHeading
        End Get
        Set(ByVal Value As String)
            Me.strSecondTextHeading = Value
        End Set
    End Property
    Public Property MainTextHeading() As String
        Get
            Return Me.strMainTextHeading
        End Get
        Set(ByVal Value As String)
            Me.strMainTextHeading = Value
        End Set
    End Property

    Public Property MajorHeadingsStyleCreated() As Boolean
        Get
            Return Me.blnMajorHeadingsStylesCreated
        End Get
        Set(ByVal Value As Boolean)
            Me.blnMajorHeadingsStylesCreated = Value
        End Set
    End Property

    Public Property ColumnHeadingsCreated() As Boolean
        Get
            Return Me.blnColumnHeadingsCreated
        End Get
        Set(ByVal Value As Boolean)
            Me.blnColumnHeadingsCreated = Value
        End Set
    End Property
    Public Property MaximumRow() As Integer
        Get
            Return Me.intMaximumRow
        End Get
        Set(ByVal Value As Integer)
            Me.intMaximumRow = Value
        End Set
    End Property

    Public Property MaximumColumn() As Integer
        Get
            Return Me.intMaximumColumn
        End Get
        Set(ByVal Value As Integer)
            Me.intMaximumColumn = Value
        End Set
    End Property
    Public Sub Minimize()
        oExcel.WindowState = Excel.XlWindowState.xlMinimized
    End Sub
    Public Sub MakeVisible(ByVal value As Boolean)
        oExcel.Visible = value
    End Sub
    ''' <summary>
    ''' Starts a new Excel instance on each call; the opened workbook needs at least three
    ''' worksheets or the lookup of sheet 3 fails.
    ''' </summary>
    Public Sub OpenWorkbook(ByVal Filename As String)
        Me.WorkBookCloseError = False
        oExcel = New Excel.ApplicationClass
        'Opens Workbook and sets variables
        oBook = oExcel.Workbooks.Open(Filename)
        Me.current_sheet_pos = 1
        Me.osheet(1) = oBook.Worksheets(1)
        Me.osheet(2) = oBook.Worksheets(2)
        Me.osheet(3) = oBook.Worksheets(3)
    End Sub
    Public Sub NewWorkbook()
        Me.WorkBookCloseError = False
        oExcel = New Excel.ApplicationClass
        ' The three sheets looked up below are asked for whatever Excel's own setting is.
        oExcel.SheetsInNewWorkbook = 3
        'Creates Workbook and sets variables
        oBook = oExcel.Workbooks.Add()
        Me.osheet(1) = oBook.Worksheets(1)
        Me.osheet(2) = oBook.Worksheets(2)
        Me.osheet(3) = oBook.Worksheets(3)
    End Sub
    ''' <summary>
    ''' Writes the table to the current sheet from A1 without a heading row; column letters come
    ''' from Chr(65 + index), so indexes 0 to 25 give A to Z.
    ''' </summary>
    Public Sub ExpotDataGridintoSpreadsheet(ByVal Grid As DataTable, ByVal ColStyles As System.Windows.Forms.GridColumnStylesCollection)
        Dim intColumn As Integer
        'Make Excel Spreadsheet visible
        oExcel.Visible = True
        'Insert Datagrid into that Spreadsheet
        'First Set Columnwidth

        For intColumn = 0 To ColStyles.Count - 1
            ' Grid column width divided by 8 gives the Excel width, for example 80 becomes 10.
            osheet(Me.current_sheet_pos).Range(Chr(65 + intColumn) & "1").ColumnWidth = ColStyles.Item(intColumn).Width / 8
            If Me.FontSizes(4) <> 0 Then
                ' Str puts a leading space before positive numbers, which Trim removes; column 2
                ' of a 50-row table gives the range "C1:C50".
                osheet(Me.current_sheet_pos).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Grid.Rows.Count))).Font.Size = Me.FontSizes(4)
                osheet(Me.current_sheet_pos).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Grid.Rows.Count))).Font.Name = Me.FontNames(4)
            End If

        Next
        'Now Copy From Datagrid into Spreadsheet
        Dim Rowtraverse, ColTraverse As Long
        For Rowtraverse = 1 To Grid.Rows.Count
            For ColTraverse = 1 To Grid.Columns.Count
                ' Excel rows and columns start at 1 while DataRow items start at 0, hence the
                ' minus one; the leading apostrophe makes Excel keep each value as text.
                osheet(Me.current_sheet_pos).Cells(Rowtraverse, ColTraverse) = "'" & Grid.Rows(Rowtraverse - 1).ItemArray(ColTraverse - 1)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Same export to a chosen sheet; when Row_Numbers is False the DataTable's first column and
    ''' first column style are skipped, and any error ends in a message box instead of an exception.
    ''' </summary>
    Public Sub ExpotDataGridintoSpreadsheetNoCRS(ByVal Grid As DataTable, ByVal ColStyles As System.Windows.Forms.GridColumnStylesCollection, ByVal Sheet_Pos As Integer, ByVal Row_Numbers As Boolean)
        Dim intColumn As Integer
        Dim Rowtraverse, ColTraverse As Integer

        Try
            'Make Excel Spreadsheet visible
            oExcel.Visible = True
            'first get columnwidth font sizes name etc
            If Row_Numbers = True Then
                For intColumn = 0 To ColStyles.Count - 1
                    osheet(Sheet_Pos).Range(Chr(65 + intColumn) & "1").ColumnWidth = ColStyles.Item(intColumn).Width / 8
                    If Me.FontSizes(4) <> 0 Then
                        osheet(Sheet_Pos).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Grid.Rows.Count))).Font.Size = Me.FontSizes(4)
                        osheet(Sheet_Pos).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Grid.Rows.Count))).Font.Name = Me.FontNames(4)
                    End If

                Next
            Else
                ' Style 0 is skipped and style n sizes letter n - 1, so style 1 sizes column A.
                For intColumn = 1 To ColStyles.Count - 1
                    osheet(Sheet_Pos).Range(Chr(65 + intColumn - 1) & "1").ColumnWidth = ColStyles.Item(intColumn).Width / 8
                    If Me.FontSizes(4) <> 0 Then
                        osheet(Sheet_Pos).Range(Chr(65 + intColumn - 1) & "1" & ":" & Chr(65 + intColumn - 1) & Trim(Str(Grid.Rows.Count))).Font.Size = Me.FontSizes(4)
                        osheet(Sheet_Pos).Range(Chr(65 + intColumn - 1) & "1" & ":" & Chr(65 + intColumn - 1) & Trim(Str(Grid.Rows.Count))).Font.Name = Me.FontNames(4)
                    End If
                Next
            End If
            'Insert Datagrid into that Spreadsheet
            'Now Copy From Datagrid into Spreadsheet
            If Row_Numbers = True Then
                For Rowtraverse = 1 To Grid.Rows.Count
                    For ColTraverse = 1 To Grid.Columns.Count
                        ' Concatenating with an empty string turns the item into a String before
                        ' control characters and equals signs are blanked.
                        osheet(Sheet_Pos).Cells(Rowtraverse, ColTraverse) = RemoveSpecialCharaters(Grid.Rows(Rowtraverse - 1).ItemArray(ColTraverse - 1) & "")
                    Next
                    ' Progress shows in Excel's own status bar, for example "Exporting Row 3 of
                    ' 40".
                    oExcel.StatusBar = "Exporting Row " & Trim(Str(Rowtraverse)) & " of " & Trim(Str(Grid.Rows.Count))
                Next
                oExcel.StatusBar = "Export Complete "
            Else
                For Rowtraverse = 1 To Grid.Rows.Count
                    For ColTraverse = 2 To Grid.Columns.Count
                        ' Starting at 2 and writing to ColTraverse - 1 puts DataTable column 1
                        ' into Excel column 1, so column 0 is never written.
                        osheet(Sheet_Pos).Cells(Rowtraverse, ColTraverse - 1) = RemoveSpecialCharaters(Grid.Rows(Rowtraverse - 1).ItemArray(ColTraverse - 1) & "")
                    Next
                    oExcel.StatusBar = "Exporting Row " & Trim(Str(Rowtraverse)) & " of " & Trim(Str(Grid.Rows.Count))
                Next
                oExcel.StatusBar = "Export Complete "
            End If
        Catch
            ' The error is not rethrown; cells already written before the failure stay on the
            ' sheet.
            MsgBox("An error occured export opition did not complete, Please try again.", MsgBoxStyle.Information, "Error Exporting")
        End Try
    End Sub
    ''' <summary>
    ''' Writes a single message into A1 of the given sheet; width scales with its length, so 20
    ''' characters give a width of 42.
    ''' </summary>
    Public Sub NoDetails(ByVal sheet_pos As Integer, ByVal line_to_display As String)
        'Fonts and coloumn width
        If Not IsNothing(Me.oExcel.ActiveWorkbook) Then
            osheet(sheet_pos).Range("A1").ColumnWidth = Len(line_to_display) * 2.1
            osheet(sheet_pos).Range("A1").Font.Size = Me.FontSizes(4)
            osheet(sheet_pos).Range("A1").Font.Name = Me.FontNames(4)
            osheet(sheet_pos).Cells(1, 1) = line_to_display
        Else
            Me.WorkBookCloseError = True

        End If
    End Sub
    ''' <summary>
    ''' Unlike the two-argument overload, this one has no active-workbook check and reports any
    ''' failure in a message box.
    ''' </summary>
    Public Sub NameSheet(ByVal sheet_pos As Integer, ByVal sheet_name As String, ByVal AddLetter As Boolean)
        On Error GoTo err_

        ' The current position changes before the rename, so it stays changed even when the rename
        ' fails.
        Me.SheetPos = sheet_pos
        ' With AddLetter, a letter from the position is added to the name. For example, "Sales"
        ' on sheet 2 becomes "SalesB".
        osheet(sheet_pos).Name = sheet_name & If(AddLetter, Chr(64 + sheet_pos), "")

        Exit Sub
err_:
        ' Execution ends here after the message; the error is not passed to the caller.
        MsgBox("An error occured could not rename the sheet, Please try again.", MsgBoxStyle.Information, "Error Exporting")
    End Sub
    ''' <summary>
    ''' Guarded by the active-workbook check; errors from the rename itself reach the caller.
    ''' </summary>
    Public Sub NameSheet(ByVal sheet_pos As Integer, ByVal sheet_name As String)
        Me.SheetPos = sheet_pos
        If Not IsNothing(Me.oExcel.ActiveWorkbook) Then
            osheet(sheet_pos).Name = sheet_name
        Else
            Me.WorkBookCloseError = True
        End If
    End Sub
    Public Sub DeleteSheet(ByVal sheet_pos As Integer)
        If Not IsNothing(Me.oExcel.ActiveWorkbook) Then
            ' Turning alerts off stops Excel's delete confirmation from waiting for the user; they
            ' are turned back on right after.
            oExcel.DisplayAlerts = False
            osheet(sheet_pos).Select()
            oExcel.ActiveWindow.SelectedSheets.Delete()
            oExcel.DisplayAlerts = True
        Else
            Me.WorkBookCloseError = True
        End If
    End Sub
    ''' <summary>
    ''' The whole array goes into A1 resized to MaximumRow by MaximumColumn in one assignment; both
    ''' counts must be set beforehand and match the array for every value to land.
    ''' </summary>
    Public Sub ExpotArrayofObjectsintoSpreadsheet(ByVal DataArray(,) As Object, ByVal sheet_pos As Integer)
        'Make Excel Spreadsheet visible
        oExcel.Visible = True
        'Insert Array of Objects into that Spreadsheet
        osheet(sheet_pos).Select()
        osheet(sheet_pos).Range("A1").Resize(Me.intMaximumRow, Me.intMaximumColumn).Value = DataArray

    End Sub
    ''' <summary>
    ''' ColumnLength is read at indexes 0 to MaximumColumn - 1, one width per column from A.
    ''' </summary>
    Public Sub SetColumnWidthandFont(ByVal ColumnLength() As Integer, ByVal sheet_count As Integer)
        Dim intColumn As Integer
        osheet(sheet_count).Select()
        'First Set Columnwidth and Font Sizes and Names
        For intColumn = 0 To Me.intMaximumColumn - 1
            osheet(sheet_count).Range(Chr(65 + intColumn) & "1").ColumnWidth = ColumnLength(intColumn)
            ' Body font settings cover rows 1 to MaximumRow of each column, so they apply to the
            ' data before any heading rows are inserted above it.
            If Me.FontSizes(4) <> 0 Then 'only advanced formating if a font size is in the database from font styles
                osheet(sheet_count).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Me.intMaximumRow))).Font.Size = Me.FontSizes(4)
                osheet(sheet_count).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Me.intMaximumRow))).Font.Name = Me.FontNames(4)
                osheet(sheet_count).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Me.intMaximumRow))).Font.Bold = Me.FontBold(4)
                osheet(sheet_count).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Me.intMaximumRow))).Font.Italic = Me.FontItalics(4)
                osheet(sheet_count).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Me.intMaximumRow))).Font.Underline = Me.FontUnderline(4)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inserts two rows at the active cell's row, then writes both headings to A1 and A2 regardless
    ''' of that row, so the active cell is expected to be in row 1.
    ''' </summary>
    Public Sub InsertMajorHeadings(ByVal sheet_pos As Integer)
        osheet(sheet_pos).Select()
        oExcel.ActiveCell.EntireRow.Insert()
        oExcel.ActiveCell.EntireRow.Insert()
        'First Main Heading
        osheet(sheet_pos).Range("A1").Cells.Value = Me.strMainTextHeading
        osheet(sheet_pos).Range("A1").Font.Size = Me.FontSizes(1)
        osheet(sheet_pos).Range("A1").Font.Name = Me.FontNames(1)
        osheet(sheet_pos).Range("A1").Font.Bold = Me.FontBold(1)
        osheet(sheet_pos).Range("A1").Font.Italic = Me.FontItalics(1)
        osheet(sheet_pos).Range("A1").Font.Underline = Me.FontUnderline(1)
        'Second Main Heading
        osheet(sheet_pos).Range("A2").Cells.Value = Me.strSecondTextHeading
        osheet(sheet_pos).Range("A2").Font.Size = Me.FontSizes(2)
        osheet(sheet_pos).Range("A2").Font.Name = Me.FontNames(2)
        osheet(sheet_pos).Range("A2").Font.Bold = Me.FontBold(2)
        osheet(sheet_pos).Range("A2").Font.Italic = Me.FontItalics(2)
        osheet(sheet_pos).Range("A2").Font.Underline = Me.FontUnderline(2)
    End Sub
    ''' <summary>
    ''' Number formats are set on the data rows before the heading row is inserted, so the formats
    ''' move down with the data and the heading row stays unformatted.
    ''' </summary>
    Public Sub InsertColumnHeadings(ByVal sheet_pos As Integer)
        Dim intColumn As Integer
        osheet(sheet_pos).Select()

        If Me.blnrownumbers = False Then
            For intColumn = 1 To Me.intMaximumColumn
                ' Above 65000 rows the formatted range is capped at row 65000.
                If Me.intMaximumRow > 65000 Then
                    ' Without row numbers, type index 1 maps to letter Chr(65), so index 1 formats
                    ' column A.
                    osheet(sheet_pos).Range(Chr(64 + intColumn) & "1:" & Chr(64 + intColumn) & "65000").NumberFormat = GetFormatString(Me.ExcelColumnDataTypes(intColumn), Me.ExcelColumnDecimalPlacesTypes(intColumn))
                Else
                    osheet(sheet_pos).Range(Chr(64 + intColumn) & "1" & ":" & Chr(64 + intColumn) & Trim(Str(Me.intMaximumRow))).NumberFormat = GetFormatString(Me.ExcelColumnDataTypes(intColumn), Me.ExcelColumnDecimalPlacesTypes(intColumn))
                End If
            Next
        Else
            ' The row-number column is forced to text, overwriting whatever type index 0 held.
            Me.ExcelColumnDataTypes(0) = "Text"
            For intColumn = 0 To Me.intMaximumColumn - 1
                If Me.intMaximumRow > 65000 Then
                    osheet(sheet_pos).Range(Chr(65 + intColumn) & "1:" & Chr(65 + intColumn) & "65000").NumberFormat = GetFormatString(Me.ExcelColumnDataTypes(intColumn), Me.ExcelColumnDecimalPlacesTypes(intColumn))
                Else
                    osheet(sheet_pos).Range(Chr(65 + intColumn) & "1" & ":" & Chr(65 + intColumn) & Trim(Str(Me.intMaximumRow))).NumberFormat = GetFormatString(Me.ExcelColumnDataTypes(intColumn), Me.ExcelColumnDecimalPlacesTypes(intColumn))
                End If
            Next
        End If

        ' The header row is inserted at the active cell's row; the loop below writes the headings
        ' to row 1.
        oExcel.ActiveCell.EntireRow.Insert()
        For intColumn = 0 To Me.intMaximumColumn - 1
            ' With row numbers, A1 gets "Row" and heading n goes to column n (heading 1 to B);
            ' without them heading n + 1 goes to column n (heading 1 to A).
            If Me.blnrownumbers = True And intColumn = 0 Then
                osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Value = "Row"
            ElseIf Me.blnrownumbers = True Then
                osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Value = Me.ExcelColumnHeadings(intColumn)
            Else
                osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Value = Me.ExcelColumnHeadings(intColumn + 1)
            End If
            osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").WrapText = True
            osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Font.Name = Me.FontNames(3)
            osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Font.Size = Me.FontSizes(3)
            osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Font.Bold = Me.FontBold(3)
            osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Font.Italic = Me.FontItalics(3)
            osheet(sheet_pos).Range(Chr(65 + intColumn) & "1").Font.Underline = Me.FontUnderline(3)
        Next
    End Sub
    ''' <summary>
    ''' Matches the type name case-insensitively; for Accounting, Currency, Number and Percentage
    ''' only 0, 1 or 2 decimals match, and any other count or an unknown type leaves the fallback
    ''' message as the result.
    ''' </summary>
    Public Function GetFormatString(ByVal DataTypeString As String, ByVal Decimals As Integer) As String
        GetFormatString = "No Data Type Found Could Not Find This Type"
        If StrComp(DataTypeString, "General", CompareMethod.Text) = 0 Then
            GetFormatString = "General"
        ElseIf StrComp(DataTypeString, "Date", CompareMethod.Text) = 0 Then
            GetFormatString = "mm/dd/yy"
        ElseIf StrComp(DataTypeString, "Accounting", CompareMethod.Text) = 0 Then
            If Decimals = 2 Then
                ' Excel's four-section accounting format: positive, negative in brackets, zero
                ' shown as a dash, then text.
                GetFormatString = "_($* #,##0.00_);_($* (#,##0.00);_($* ""-""??_);_(@_)"
                Exit Function
            ElseIf Decimals = 1 Then
                GetFormatString = "_($* #,##0.0_);_($* (#,##0.0);_($* ""-""??_);_(@_)"
                Exit Function
            ElseIf Decimals = 0 Then
                GetFormatString = "_($* #,##0_);_($* (#,##0);_($* ""-""??_);_(@_)"
                Exit Function
            End If
        ElseIf StrComp(DataTypeString, "Text", CompareMethod.Text) = 0 Then
            GetFormatString = "@"
        ElseIf StrComp(DataTypeString, "Currency", CompareMethod.Text) = 0 Then
            If Decimals = 2 Then
                GetFormatString = "$#,##0.00"
                Exit Function
            ElseIf Decimals = 1 Then
                GetFormatString = "$#,##0.0"
                Exit Function
            ElseIf Decimals = 0 Then
                GetFormatString = "$#,##0"
                Exit Function
            End If
        ElseIf StrComp(DataTypeString, "Number", CompareMethod.Text) = 0 Then
            If Decimals = 2 Then
                GetFormatString = "0.00"
                Exit Function
            ElseIf Decimals = 1 Then
                GetFormatString = "0.0"
                Exit Function
            ElseIf Decimals = 0 Then
                GetFormatString = "0"
                Exit Function
            End If
        ElseIf StrComp(DataTypeString, "Time", CompareMethod.Text) = 0 Then
            GetFormatString = "h:mm AM/PM"
        ElseIf StrComp(DataTypeString, "Percentage", CompareMethod.Text) = 0 Then
            If Decimals = 2 Then
                GetFormatString = "0.00%"
            ElseIf Decimals = 1 Then
                GetFormatString = "0.0%"
            ElseIf Decimals = 0 Then
                GetFormatString = "0%"
            Else 'Do Nothing
            End If
        Else 'Do Nothing
        End If
        Exit Function
    End Function
    ''' <summary>
    ''' Replaces each character with code below 31 and each "=" (code 61) with a space, keeping the
    ''' length; "=A1" becomes " A1", so the value no longer starts with the equals sign Excel reads
    ''' as a formula. An empty string returns unchanged.
    ''' </summary>
    Public Function RemoveSpecialCharaters(ByVal StringIn As String) As String
        Dim intPos As Integer
        For intPos = 1 To Len(StringIn)
            If Asc(Mid(StringIn, intPos, 1)) < 31 Or Asc(Mid(StringIn, intPos, 1)) = 61 Then  'replace with Space characters
                Mid(StringIn, intPos, 1) = " " 'Replace with blanks
            End If
        Next
        RemoveSpecialCharaters = StringIn
    End Function
    Public Sub SaveSpreasheetandClose(ByVal filename As String)
        ' Hiding Excel and turning off alerts keeps an overwrite prompt from blocking SaveAs.
        oExcel.Visible = False
        oExcel.DisplayAlerts = False
        Try
            oBook.SaveAs(filename)
        Finally
            oExcel.DisplayAlerts = True
            oExcel.Quit()
            ' The references are dropped and a collection forced so the COM objects can be
            ' released and the Excel process can end, even when SaveAs fails.
            Array.Clear(osheet, 0, osheet.Length)
            oBook = Nothing
            oExcel = Nothing
            GC.Collect()
        End Try
        Exit Sub

    End Sub
    ''' <summary>
    ''' Turns a 0-based column index into letters: 0 gives "A", 25 "Z", 26 "AA", 27 "AB" (27 \ 26 -
    ''' 1 = 0 gives "A", then 27 Mod 26 = 1 gives "B"), and 701 "ZZ"; anything above 701 returns an
    ''' empty string.
    ''' </summary>
    Public Function GetXlsColumnLetter(ByVal col As Integer) As String
        Dim TWO_DIGIT As Integer
        If col > 701 Then
            GetXlsColumnLetter = ""
            Return GetXlsColumnLetter
        End If
        ' Find the first character of the column name by dividing by 26.
        If col < 26 Then
            Return Chr(65 + col)
        Else
            TWO_DIGIT = col \ 26 - 1
            Return Chr(65 + TWO_DIGIT) & GetXlsColumnLetter(col Mod 26)
        End If
    End Function
End Class
