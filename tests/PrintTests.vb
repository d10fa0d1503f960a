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
    ''' Prints the view that View chooses in frm_Print, rows FirstRow to LastRow, and gives the
    ''' pages printed.
    ''' </summary>
    Private Function PrintView(ByVal View As Func(Of frm_Print, MenuItem), ByVal FirstRow As Integer, ByVal LastRow As Integer) As Integer
        Dim controller As New PreviewPrintController
        Dim printing As New frm_Print
        printing.Show(m_Main)
        View(printing).PerformClick()
        printing.PrintDocument1.PrintController = controller
        WhenDialogOpens(Sub(settings)
                            Dim range As frm_Printsettings = CType(settings, frm_Printsettings)
                            range.UpDwnStartRow.Value = FirstRow
                            range.UpDwnEndRow.Value = LastRow
                            range.BtnPrint.PerformClick()
                        End Sub)
        printing.MnuPrint.PerformClick()
        printing.Close()
        Return PrintedPages(controller)
    End Function

    <Fact>
    Public Sub EachViewPrintsTheChosenRows()
        Assert.Equal(2, PrintView(Function(printing) printing.MnuPrintLine, 1, 114))
        Assert.Equal(1, PrintView(Function(printing) printing.mnuPrintChars, 1, 20))
        Assert.Equal(4, PrintView(Function(printing) printing.mnuPrintChars, 1, 114))
        Assert.Equal(3, PrintView(Function(printing) printing.MnuPrintASC, 5, 30))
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
