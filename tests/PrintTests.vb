Imports System.Drawing.Printing

''' <summary>
''' Printing through frm_Print and frm_Printsettings, into a preview print controller.
''' </summary>
Public Class PrintTests
    Private ReadOnly m_Main As Form1 = MainWindow()

    Public Sub New()
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
    End Sub

    ''' <summary>
    ''' The pages printed, once the first of them is seen to hold something drawn: a dark pixel.
    ''' </summary>
    Private Function PrintedPages(ByVal Controller As PreviewPrintController) As Integer
        Dim pages() As PreviewPageInfo = Controller.GetPreviewPageInfo
        Dim first As New Bitmap(pages(0).Image, 200, 260)
        Assert.Contains(Enumerable.Range(0, 200 * 260).Select(Function(pixel) first.GetPixel(pixel Mod 200, pixel \ 200).GetBrightness), Function(brightness) brightness < 0.5)
        Return pages.Length
    End Function

    ''' <summary>
    ''' Prints the view that View chooses in frm_Print, rows FirstRow to LastRow from column
    ''' FirstColumn, or the rows that Choose sets, and gives the pages printed; Pages gets them.
    ''' </summary>
    Private Function PrintView(ByVal View As Func(Of frm_Print, MenuItem), ByVal FirstRow As Integer, ByVal LastRow As Integer, Optional ByVal FirstColumn As Integer = 1, Optional ByVal Pages As List(Of PreviewPageInfo) = Nothing, Optional ByVal Choose As Action(Of frm_Printsettings) = Nothing) As Integer
        Dim controller As New PreviewPrintController
        Dim printing As New frm_Print
        printing.Show(m_Main)
        View(printing).PerformClick()
        printing.HScrollBar1.Value = FirstColumn
        printing.PrintDocument1.PrintController = controller
        ' A print that never ends stops at 20 pages.
        Dim printed As Integer = 0
        AddHandler printing.PrintDocument1.PrintPage, Sub(sender, e)
                                                          printed += 1
                                                          e.Cancel = printed = 20
                                                      End Sub
        WhenDialogOpens(Sub(settings)
                            Dim range As frm_Printsettings = CType(settings, frm_Printsettings)
                            If Choose Is Nothing Then
                                range.UpDwnStartRow.Value = FirstRow
                                range.UpDwnEndRow.Value = LastRow
                            Else
                                Choose(range)
                            End If
                            range.BtnPrint.PerformClick()
                        End Sub)
        printing.MnuPrint.PerformClick()
        printing.Close()
        If Pages IsNot Nothing Then Pages.AddRange(controller.GetPreviewPageInfo)
        Return PrintedPages(controller)
    End Function

    <Fact>
    Public Sub EachViewPrintsTheChosenRows()
        Assert.Equal(2, PrintView(Function(printing) printing.MnuPrintLine, 1, 114))
        Assert.Equal(1, PrintView(Function(printing) printing.mnuPrintChars, 1, 20))
        Assert.Equal(4, PrintView(Function(printing) printing.mnuPrintChars, 1, 114))
        Assert.Equal(3, PrintView(Function(printing) printing.MnuPrintASC, 5, 30))
    End Sub

    ''' <summary>
    ''' A page that fills just before the last row, or with the last row while columns are left,
    ''' is followed by one page more: 60 lines or 60 rows of cells a page, or 22 rows of codes.
    ''' </summary>
    <Fact>
    Public Sub PrintEndsWithTheRowsLeftForTheNextPage()
        Assert.Equal(2, PrintView(Function(printing) printing.MnuPrintLine, 1, 61))
        Assert.Equal(2, PrintView(Function(printing) printing.mnuPrintChars, 1, 60))
        Assert.Equal(2, PrintView(Function(printing) printing.MnuPrintASC, 1, 22))
    End Sub

    ''' <summary>
    ''' The last start row the settings offer: one above the end row, or the end row itself once
    ''' the end row has moved.
    ''' </summary>
    <Fact>
    Public Sub LastStartRowPrintsInEachView()
        Dim last As Integer = g_clstxtboxes.LongestRow - 1
        Assert.Equal(1, PrintView(Function(printing) printing.mnuPrintChars, last - 1, last))
        Assert.Equal(1, PrintView(Function(printing) printing.MnuPrintLine, last - 1, last))
        Assert.Equal(1, PrintView(Function(printing) printing.MnuPrintASC, 0, 0, Choose:=Sub(range)
                                                                                          range.UpDwnEndRow.Value = last - 1
                                                                                          range.UpDwnEndRow.Value = last
                                                                                          range.UpDwnStartRow.Value = last
                                                                                      End Sub))
    End Sub

    <Fact>
    Public Sub FileSmallerThanThePreviewPrintsInEachView()
        m_Main.LoadFile(TestFile("tiny.txt", "abc def" & vbLf & "ghi jkl" & vbLf & "mno pqr" & vbLf))
        For Each view As Func(Of frm_Print, MenuItem) In {Function(printing As frm_Print) printing.mnuPrintChars, Function(printing As frm_Print) printing.MnuPrintASC, Function(printing As frm_Print) printing.MnuPrintLine}
            Assert.Equal(1, PrintView(view, 1, 2))
        Next
    End Sub

    ''' <summary>
    ''' The second page of lines from column 20 is the page that rows 61 on print alone.
    ''' </summary>
    <Fact>
    Public Sub LinePagesAllStartAtTheChosenColumn()
        Dim both As New List(Of PreviewPageInfo)
        Dim alone As New List(Of PreviewPageInfo)
        PrintView(Function(printing) printing.MnuPrintLine, 1, 114, 20, both)
        PrintView(Function(printing) printing.MnuPrintLine, 61, 114, 20, alone)
        Dim second As New Bitmap(both(1).Image, 200, 260)
        Dim first As New Bitmap(alone(0).Image, 200, 260)
        Assert.Equal(Enumerable.Range(0, 200 * 260).Select(Function(pixel) first.GetPixel(pixel Mod 200, pixel \ 200).ToArgb), Enumerable.Range(0, 200 * 260).Select(Function(pixel) second.GetPixel(pixel Mod 200, pixel \ 200).ToArgb))
    End Sub

    <Fact>
    Public Sub PrintMainFormPrintsTheWindow()
        Dim printing As New frm_Print
        printing.Show(m_Main)
        ' Over the whole main window, until it closes.
        printing.Bounds = m_Main.Bounds
        printing.mnuPrintChars.PerformClick()
        printing.mnuPrintFrm.PerformClick()
        Assert.True(print_form)
        Dim controller As New PreviewPrintController
        m_Main.PrintMainForm(controller)
        Assert.Equal(1, PrintedPages(controller))
        ' The page shows the main window's row headers, not the closed window's stale picture.
        Dim page As New Bitmap(controller.GetPreviewPageInfo(0).Image, 200, 260)
        Dim headers As Color = g_clstxtboxes.Over_Lay_Row(1).BackColor
        Assert.Contains(Enumerable.Range(0, 200 * 260).Select(Function(pixel) page.GetPixel(pixel Mod 200, pixel \ 200)), Function(colour) Math.Abs(CInt(colour.R) - headers.R) + Math.Abs(CInt(colour.G) - headers.G) + Math.Abs(CInt(colour.B) - headers.B) < 60)
    End Sub

    <Fact>
    Public Sub PageSetupOpens()
        Dim opened As String = ""
        Dim printing As New frm_Print
        printing.Show(m_Main)
        WhenDialogOpens(Sub(setup) opened = setup.Text)
        printing.mnuPrintSetup.PerformClick()
        printing.Close()
        Assert.NotEqual("", opened)
    End Sub
End Class
