' Plays an animated help figure as a sequence of slides on this form. On load, the global
' HelpFigureLocation picks a list of slide data files, and loadfile parses the first one into the
' form's public fields. RunData then reads those fields to paint a background, an optional box
' with text, an optional arrow and a trail of timed marks. loadfile must run before RunData,
' because RunData draws whatever the fields last held. The Next and Prev menu items step indexpos
' through the list, Timer1 swaps backgrounds or sub-frames on a few slides, and activating the
' form replays the current slide.
Imports System.Drawing.Drawing2D
#Region " CLASS: frm_FigureDisplay "
'******************************************************************************
Public Class frm_FigureDisplay
    Inherits System.Windows.Forms.Form
#Region ""
    Public TurnRectOn As Boolean
    Public TurnArrowOn As Boolean
    Public TurnTextOn As Boolean
    Public OutlineOn As Boolean
    Public Dropon As Boolean

    ''' <summary>
    ''' Delay stamps, one per mark, that RunData uses to space the marks. loadfile fills this array
    ''' to length Counter, in step with X_Pos and Y_Pos.
    ''' </summary>
    Public TimesMM() As Integer
    ''' <summary>
    ''' Mark coordinates are kept as the text read from the file and are turned into integers with
    ''' CInt only when drawn, so a non-numeric line fails in RunData rather than in loadfile.
    ''' </summary>
    Public X_Pos() As String
    Public Y_Pos() As String
    Public backgroundfilename As String
    ''' <summary>
    ''' Number of marks on the current slide, read from the second line of its file. Zero leaves the
    ''' three arrays empty, and RunData then draws no marks.
    ''' </summary>
    Public Counter As Integer
    ''' <summary>
    ''' Each flag records whether the matching block was present in the last file read. When a flag
    ''' is False, the related fields keep the previous slide's values, but RunData does not draw
    ''' them.
    ''' </summary>
    Public rectFlag As Boolean
    Public arrowFlag As Boolean
    Public textFlag As Boolean
    Public rectangle_width As Integer
    Public rectangle_height As Integer
    Public rectangleX As Integer
    Public rectangleY As Integer

    Public ArrowX As Integer
    Public ArrowY As Integer
    Public ArrowX2 As Integer
    Public ArrowY2 As Integer
    Public incby As Integer

    Public textstring As String
    ''' <summary>
    ''' Slide file names for the current figure, indexed by indexpos from 0 to maxpos. The Enabled
    ''' state of the Next and Prev menu items is what keeps indexpos inside that range.
    ''' </summary>
    Public posfileat() As String
    Public indexpos As Integer
    Public maxpos As Integer
    ''' <summary>
    ''' Toggles between 1 and 2 so that Timer1_Tick can alternate two pictures on one slide.
    ''' MnuNextSlide_Click sets it to 1, so the first tick shows the second picture.
    ''' </summary>
    Public SwitchPicture As Integer
    ''' <summary>
    ''' Sub-frame counter for figure 7. It is reset to 0 whenever a slide of that figure is shown
    ''' and advanced on each timer tick.
    ''' </summary>
    Public countinc As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each figure number maps to a fixed list of files. ReDim takes the upper bound, so ReDim
    ''' posfileat(4) makes five slots even though only 0 to 3 are filled; maxpos, not the array
    ''' length, marks the last slide. Only the first slide is loaded here, and drawing waits for the
    ''' Activated event.
    ''' </summary>
    Private Sub frm_FigureDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        indexpos = 0
        If HelpFigureLocation = 1 Then
            ReDim posfileat(4)
            posfileat(0) = "figure1_0.buf"
            posfileat(1) = "figure1_1.buf"
            posfileat(2) = "figure1_2.buf"
            posfileat(3) = "figure1_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 2 Then
            ReDim posfileat(4)
            posfileat(0) = "figure2_0.buf"
            posfileat(1) = "figure2_1.buf"
            posfileat(2) = "figure2_2.buf"
            posfileat(3) = "figure2_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 3 Then
            ReDim posfileat(5)
            posfileat(0) = "figure3_0.buf"
            posfileat(1) = "figure3_1.buf"
            posfileat(2) = "figure3_2.buf"
            posfileat(3) = "figure3_3.buf"
            posfileat(4) = "figure3_4.buf"
            maxpos = 4
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 4 Then
            ReDim posfileat(3)
            posfileat(0) = "figure4_0.buf"
            posfileat(1) = "figure4_1.buf"
            posfileat(2) = "figure4_2.buf"
            maxpos = 2
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 5 Then
            ReDim posfileat(3)
            posfileat(0) = "figure5_0.buf"
            posfileat(1) = "figure5_1.buf"
            posfileat(2) = "figure5_2.buf"
            maxpos = 2
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 6 Then
            ReDim posfileat(2)
            posfileat(0) = "figure6_0.buf"
            posfileat(1) = "figure6_1.buf"
            maxpos = 1
            loadfile(posfileat(indexpos))
        End If
        ' Figure 7 also plays sub-frames: Timer1 fires every 7000 ms, and Timer1_Tick loads the
        ' next numbered file for the current slide, starting from countinc = 0.
        If HelpFigureLocation = 7 Then
            ReDim posfileat(3)
            posfileat(0) = "figure7_000.buf"
            posfileat(1) = "figure7_100.buf"
            posfileat(2) = "figure7_200.buf"
            maxpos = 2
            loadfile(posfileat(indexpos))
            Timer1.Interval = 7000
            countinc = 0
            Timer1.Start()
        End If
        If HelpFigureLocation = 8 Then
            ReDim posfileat(7)
            posfileat(0) = "figure8_0.buf"
            posfileat(1) = "figure8_1.buf"
            posfileat(2) = "figure8_2.buf"
            posfileat(3) = "figure8_3.buf"
            posfileat(4) = "figure8_4.buf"
            posfileat(5) = "figure8_5.buf"
            posfileat(6) = "figure8_6.buf"
            maxpos = 6
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 9 Then
            ReDim posfileat(5)
            posfileat(0) = "figure9_0.buf"
            posfileat(1) = "figure9_1.buf"
            posfileat(2) = "figure9_2.buf"
            posfileat(3) = "figure9_3.buf"
            posfileat(4) = "figure9_4.buf"
            maxpos = 4
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 10 Then
            ReDim posfileat(4)
            posfileat(0) = "figure10_0.buf"
            posfileat(1) = "figure10_1.buf"
            posfileat(2) = "figure10_2.buf"
            posfileat(3) = "figure10_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 11 Then
            ReDim posfileat(8)
            posfileat(0) = "figure11_0.buf"
            posfileat(1) = "figure11_1.buf"
            posfileat(2) = "figure11_2.buf"
            posfileat(3) = "figure11_3.buf"
            posfileat(4) = "figure11_4.buf"
            posfileat(5) = "figure11_5.buf"
            posfileat(6) = "figure11_6.buf"
            posfileat(7) = "figure11_7.buf"
            maxpos = 7
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 12 Then
            ReDim posfileat(5)
            posfileat(0) = "figure12_0.buf"
            posfileat(1) = "figure12_1.buf"
            posfileat(2) = "figure12_2.buf"
            posfileat(3) = "figure12_3.buf"
            posfileat(4) = "figure12_4.buf"
            maxpos = 4
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 13 Then
            ReDim posfileat(4)
            posfileat(0) = "figure13_0.buf"
            posfileat(1) = "figure13_1.buf"
            posfileat(2) = "figure13_2.buf"
            posfileat(3) = "figure13_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 14 Then
            ReDim posfileat(4)
            posfileat(0) = "figure14_0.buf"
            posfileat(1) = "figure14_1.buf"
            posfileat(2) = "figure14_2.buf"
            posfileat(3) = "figure14_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 15 Then
            ReDim posfileat(4)
            posfileat(0) = "figure15_0.buf"
            posfileat(1) = "figure15_1.buf"
            posfileat(2) = "figure15_2.buf"
            posfileat(3) = "figure15_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        ' The slide list skips figure16_2.buf because slide 1 alternates between figure16_1.buf
        ' and figure16_2.buf through Timer1_Tick. Figure 17 below is built the same way.
        If HelpFigureLocation = 16 Then
            ReDim posfileat(4)
            posfileat(0) = "figure16_0.buf"
            posfileat(1) = "figure16_1.buf"
            posfileat(2) = "figure16_3.buf"
            posfileat(3) = "figure16_4.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 17 Then
            ReDim posfileat(4)
            posfileat(0) = "figure17_0.buf"
            posfileat(1) = "figure17_1.buf"
            posfileat(2) = "figure17_3.buf"
            posfileat(3) = "figure17_4.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 18 Then
            ReDim posfileat(8)
            posfileat(0) = "figure18_0.buf"
            posfileat(1) = "figure18_1.buf"
            posfileat(2) = "figure18_2.buf"
            posfileat(3) = "figure18_3.buf"
            posfileat(4) = "figure18_4.buf"
            posfileat(5) = "figure18_5.buf"
            posfileat(6) = "figure18_6.buf"
            posfileat(7) = "figure18_7.buf"
            maxpos = 7
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 19 Then
            ReDim posfileat(10)
            posfileat(0) = "figure19_0.buf"
            posfileat(1) = "figure19_1.buf"
            posfileat(2) = "figure19_2.buf"
            posfileat(3) = "figure19_3.buf"
            posfileat(4) = "figure19_4.buf"
            posfileat(5) = "figure19_5.buf"
            posfileat(6) = "figure19_6.buf"
            posfileat(7) = "figure19_7.buf"
            posfileat(8) = "figure19_8.buf"
            posfileat(9) = "figure19_9.buf"
            maxpos = 9
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 20 Then
            ReDim posfileat(8)
            posfileat(0) = "figure20_0.buf"
            posfileat(1) = "figure20_1.buf"
            posfileat(2) = "figure20_2.buf"
            posfileat(3) = "figure20_3.buf"
            posfileat(4) = "figure20_4.buf"
            posfileat(5) = "figure20_5.buf"
            posfileat(6) = "figure20_6.buf"
            posfileat(7) = "figure20_7.buf"
            maxpos = 7
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 21 Then
            ReDim posfileat(9)
            posfileat(0) = "figure21_0.buf"
            posfileat(1) = "figure21_1.buf"
            posfileat(2) = "figure21_2.buf"
            posfileat(3) = "figure21_3.buf"
            posfileat(4) = "figure21_4.buf"
            posfileat(5) = "figure21_5.buf"
            posfileat(6) = "figure21_6.buf"
            posfileat(7) = "figure21_7.buf"
            posfileat(8) = "figure21_8.buf"
            maxpos = 8
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 22 Then
            ReDim posfileat(4)
            posfileat(0) = "figure22_0.buf"
            posfileat(1) = "figure22_1.buf"
            posfileat(2) = "figure22_2.buf"
            posfileat(3) = "figure22_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = 24 Then
            ReDim posfileat(22)
            posfileat(0) = "figure24_0.buf"
            posfileat(1) = "figure24_1.buf"
            posfileat(2) = "figure24_2.buf"
            posfileat(3) = "figure24_3.buf"
            posfileat(4) = "figure24_4.buf"
            posfileat(5) = "figure24_5.buf"
            posfileat(6) = "figure24_6.buf"
            posfileat(7) = "figure24_7.buf"
            posfileat(8) = "figure24_8.buf"
            posfileat(9) = "figure24_9.buf"
            posfileat(10) = "figure24_10.buf"
            posfileat(11) = "figure24_11.buf"
            posfileat(12) = "figure24_12.buf"
            posfileat(13) = "figure24_13.buf"
            posfileat(14) = "figure24_14.buf"
            posfileat(15) = "figure24_15.buf"
            posfileat(16) = "figure24_16.buf"
            posfileat(17) = "figure24_17.buf"
            posfileat(18) = "figure24_18.buf"
            posfileat(19) = "figure24_19.buf"
            posfileat(20) = "figure24_20.buf"
            posfileat(21) = "figure24_21.buf"
            posfileat(22) = "figure24_22.buf"
            maxpos = 22
            loadfile(posfileat(indexpos))
        End If
        ' From here on, figures are matched against named values of Picture_Include_WB rather than
        ' literal numbers.
        If HelpFigureLocation = Picture_Include_WB.PrintMainForm Then
            ReDim posfileat(4)
            posfileat(0) = "figure25_0.buf"
            posfileat(1) = "figure25_1.buf"
            posfileat(2) = "figure25_2.buf"
            posfileat(3) = "figure25_3.buf"
            maxpos = 3
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = Picture_Include_WB.PrintCharacters Then
            ReDim posfileat(9)
            posfileat(0) = "figure26_0.buf"
            posfileat(1) = "figure26_1.buf"
            posfileat(2) = "figure26_2.buf"
            posfileat(3) = "figure26_3.buf"
            posfileat(4) = "figure26_4.buf"
            posfileat(5) = "figure26_5.buf"
            posfileat(6) = "figure26_6.buf"
            posfileat(7) = "figure26_7.buf"
            posfileat(8) = "figure26_8.buf"
            maxpos = 8
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = Picture_Include_WB.PrintASCIIValues Then
            ReDim posfileat(10)
            posfileat(0) = "figure27_0.buf"
            posfileat(1) = "figure27_1.buf"
            posfileat(2) = "figure27_2.buf"
            posfileat(3) = "figure27_3.buf"
            posfileat(4) = "figure27_4.buf"
            posfileat(5) = "figure27_5.buf"
            posfileat(6) = "figure27_6.buf"
            posfileat(7) = "figure27_7.buf"
            posfileat(8) = "figure27_8.buf"
            posfileat(9) = "figure27_9.buf"
            maxpos = 9
            loadfile(posfileat(indexpos))
        End If
        If HelpFigureLocation = Picture_Include_WB.PrintLineData Then
            ReDim posfileat(12)
            posfileat(0) = "figure28_0.buf"
            posfileat(1) = "figure28_1.buf"
            posfileat(2) = "figure28_2.buf"
            posfileat(3) = "figure28_3.buf"
            posfileat(4) = "figure28_4.buf"
            posfileat(5) = "figure28_5.buf"
            posfileat(6) = "figure28_6.buf"
            posfileat(7) = "figure28_7.buf"
            posfileat(8) = "figure28_8.buf"
            posfileat(9) = "figure28_9.buf"
            posfileat(10) = "figure28_10.buf"
            posfileat(11) = "figure28_11.buf"
            maxpos = 11
            loadfile(posfileat(indexpos))
        End If
        ' The navigation menus are made visible only for figures with more than one slide. Prev
        ' starts disabled because the first slide is showing.
        If maxpos >= 1 Then
            MnuNextSlide.Visible = True
            MnuPrevSlide.Visible = True
        End If
        MnuPrevSlide.Enabled = False
    End Sub
    ''' <summary>
    ''' Reads one slide file line by line in a fixed order. First come the background image name and
    ''' the mark count N, then N groups of three lines (delay, X, Y). Next come a box flag, followed
    ''' by width, height, X and Y when True; an arrow flag, followed by start X, start Y, end X and
    ''' end Y when True; and a text flag, followed by one line of text when True. A line out of
    ''' order shifts every field after it.
    ''' </summary>
    Public Sub loadfile(ByVal Filename As String)
        Dim dataFile As System.IO.StreamReader
        Dim dataValue As String
        Dim i As Integer

        ' The folder prefix is joined directly to the name, so it must already end with a path
        ' separator.
        dataFile = New System.IO.StreamReader(g_clsAppInfo.IPR_BUF & Filename)

        backgroundfilename = dataFile.ReadLine()
        dataValue = dataFile.ReadLine()
        Counter = CInt(dataValue)
        ' With Counter = 0, ReDim to an upper bound of -1 gives empty arrays, and the loop below
        ' does not run.
        ReDim X_Pos(Counter - 1)
        ReDim Y_Pos(Counter - 1)
        ReDim TimesMM(Counter - 1)
        For i = 0 To Counter - 1
            dataValue = dataFile.ReadLine() 'MilliSeconds
            TimesMM(i) = CInt(dataValue)
            dataValue = dataFile.ReadLine() 'X_Pos
            X_Pos(i) = dataValue
            dataValue = dataFile.ReadLine() 'Y_Pos
            Y_Pos(i) = dataValue
        Next
        dataValue = dataFile.ReadLine()
        ' CBool reads the flag line as text such as True or False. A line it cannot convert throws
        ' and stops the load part-way through.
        rectFlag = CBool(dataValue)
        If rectFlag = True Then
            dataValue = dataFile.ReadLine()
            rectangle_width = CInt(dataValue)
            dataValue = dataFile.ReadLine()
            rectangle_height = CInt(dataValue)
            dataValue = dataFile.ReadLine()
            rectangleX = CInt(dataValue)
            dataValue = dataFile.ReadLine()
            rectangleY = CInt(dataValue)
        End If
        dataValue = dataFile.ReadLine()
        arrowFlag = CBool(dataValue)
        If arrowFlag = True Then
            dataValue = dataFile.ReadLine()
            ArrowX = CInt(dataValue)
            dataValue = dataFile.ReadLine()
            ArrowY = CInt(dataValue)
            dataValue = dataFile.ReadLine()
            ArrowX2 = CInt(dataValue)
            dataValue = dataFile.ReadLine()
            ArrowY2 = CInt(dataValue)
        End If
        dataValue = dataFile.ReadLine()
        textFlag = CBool(dataValue)
        If textFlag = True Then
            dataValue = dataFile.ReadLine()
            textstring = dataValue
        End If
        dataFile.Close()
        dataFile = Nothing
    End Sub
    ''' <summary>
    ''' Paints the slide described by the fields loadfile set: the background first, then the box
    ''' and its text, then the arrow, then the marks one by one with pauses between them. All
    ''' drawing goes straight to the window through CreateGraphics, so the paint cycle does not keep
    ''' it, and the next repaint restores only the background. The pauses use Thread.Sleep on the
    ''' calling thread, so the form does not respond until the slide finishes, and MenuItem4 stays
    ''' disabled for that time.
    ''' </summary>
    Public Sub RunData()
        Dim markPen As New System.Drawing.Pen(Color.Red, 5)
        Dim arrowPen As New System.Drawing.Pen(Color.Yellow, 7)
        Dim g As Graphics = Me.CreateGraphics()
        MenuItem4.Enabled = False
        Dim backimage As Image
        backimage = System.Drawing.Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
        ' The previous background is disposed before it is replaced, so each slide change releases
        ' the old image file.
        If Not IsNothing(Me.BackgroundImage) Then Me.BackgroundImage.Dispose()
        Me.BackgroundImage = backimage
        ' Refresh repaints at once with the new background, which clears the previous run's
        ' drawing before the new one goes on top.
        Me.Refresh()

        Dim count As Integer
        Dim Waiting As Boolean
        If rectFlag = True Then 'Rectangle type border or outline
            Dim nfont As New Font("Arial", 14, FontStyle.Bold)
            Dim objRectF As New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
            ' Filling the box with white before outlining it covers the background, so the text
            ' inside stays readable.
            g.FillRectangle(Brushes.White, objRectF)
            g.DrawRectangle(Pens.Red, rectangleX, rectangleY, rectangle_width, rectangle_height)
            ' The text is drawn only inside the box, wrapped to its bounds, so text on a slide
            ' shows only when its box and text flags are True.
            If textFlag Then g.DrawString(textstring, nfont, Brushes.Black, objRectF)
            nfont.Dispose()
        End If
        If arrowFlag = True Then
            ' ArrowAnchor on the start cap puts the arrowhead at (ArrowX, ArrowY). The line runs
            ' from there to (ArrowX2, ArrowY2).
            arrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
            g.DrawLine(arrowPen, ArrowX, ArrowY, ArrowX2, ArrowY2)
        End If
        If Counter <> 0 Then
            Dim compare As Integer
            ' Marks start at index 0. After drawing a point, the loop sleeps for the gap from
            ' that point's time to the next one. The last point is drawn after the loop with no
            ' wait. With Counter = 1 the loop is skipped and only point 0 is drawn.
            For count = 0 To Counter - 2
                ' Each mark is a short diagonal stroke from (x, y) to (x + 5, y + 5), drawn with
                ' the 5-pixel red pen.
                g.DrawLine(markPen, CInt(X_Pos(count)), CInt(Y_Pos(count)), CInt(X_Pos(count)) + 5, CInt(Y_Pos(count)) + 5)
                Waiting = False
                ' The body runs once per mark, since Waiting is set True at its end.
                Do While Not Waiting
                    ' Delay stamps are treated as a value that rolls over at 1000, so a smaller
                    ' next value means a wrap. For example, 950 then 30 gives 1000 - 950 + 30 = 80
                    ' ms, while 200 then 450 gives 450 - 200 = 250 ms.
                    If TimesMM(count + 1) < TimesMM(count) Then
                        compare = 1000 - TimesMM(count) + TimesMM(count + 1)
                        Threading.Thread.Sleep(compare)
                    Else
                        Threading.Thread.Sleep(TimesMM(count + 1) - TimesMM(count))
                    End If
                    Waiting = True
                Loop
            Next
            g.DrawLine(markPen, CInt(X_Pos(Counter - 1)), CInt(Y_Pos(Counter - 1)), CInt(X_Pos(Counter - 1)) + 5, CInt(Y_Pos(Counter - 1)) + 5)
        End If
        ' The Graphics object and both pens are created on each call and released here.
        g.Dispose()
        markPen.Dispose()
        arrowPen.Dispose()
        MenuItem4.Enabled = True

    End Sub
    ''' <summary>
    ''' Each activation replays the whole current slide, timed marks included, so returning to the
    ''' form redraws the slide from the start.
    ''' </summary>
    Private Sub frm_FigureDisplay_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call RunData()
    End Sub
    ''' <summary>
    ''' Advances one slide and replays it. There is no bounds check here; the menu item is disabled
    ''' at maxpos, which keeps indexpos inside posfileat.
    ''' </summary>
    Private Sub MnuNextSlide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuNextSlide.Click
        indexpos = indexpos + 1
        loadfile(posfileat(indexpos))
        Call RunData()
        If indexpos = maxpos Then
            MnuNextSlide.Enabled = False
        End If
        If indexpos <> 0 Then
            MnuPrevSlide.Enabled = True
        End If
        'show dual pictures
        If (HelpFigureLocation = 1 Or HelpFigureLocation = 2) And indexpos = 3 Then
            ' Slide 3 of figures 1 and 2 and slide 1 of figures 16 and 17 alternate two pictures.
            ' Setting SwitchPicture = 1 makes the first tick show the second picture.
            Timer1.Start()
            SwitchPicture = 1
        ElseIf (HelpFigureLocation = 16 Or HelpFigureLocation = 17) And indexpos = 1 Then
            Timer1.Start()
            SwitchPicture = 1
        Else
            ' Any other slide stops the timer, so the alternation ends as soon as the user moves
            ' past that slide.
            Timer1.Stop()
        End If
        ' This comes after the stop above, so figure 7 restarts its sub-frame sequence from
        ' countinc = 0 on every slide.
        If HelpFigureLocation = 7 Then
            Timer1.Start()
            countinc = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MnuNextSlide_Click, except that it starts the timer only for figure 7. The slide
    ''' checks in Timer1_Tick keep a timer that is still running from changing a slide it was not
    ''' meant for.
    ''' </summary>
    Private Sub MnuPrevSlide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrevSlide.Click
        indexpos = indexpos - 1
        loadfile(posfileat(indexpos))
        Call RunData()
        If indexpos = 0 Then
            MnuPrevSlide.Enabled = False
        End If
        If indexpos <> maxpos Then
            MnuNextSlide.Enabled = True
        End If
        If HelpFigureLocation = 7 Then
            Timer1.Start()
            countinc = 0
        End If

    End Sub
    ''' <summary>
    ''' Acts only when the figure and the current slide match one of the cases below, so a running
    ''' timer does nothing on other slides.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If HelpFigureLocation = 1 And indexpos = 3 Then
            If SwitchPicture = 1 Then
                ' Figures 1 and 2 keep the marks, box and arrow already loaded and change only the
                ' background before replaying.
                backgroundfilename = "Figure1d.gif"
                SwitchPicture = 2
            Else
                backgroundfilename = "Figure1c.gif"
                SwitchPicture = 1
            End If
            RunData()
        End If
        If HelpFigureLocation = 2 And indexpos = 3 Then
            If SwitchPicture = 1 Then
                backgroundfilename = "Figure2d.gif"
                SwitchPicture = 2
            Else
                backgroundfilename = "Figure2c.gif"
                SwitchPicture = 1
            End If
            RunData()
        End If
        If HelpFigureLocation = 16 And indexpos = 1 Then
            If SwitchPicture = 1 Then
                ' Figures 16 and 17 reload a whole slide file on each tick and change the interval
                ' to match. As a result, figure16_2.buf stays up about 7600 ms and figure16_1.buf
                ' about 2000 ms before the next switch.
                loadfile("figure16_2.buf")
                Timer1.Interval = 7600
                SwitchPicture = 2
            Else
                loadfile("figure16_1.buf")
                Timer1.Interval = 2000
                SwitchPicture = 1
            End If
            RunData()
        End If
        If HelpFigureLocation = 17 And indexpos = 1 Then
            If SwitchPicture = 1 Then
                loadfile("figure17_2.buf")
                Timer1.Interval = 7600
                SwitchPicture = 2
            Else
                loadfile("figure17_1.buf")
                Timer1.Interval = 2000
                SwitchPicture = 1
            End If
            RunData()
        End If
        ' Figure 7 steps through numbered sub-frame files for the current slide: slide 0 plays 001
        ' to 015, slide 1 plays 101 and 102, and slide 2 plays 201 to 203. On the tick after the
        ' last file, the timer stops, but countinc still advances and RunData replays the last
        ' file loaded.
        If HelpFigureLocation = 7 Then
            If indexpos = 0 Then
                Select Case countinc
                    Case 0
                        loadfile("figure7_001.buf")
                    Case 1
                        loadfile("figure7_002.buf")
                    Case 2
                        loadfile("figure7_003.buf")
                    Case 3
                        loadfile("figure7_004.buf")
                    Case 4
                        loadfile("figure7_005.buf")
                    Case 5
                        loadfile("figure7_006.buf")
                    Case 6
                        loadfile("figure7_007.buf")
                    Case 7
                        loadfile("figure7_008.buf")
                    Case 8
                        loadfile("figure7_009.buf")
                    Case 9
                        loadfile("figure7_010.buf")
                    Case 10
                        loadfile("figure7_011.buf")
                    Case 11
                        loadfile("figure7_012.buf")
                    Case 12
                        loadfile("figure7_013.buf")
                    Case 13
                        loadfile("figure7_014.buf")
                    Case 14
                        loadfile("figure7_015.buf")
                    Case 15
                        Timer1.Stop()
                End Select
                countinc = countinc + 1
                RunData()
            End If
            If indexpos = 1 Then
                Select Case countinc
                    Case 0
                        loadfile("figure7_101.buf")
                    Case 1
                        loadfile("figure7_102.buf")
                    Case 2
                        Timer1.Stop()
                End Select
                countinc = countinc + 1
                RunData()
            End If
            If indexpos = 2 Then
                Select Case countinc
                    Case 0
                        loadfile("figure7_201.buf")
                    Case 1
                        loadfile("figure7_202.buf")
                    Case 2
                        loadfile("figure7_203.buf")
                    Case 3
                        Timer1.Stop()
                End Select
                countinc = countinc + 1
                RunData()
            End If
        End If
    End Sub
    Private Sub MnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExit.Click
        Me.Close()
    End Sub

#End Region
End Class
#End Region
