' Stand-in for Excel's object model (Microsoft.Office.Interop.Excel), which needs Excel itself.
' Only the members cls_Excel calls. Sheets, cells, column widths, fonts, number formats and row
' inserts are kept in a ClosedXML workbook: Workbooks.Open reads and SaveAs writes an .xlsx file.
Imports ClosedXML.Excel

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlWindowState
        xlMaximized = -4137
        xlMinimized = -4140
        xlNormal = -4143
    End Enum

    Public Class Application
        ''' <summary>
        ''' These four fields only store what is set, and nothing reads them. In Excel, setting them
        ''' shows the window, sizes it, sets the status bar text and silences prompts.
        ''' </summary>
        Public Visible As Boolean
        Public WindowState As XlWindowState
        Public StatusBar As Object
        Public DisplayAlerts As Boolean = True
        Public SheetsInNewWorkbook As Integer = 3
        Public ReadOnly Workbooks As Workbooks
        Public ActiveWorkbook As Workbook

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>The active sheet's first cell, where Excel's cursor stands after Select.</summary>
        Public ReadOnly Property ActiveCell() As Range
            Get
                ' This always gives A1, whichever cell was selected, while Excel gives the cell
                ' the selection is on.
                Return ActiveWorkbook.ActiveSheet.Range("A1")
            End Get
        End Property

        Public ReadOnly Property ActiveWindow() As Window
            Get
                Return New Window(ActiveWorkbook)
            End Get
        End Property

        Public Sub Quit()
            ' This only drops the active workbook, while Excel's Quit ends the Excel application.
            ActiveWorkbook = Nothing
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Private m_App As Application

        Friend Sub New(ByVal App As Application)
            m_App = App
        End Sub

        ''' <summary>A new workbook has SheetsInNewWorkbook sheets, three unless set, as Excel's does.</summary>
        Public Function Add() As Workbook
            Dim book As New XLWorkbook
            For i As Integer = 1 To m_App.SheetsInNewWorkbook
                book.AddWorksheet("Sheet" & i)
            Next
            m_App.ActiveWorkbook = New Workbook(book)
            Return m_App.ActiveWorkbook
        End Function

        Public Function Open(ByVal Filename As String) As Workbook
            m_App.ActiveWorkbook = New Workbook(New XLWorkbook(Filename))
            Return m_App.ActiveWorkbook
        End Function
    End Class

    Public Class Workbook
        Friend Book As XLWorkbook
        Friend ActiveSheet As Worksheet
        Public ReadOnly Worksheets As Sheets

        Friend Sub New(ByVal NewBook As XLWorkbook)
            Book = NewBook
            Worksheets = New Sheets(Me)
            ActiveSheet = Worksheets(1)
        End Sub

        Public Sub SaveAs(ByVal Filename As Object)
            Book.SaveAs(CStr(Filename))
        End Sub
    End Class

    Public Class Sheets
        Private m_Book As Workbook

        Friend Sub New(ByVal Book As Workbook)
            m_Book = Book
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                ' Excel also takes a sheet name as the index, but here a name that is not numeric
                ' fails at CInt. Each call also wraps the sheet in a new Worksheet object.
                Return New Worksheet(m_Book, m_Book.Book.Worksheet(CInt(Index)))
            End Get
        End Property
    End Class

    Public Class Window
        Private m_Book As Workbook

        Friend Sub New(ByVal Book As Workbook)
            m_Book = Book
        End Sub

        ''' <summary>The selected sheet, which Delete removes from its workbook.</summary>
        Public ReadOnly Property SelectedSheets() As Worksheet
            Get
                ' This gives one Worksheet, while Excel gives a Sheets collection of every
                ' selected sheet.
                Return m_Book.ActiveSheet
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private m_Book As Workbook
        Friend Sheet As IXLWorksheet

        Friend Sub New(ByVal Book As Workbook, ByVal NewSheet As IXLWorksheet)
            m_Book = Book
            Sheet = NewSheet
        End Sub

        Public Property Name() As String
            Get
                Return Sheet.Name
            End Get
            Set(ByVal value As String)
                Sheet.Name = value
            End Set
        End Property

        Public Function Range(ByVal Address As Object) As Range
            Return New Range(Sheet.Range(CStr(Address)))
        End Function

        Public Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Object
            Get
                Return New Range(Sheet.Cell(Row, Column).AsRange)
            End Get
            Set(ByVal value As Object)
                Global.Microsoft.Office.Interop.Excel.Range.SetCell(Sheet.Cell(Row, Column), value)
            End Set
        End Property

        Public Sub [Select]()
            m_Book.ActiveSheet = Me
        End Sub

        Public Sub Delete()
            Sheet.Delete()
        End Sub
    End Class

    Public Class Range
        Private m_Range As IXLRange

        Friend Sub New(ByVal NewRange As IXLRange)
            m_Range = NewRange
        End Sub

        ''' <summary>A text that starts with an apostrophe is stored as text, without it.</summary>
        Friend Shared Sub SetCell(ByVal Cell As IXLCell, ByVal value As Object)
            If TypeOf value Is String AndAlso CStr(value).StartsWith("'") Then
                Cell.SetValue(CStr(value).Substring(1))
            Else
                Cell.Value = value
            End If
        End Sub

        Public ReadOnly Property Cells() As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>An array fills the range cell by cell; any other value goes into every cell.</summary>
        Public Property Value() As Object
            Get
                ' This gives the first cell's value only, while Excel gives a two-dimensional
                ' array for a range of several cells.
                Return m_Range.FirstCell.Value
            End Get
            Set(ByVal value As Object)
                For Each cell As IXLCell In m_Range.Cells
                    If TypeOf value Is Array Then
                        ' This reads a two-dimensional array offset by its lower bounds, so a
                        ' one-dimensional array fails at GetLowerBound(1). Excel lays a
                        ' one-dimensional array across a row.
                        SetCell(cell, CType(value, Array).GetValue(cell.Address.RowNumber - m_Range.FirstCell.Address.RowNumber + CType(value, Array).GetLowerBound(0), cell.Address.ColumnNumber - m_Range.FirstCell.Address.ColumnNumber + CType(value, Array).GetLowerBound(1)))
                    Else
                        SetCell(cell, value)
                    End If
                Next
            End Set
        End Property

        Public WriteOnly Property ColumnWidth() As Double
            Set(ByVal value As Double)
                For Each column As IXLRangeColumn In m_Range.Columns
                    column.WorksheetColumn.Width = value
                Next
            End Set
        End Property

        Public WriteOnly Property NumberFormat() As String
            Set(ByVal value As String)
                m_Range.Style.NumberFormat.Format = value
            End Set
        End Property

        Public WriteOnly Property WrapText() As Boolean
            Set(ByVal value As Boolean)
                m_Range.Style.Alignment.WrapText = value
            End Set
        End Property

        Public ReadOnly Property Font() As Font
            Get
                Return New Font(m_Range.Style.Font)
            End Get
        End Property

        Public Function Resize(ByVal RowSize As Integer, ByVal ColumnSize As Integer) As Range
            Return New Range(m_Range.Worksheet.Range(m_Range.FirstCell, m_Range.FirstCell.CellBelow(RowSize - 1).CellRight(ColumnSize - 1)))
        End Function

        Public ReadOnly Property EntireRow() As Range
            Get
                Return New Range(m_Range.FirstRow.WorksheetRow.AsRange)
            End Get
        End Property

        ''' <summary>Inserts as many rows as the range holds above it.</summary>
        Public Sub Insert()
            ' This always inserts whole worksheet rows, while Excel shifts only the range's own
            ' cells when the range is not an entire row.
            m_Range.FirstRow.WorksheetRow.InsertRowsAbove(m_Range.RowCount)
        End Sub
    End Class

    Public Class Font
        Private m_Font As IXLFont

        Friend Sub New(ByVal NewFont As IXLFont)
            m_Font = NewFont
        End Sub

        Public WriteOnly Property Size() As Double
            Set(ByVal value As Double)
                m_Font.FontSize = value
            End Set
        End Property

        Public WriteOnly Property Name() As String
            Set(ByVal value As String)
                m_Font.FontName = value
            End Set
        End Property

        Public WriteOnly Property Bold() As Boolean
            Set(ByVal value As Boolean)
                m_Font.Bold = value
            End Set
        End Property

        Public WriteOnly Property Italic() As Boolean
            Set(ByVal value As Boolean)
                m_Font.Italic = value
            End Set
        End Property

        Public WriteOnly Property Underline() As Boolean
            Set(ByVal value As Boolean)
                m_Font.Underline = If(value, XLFontUnderlineValues.Single, XLFontUnderlineValues.None)
            End Set
        End Property
    End Class
End Namespace
