''' <summary>
''' Help, its figures, and About.
''' </summary>
Public Class HelpTests
    Private ReadOnly m_Main As Form1 = MainWindow()

    <Fact>
    Public Sub HelpFigureStepsThroughItsSlides()
        m_Main.mnuHelp.PerformClick()
        ' Application.OpenForms lists forms in the order they opened, so Last is the help window
        ' this click just opened.
        Dim help As FrmHelp = Application.OpenForms.OfType(Of FrmHelp).Last
        Assert.True(help.MenuMainHlp.Visible)
        help.MenuMainHlp.PerformClick()
        Dim figure As frm_FigureDisplay = Application.OpenForms.OfType(Of frm_FigureDisplay).Last
        ' The figure opens on Figure1.gif with maxpos 3, and two Next clicks bring indexpos to 2.
        Assert.Equal(3, figure.maxpos)
        Assert.Equal("Figure1.gif", figure.backgroundfilename)
        figure.MnuNextSlide.PerformClick()
        figure.MnuNextSlide.PerformClick()
        Assert.Equal(2, figure.indexpos)
        figure.Close()
        help.Close()
    End Sub

    <Fact>
    Public Sub PrintingHelpOpensEachPrintFigure()
        m_Main.mnuPrintingHelp.PerformClick()
        Dim help As FrmHelp = Application.OpenForms.OfType(Of FrmHelp).Last
        ' Each print-help item opens its own figure, whose file name is built from
        ' HelpFigureLocation as it stands after the click. After the fourth item that value is
        ' PrintLineData.
        For Each item As MenuItem In {help.mnuSub1, help.MnuSub2, help.MnuSub3, help.MnuSub4}
            item.PerformClick()
            Dim figure As frm_FigureDisplay = Application.OpenForms.OfType(Of frm_FigureDisplay).Last
            Assert.Equal("Figure" & HelpFigureLocation & ".gif", figure.backgroundfilename)
            figure.Close()
        Next
        Assert.Equal(Picture_Include_WB.PrintLineData, CType(HelpFigureLocation, Picture_Include_WB))
        help.Close()
    End Sub

    <Fact>
    Public Sub SlideFileLoadsItsMarks()
        ' The buffer path swaps backslashes for slashes before the file name is appended. The
        ' lines are read as a count of 2 followed by two marks of three numbers each, 100/10/20
        ' and 250/30/40: the middle numbers give X_Pos 10 and 30, and the second mark's first
        ' number gives the 250. The rectangle lines that follow give width 60 and rectangleY 6,
        ' then arrow False and the text.
        File.WriteAllLines(g_clsAppInfo.IPR_BUF.Replace("\"c, "/"c) & "test_slide.buf", {"Figure25.gif", "2", "100", "10", "20", "250", "30", "40", "True", "60", "30", "5", "6", "False", "True", "Click here"})
        Using figure As New frm_FigureDisplay
            figure.loadfile("test_slide.buf")
            Assert.Equal(2, figure.Counter)
            Assert.Equal({250}, figure.TimesMM.Skip(1))
            Assert.Equal({"10", "30"}, figure.X_Pos)
            Assert.True(figure.rectFlag)
            Assert.Equal(60, figure.rectangle_width)
            Assert.Equal(6, figure.rectangleY)
            Assert.False(figure.arrowFlag)
            Assert.Equal("Click here", figure.textstring)
        End Using
    End Sub

    <Fact>
    Public Sub SlideDrawsEveryRecordedMark()
        ' The marks recorded at 40,40 and 200,120 must show red two pixels right of and below each
        ' point. The window is moved to the screen's corner so that a 250 by 150 capture from its
        ' client origin covers both marks.
        File.WriteAllLines(g_clsAppInfo.IPR_BUF.Replace("\"c, "/"c) & "test_marks.buf", {"Figure25.gif", "2", "100", "40", "40", "110", "200", "120", "False", "False", "False"})
        Using figure As New frm_FigureDisplay
            figure.Show()
            figure.Location = Point.Empty
            figure.loadfile("test_marks.buf")
            figure.RunData()
            ' The marks' corner of the window, on the screen.
            Dim shot As New Bitmap(250, 150)
            Using screen As Graphics = Graphics.FromImage(shot)
                screen.CopyFromScreen(figure.PointToScreen(Point.Empty), Point.Empty, shot.Size)
            End Using
            Assert.Equal(Color.Red.ToArgb, shot.GetPixel(42, 42).ToArgb)
            Assert.Equal(Color.Red.ToArgb, shot.GetPixel(202, 122).ToArgb)
        End Using
    End Sub

    ''' <summary>
    ''' Walks the tree depth first, each control before its children, so nested dialog controls are
    ''' found.
    ''' </summary>
    Private Shared Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(child) {child}.Concat(AllControls(child)))
    End Function

    ''' <summary>
    ''' Answers the next file dialog with Name, typed in its file name box and confirmed.
    ''' </summary>
    Private Sub ChooseFile(ByVal Name As String)
        WhenDialogOpens(Sub(dialog)
                            ' The visible drop-down combo is taken as the file name box. Matching
                            ' the button text without its & mnemonic lets the same helper answer
                            ' both the Save and the Open dialog.
                            AllControls(dialog).OfType(Of ComboBox).First(Function(box) box.Visible And box.DropDownStyle = ComboBoxStyle.DropDown).Text = Name
                            AllControls(dialog).OfType(Of Button).First(Function(button) button.Text.Replace("&", "") = "Save" Or button.Text.Replace("&", "") = "Open").PerformClick()
                        End Sub)
    End Sub

    <Fact>
    Public Sub DrawnFigureSavesAndLoadsBack()
        Dim saved As String = Path.Combine(Path.GetTempPath(), "drawn.buf")
        ' The file is deleted so the lines read back come from this save only.
        File.Delete(saved)
        Dim figures As New frm_Figures
        figures.Show()
        figures.mnuRect.PerformClick()
        figures.MnuArrow.PerformClick()
        ChooseFile(saved)
        figures.MnuSave.PerformClick()
        ' The drawn values are taken before Close so they can be compared with what the second
        ' window loads.
        Dim drawn() As Integer = {figures.rectangle_width, figures.rectangleX, figures.ArrowX2, figures.ArrowY2}
        figures.Close()
        Assert.Equal({"Figure1b.gif", "0", "True"}, File.ReadAllLines(saved).Take(3))

        Dim again As New frm_Figures
        again.Show()
        ChooseFile(saved)
        again.MnuLoad.PerformClick()
        Assert.True(again.rectFlag)
        Assert.True(again.arrowFlag)
        Assert.Equal(drawn, {again.rectangle_width, again.rectangleX, again.ArrowX2, again.ArrowY2})
        again.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndTheLoadedFile()
        ' A file is loaded so the About box has a path to show in lblFileLoc.
        m_Main.LoadFile(TestFile("register.txt", SalesRegister()))
        Dim shown As New List(Of String)
        WhenDialogOpens(Sub(dialog)
                            Dim about As frmAbout = CType(dialog, frmAbout)
                            shown.AddRange({about.lblTitle.Text, about.lblVersion.Text, about.lblDescription.Text, about.lblplat.Text, about.lblFileLoc.Text})
                        End Sub)
        m_Main.mnuAbout.PerformClick()
        Assert.Equal({"Import to Export", "Version 4.0.0.0", "Turns a printed text report into data and exports it to a spreadsheet, a database or text files.", "OS Platform: " & Environment.OSVersion.Platform.ToString, g_clstxtboxes.LoadPathandFilename}, shown)
    End Sub
End Class
