' Lets the user annotate a figure image by recording a freehand outline as timed mouse samples and
' placing one rectangle, one arrow and one text caption, then saving all of it to a line-based
' .buf file and replaying it. The tool menus pick the active tool (TurnRectOn, TurnArrowOn or
' TurnTextOn, at most one at a time). Mouse clicks toggle Dropon and OutlineOn, and mouse moves,
' arrow keys and typed characters then change the shared position, size and text fields. rectFlag,
' arrowFlag and textFlag mark which shapes exist and decide what is redrawn, saved and replayed.
' Each shape redraw reloads the background GIF and refreshes before painting through
' CreateGraphics, so shapes are painted over a fresh background rather than kept between repaints.
' RunData is the one replay path, used after loading, from the Run menu and after the reset menus.
Imports System.IO.File

Public Class frm_Figures
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Which tool the mouse and keys act on; each tool menu sets its own flag and clears the other
    ''' two.
    ''' </summary>
    Public TurnRectOn As Boolean
    Public TurnArrowOn As Boolean
    Public TurnTextOn As Boolean
    Public OutlineOn As Boolean
    ''' <summary>
    ''' While true, mouse moves drag the active rectangle or the arrow's start point; set by the
    ''' tool menus and by a right double-click, cleared by a right single click.
    ''' </summary>
    Public Dropon As Boolean
    ''' <summary>
    ''' Outline samples, where index i in all three arrays belongs to the same mouse move; TimesMM
    ''' holds only the millisecond part of the clock, 0 to 999, from which RunData rebuilds the
    ''' gaps.
    ''' </summary>
    Public TimesMM() As Integer
    Public X_Pos() As String
    Public Y_Pos() As String
    Public backgroundfilename As String
    ''' <summary>
    ''' Number of recorded samples; after a reset the arrays hold one slot while Counter is 0.
    ''' </summary>
    Public Counter As Integer
    ''' <summary>
    ''' Whether each shape exists; these stay set when a tool is switched off and drive save, replay
    ''' and redraws.
    ''' </summary>
    Public rectFlag As Boolean
    Public arrowFlag As Boolean
    Public textFlag As Boolean
    ''' <summary>
    ''' Rectangle size and top-left corner; the caption is also laid out in these bounds.
    ''' </summary>
    Public rectangle_width As Integer
    Public rectangle_height As Integer
    Public rectangleX As Integer
    Public rectangleY As Integer
    ''' <summary>
    ''' Arrow start point, where the arrowhead cap is drawn; ArrowX2 and ArrowY2 are the end point.
    ''' </summary>
    Public ArrowX As Integer
    Public ArrowY As Integer
    Public ArrowX2 As Integer
    Public ArrowY2 As Integer
    ''' <summary>
    ''' Step in pixels for arrow-key resizing and moving, changed by the mouse wheel.
    ''' </summary>
    Public incby As Integer
    Public textstring As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets the same starting values as the reset in MnuLdBackground; the other tool and shape
    ''' flags keep their default False.
    ''' </summary>
    Private Sub frm_Figures_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        backgroundfilename = "Figure1b.gif"
        rectangle_width = 20
        rectangle_height = 20
        rectangleX = 0
        rectangleY = 0
        ArrowX = 0
        ArrowY = 0
        ArrowX2 = 20
        ArrowY2 = 20
        rectFlag = False
        Dropon = False
        OutlineOn = False
        incby = 10
        textstring = "Enter your text here"
        StatusBar1.Panels(2).Text = "Inc:" & incby
        Dim backimage As Image
        backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
        Me.BackgroundImage = backimage
        Me.Refresh()
    End Sub

    Private Sub frm_Figures_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        'Draw Rectangle transparent on figure
        Dim ObjPen As New Pen(Color.Red, 5)
        Dim ArrowPen As New Pen(Color.Yellow, 7)
        Dim objgraphics As Graphics
        objgraphics = Me.CreateGraphics()
        StatusBar1.Panels(1).Text = "X:" & e.X & " Y: " & e.Y


        'Turn on and off drawing the outline of the figure
        If OutlineOn Then
            objgraphics.DrawLine(ObjPen, e.X, e.Y, e.X + 5, e.Y + 5)
            ' The arrays grow by one element per move. Counter is the new index before the
            ' increment and the sample count after it.
            ReDim Preserve X_Pos(Counter)
            ReDim Preserve Y_Pos(Counter)
            ReDim Preserve TimesMM(Counter)
            X_Pos(Counter) = e.X.ToString
            Y_Pos(Counter) = e.Y.ToString
            ' Only the millisecond component is kept, so a move at .950 of one second followed by
            ' one at .030 of the next stores 950 and 30.
            TimesMM(Counter) = Now.Millisecond
            Counter += 1
        End If

        'Draw a rectangle
        If TurnRectOn And Dropon Then
            ' Drawing done with CreateGraphics is not kept, so each frame reloads the background
            ' and refreshes to wipe the old frame before drawing again. The frame's image before it
            ' is released first.
            Dim backimage As Image
            backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
            If Not IsNothing(Me.BackgroundImage) Then Me.BackgroundImage.Dispose()
            Me.BackgroundImage = backimage
            Me.Refresh()


            ' The white fill uses the corner stored by the previous move, while the outline uses
            ' the cursor; the stored corner is updated only after both are drawn.
            Dim rect As New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
            objgraphics.FillRectangle(Brushes.White, rect)
            objgraphics.DrawRectangle(ObjPen, e.X, e.Y, rectangle_width, rectangle_height)
            rectangleX = e.X
            rectangleY = e.Y

            If arrowFlag Then
                ArrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
                objgraphics.DrawLine(ArrowPen, ArrowX, ArrowY, ArrowX2, ArrowY2)
            End If

        End If
        'Draw the arrow transparent
        If TurnArrowOn And Dropon Then
            Dim backimage As Image
            backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
            If Not IsNothing(Me.BackgroundImage) Then Me.BackgroundImage.Dispose()
            Me.BackgroundImage = backimage
            Me.Refresh()

            ArrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
            ' The arrowhead cap sits at the start point, which follows the cursor, while the end
            ' stays fixed at ArrowX2, ArrowY2.
            objgraphics.DrawLine(ArrowPen, e.X, e.Y, ArrowX2, ArrowY2)
            ArrowX = e.X
            ArrowY = e.Y

            If rectFlag Then
                Dim rect As New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
                objgraphics.FillRectangle(Brushes.White, rect)
                objgraphics.DrawRectangle(ObjPen, rectangleX, rectangleY, rectangle_width, rectangle_height)
            End If
        End If
        objgraphics.Dispose()
        ObjPen.Dispose()
        ArrowPen.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the .buf layout that MnuLoad_Click reads back in the same order: background name,
    ''' sample count, then millisecond, X and Y on three lines per sample, then each shape's flag
    ''' followed by its values only when the flag is True. One sample and a rectangle alone give
    ''' name, 1, ms, X, Y, True, width, height, X, Y, False, False.
    ''' </summary>
    Private Sub MnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSave.Click

        SaveFileDlg.Title = "Enter in a file name to save the file"
        SaveFileDlg.Filter = "Help Notify (*.buf)|*.buf"
        SaveFileDlg.InitialDirectory = g_clsAppInfo.IPR_BUF
        Dim DlgResult As System.Windows.Forms.DialogResult = SaveFileDlg.ShowDialog(Me)
        If Not DlgResult = DialogResult.Cancel Then
            Dim sw As New IO.StreamWriter(SaveFileDlg.FileName)
            sw.WriteLine(backgroundfilename)
            sw.WriteLine(Counter)
            For i As Integer = 0 To Counter - 1
                If IsNothing(TimesMM(i)) Then
                    sw.WriteLine("0")
                Else
                    sw.WriteLine(TimesMM(i))
                End If
                ' A coordinate string that was never set is written as 0, so the file keeps three
                ' lines per sample.
                If IsNothing(X_Pos(i)) Then
                    sw.WriteLine("0")
                Else
                    sw.WriteLine(X_Pos(i))
                End If
                If IsNothing(Y_Pos(i)) Then
                    sw.WriteLine("0")
                Else
                    sw.WriteLine(Y_Pos(i))
                End If
            Next
            'save rectangle
            sw.WriteLine(rectFlag)
            If rectFlag Then
                sw.WriteLine(rectangle_width)
                sw.WriteLine(rectangle_height)
                sw.WriteLine(rectangleX)
                sw.WriteLine(rectangleY)
            End If
            'save the arrow
            sw.WriteLine(arrowFlag)
            If arrowFlag Then
                sw.WriteLine(ArrowX)
                sw.WriteLine(ArrowY)
                sw.WriteLine(ArrowX2)
                sw.WriteLine(ArrowY2)
            End If
            'save the text
            sw.WriteLine(textFlag)
            If textFlag Then
                sw.WriteLine(textstring)
            End If

            sw.Close()
            sw = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads the layout written by MnuSave_Click; each flag line decides whether the next four
    ''' lines (or one for text) are read, so the order must match exactly. CInt and CBool throw on a
    ''' malformed line. Finally closes the reader, the exception propagates and RunData is skipped,
    ''' with the fields read so far already overwritten.
    ''' </summary>
    Private Sub MnuLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuLoad.Click

        OpenFileDlg.Title = "Enter in a file name to save the file"
        OpenFileDlg.Filter = "Help Notify (*.buf)|*.buf"
        OpenFileDlg.InitialDirectory = g_clsAppInfo.IPR_BUF
        Dim DlgResult As System.Windows.Forms.DialogResult = OpenFileDlg.ShowDialog(Me)
        If Not DlgResult = DialogResult.Cancel Then
            Dim sr As New IO.StreamReader(OpenFileDlg.FileName)
            Try
                backgroundfilename = sr.ReadLine
                Dim templine As String = sr.ReadLine
                Counter = CInt(templine)
                ' A count of 0 gives ReDim to -1, which makes empty arrays, and the loop below
                ' does not run.
                ReDim X_Pos(Counter - 1)
                ReDim Y_Pos(Counter - 1)
                ReDim TimesMM(Counter - 1)

                For i As Integer = 0 To Counter - 1
                    templine = sr.ReadLine
                    TimesMM(i) = CInt(templine)
                    templine = sr.ReadLine
                    X_Pos(i) = templine
                    templine = sr.ReadLine
                    Y_Pos(i) = templine
                Next
                'load rectangle
                templine = sr.ReadLine
                rectFlag = CBool(templine)
                If rectFlag Then
                    templine = sr.ReadLine
                    rectangle_width = CInt(templine)
                    templine = sr.ReadLine
                    rectangle_height = CInt(templine)
                    templine = sr.ReadLine
                    rectangleX = CInt(templine)
                    templine = sr.ReadLine
                    rectangleY = CInt(templine)
                End If
                'load the arrow
                templine = sr.ReadLine
                arrowFlag = CBool(templine)
                If arrowFlag Then
                    templine = sr.ReadLine
                    ArrowX = CInt(templine)
                    templine = sr.ReadLine
                    ArrowY = CInt(templine)
                    templine = sr.ReadLine
                    ArrowX2 = CInt(templine)
                    templine = sr.ReadLine
                    ArrowY2 = CInt(templine)
                End If
                'load the text
                templine = sr.ReadLine
                textFlag = CBool(templine)
                If textFlag Then
                    templine = sr.ReadLine
                    textstring = templine
                End If

            Finally
                sr.Close()
            End Try
            sr = Nothing
            RunData()
        End If


    End Sub

    ''' <summary>
    ''' Replays the annotation: background, rectangle with caption, arrow, then the outline points
    ''' one by one with the recorded gaps between them. Thread.Sleep runs on the form's thread, so
    ''' the form does not handle input or repaint until the replay ends.
    ''' </summary>
    Sub RunData()
        Dim ObjPen As New Pen(Color.Red, 5)
        Dim ArrowPen As New Pen(Color.Yellow, 7)
        Dim objgraphics As Graphics
        objgraphics = Me.CreateGraphics()
        Dim backimage As Image
        backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
        Me.BackgroundImage = backimage
        Me.Refresh()

        If rectFlag Then
            Dim captionFont As New Font("Arial", 14, FontStyle.Bold)

            Dim rect As New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
            objgraphics.FillRectangle(Brushes.White, rect)
            objgraphics.DrawRectangle(Pens.Red, rectangleX, rectangleY, rectangle_width, rectangle_height)
            ' In replay the caption is drawn only together with the rectangle, when one was added,
            ' and it wraps inside the rectangle's bounds.
            If textFlag Then objgraphics.DrawString(textstring, captionFont, Brushes.Black, rect)
            captionFont.Dispose()
        End If
        If arrowFlag Then
            ArrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
            objgraphics.DrawLine(ArrowPen, ArrowX, ArrowY, ArrowX2, ArrowY2)
        End If

        'loop through the data
        If Not Counter = 0 Then

            ' Each pass draws point i and then waits the recorded gap to the next sample. The last
            ' point is drawn after the loop, so a count of 1 draws just that point.
            For i As Integer = 0 To Counter - 2
                objgraphics.DrawLine(ObjPen, CInt(X_Pos(i)), CInt(Y_Pos(i)), CInt(X_Pos(i)) + 5, CInt(Y_Pos(i)) + 5)
                Dim Failed As Boolean = False
                Do
                    ' A smaller next value is read as a wrap into the next second. 950 then 30
                    ' sleeps 1000 - 950 + 30 = 80 ms, while 30 then 950 sleeps 920 ms.
                    If TimesMM(i + 1) < TimesMM(i) Then
                        Dim newtime As Integer
                        newtime = 1000 - TimesMM(i) + TimesMM(i + 1)
                        System.Threading.Thread.Sleep(newtime)
                    Else
                        System.Threading.Thread.Sleep(TimesMM(i + 1) - TimesMM(i))
                    End If
                    Failed = True
                Loop Until Failed

            Next

            objgraphics.DrawLine(ObjPen, CInt(X_Pos(Counter - 1)), CInt(Y_Pos(Counter - 1)), CInt(X_Pos(Counter - 1)) + 5, CInt(Y_Pos(Counter - 1)) + 5)
        End If
        objgraphics.Dispose()
    End Sub

    Private Sub MnuRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRun.Click

        RunData()

    End Sub

    ''' <summary>
    ''' Keeps only the text after the last backslash and loads that name from the IPR_GIFS folder,
    ''' so just the name is stored and saved.
    ''' </summary>
    Private Sub MnuLdBackground_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuLdBackground.Click

        OpenFileDlg.Title = "Select a background image to load"
        OpenFileDlg.Filter = "Graphics Interchange Format (*.Gif)|*.Gif"
        OpenFileDlg.InitialDirectory = g_clsAppInfo.IPR_GIFS
        Dim DlgResult As System.Windows.Forms.DialogResult = OpenFileDlg.ShowDialog(Me)
        If Not DlgResult = DialogResult.Cancel Then
            backgroundfilename = Mid(OpenFileDlg.FileName, InStrRev(OpenFileDlg.FileName, "\") + 1)
            Dim backimage As Image
            backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
            Me.BackgroundImage = backimage
            Me.Refresh()
        End If
        ' The reset below runs even when the dialog is cancelled. It clears the outline, shapes,
        ' text and step size while the old background stays.
        Counter = 0
        ReDim X_Pos(Counter)
        ReDim Y_Pos(Counter)
        ReDim TimesMM(Counter)
        rectangle_width = 20
        rectangle_height = 20
        rectangleX = 0
        rectangleY = 0
        ArrowX = 0
        ArrowY = 0
        ArrowX2 = 20
        ArrowY2 = 20
        rectFlag = False
        arrowFlag = False
        textFlag = False
        Dropon = False
        OutlineOn = False
        incby = 10
        textstring = "Enter your text here"

    End Sub

    ''' <summary>
    ''' Arrow keys resize the rectangle or move the arrow's end point by incby, depending on the
    ''' active tool, then everything is redrawn on a fresh background.
    ''' </summary>
    Private Sub frm_Figures_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim ObjPen As New Pen(Color.Red, 5)
        Dim ArrowPen As New Pen(Color.Yellow, 7)
        Dim objgraphics As Graphics
        objgraphics = Me.CreateGraphics()


        Dim captionFont As New Font("Arial", 14, FontStyle.Bold)
        Dim rect As New RectangleF

        'Change the rectangle width and height
        If TurnRectOn Then

            If e.KeyValue = Keys.Down Then
                rectangle_height += incby
            End If
            ' A shrink is refused when it would take the size below 0. For example, 20 with a step
            ' of 10 stops at 0, and 5 with a step of 10 stays at 5.
            If (e.KeyValue = Keys.Up) And rectangle_height >= incby Then
                rectangle_height -= incby
            End If
            If e.KeyValue = Keys.Right Then
                rectangle_width += incby
            End If
            If (e.KeyValue = Keys.Left) And rectangle_width >= incby Then
                rectangle_width -= incby
            End If


            Dim backimage As Image
            backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
            Me.BackgroundImage = backimage
            Me.Refresh()

            objgraphics.DrawRectangle(ObjPen, rectangleX, rectangleY, rectangle_width, rectangle_height)
            rect = New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
            objgraphics.FillRectangle(Brushes.White, rect)
            If arrowFlag Then
                ArrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
                objgraphics.DrawLine(ArrowPen, ArrowX, ArrowY, ArrowX2, ArrowY2)
            End If


            If textFlag Then
                objgraphics.DrawString(textstring, captionFont, Brushes.Black, rect)
            End If
        End If
        'Change the Arrow postion
        If TurnArrowOn Then
            ' Only the end point moves here, and the start with the arrowhead comes from mouse
            ' moves. Up and Left are refused when the coordinate is below incby, as with the
            ' rectangle size.
            If e.KeyValue = Keys.Down Then
                ArrowY2 += incby
            End If
            If (e.KeyValue = Keys.Up) And ArrowY2 >= incby Then
                ArrowY2 -= incby
            End If
            If e.KeyValue = Keys.Right Then
                ArrowX2 += incby
            End If
            If (e.KeyValue = Keys.Left) And ArrowX2 >= incby Then
                ArrowX2 -= incby
            End If
            Dim backimage As Image
            backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
            Me.BackgroundImage = backimage
            Me.Refresh()

            ArrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
            objgraphics.DrawLine(ArrowPen, ArrowX, ArrowY, ArrowX2, ArrowY2)

            ' When no rectangle exists, rect stays the empty RectangleF declared above and the
            ' caption is laid out with it.
            If rectFlag Then
                rect = New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
                objgraphics.FillRectangle(Brushes.White, rect)
            End If

            If textFlag Then
                objgraphics.DrawString(textstring, captionFont, Brushes.Black, rect)
            End If
        End If
        captionFont.Dispose()
        objgraphics.Dispose()
    End Sub

    ''' <summary>
    ''' A right double-click turns dragging on and a left double-click starts outline recording,
    ''' while single clicks turn them off. Windows Forms raises a single-click MouseDown before the
    ''' double-click one, so a double click ends with the flag set.
    ''' </summary>
    Private Sub frm_Figures_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Right And e.Clicks = 2 Then
            Dropon = True
        End If
        If e.Button = MouseButtons.Right And e.Clicks = 1 Then
            Dropon = False
        End If
        If e.Button = MouseButtons.Left And e.Clicks = 1 Then
            OutlineOn = False
        End If
        If e.Button = MouseButtons.Left And e.Clicks = 2 Then
            OutlineOn = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles the rectangle tool. Turning it on marks a rectangle as existing, draws it at its
    ''' stored place and turns on dragging. Turning it off leaves rectFlag and Dropon as they are.
    ''' </summary>
    Private Sub mnuRect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRect.Click

        Dim ObjPen As New Pen(Color.Red, 5)
        Dim objgraphics As Graphics
        objgraphics = Me.CreateGraphics()
        Dim backimage As Image
        backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
        Me.BackgroundImage = backimage
        Me.Refresh()
        TurnArrowOn = False
        TurnTextOn = False

        If TurnRectOn Then
            TurnRectOn = False
        Else
            TurnRectOn = True
            rectFlag = True
            Dim rect As New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
            objgraphics.FillRectangle(Brushes.White, rect)
            objgraphics.DrawRectangle(ObjPen, rectangleX, rectangleY, rectangle_width, rectangle_height)
            Dropon = True
        End If
        objgraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Each wheel event changes the step by exactly 1, whatever the size of Delta, and no lower
    ''' bound is applied; at 0 the arrow keys leave sizes and positions unchanged.
    ''' </summary>
    Private Sub frm_Figures_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        If e.Delta > 0 Then
            incby += 1
        Else
            incby -= 1
        End If
        StatusBar1.Panels(2).Text = "Inc:" & incby
    End Sub

    ''' <summary>
    ''' Turning the arrow tool on anchors its end at the middle of the rectangle's left edge, so a
    ''' rectangle at (100, 40) with height 20 gives (100, 50). CInt rounds halves to even, so height
    ''' 5 gives 2, and heights of 2 or less use the top edge.
    ''' </summary>
    Private Sub MnuArrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuArrow.Click

        Dim ArrowPen As New Pen(Color.Yellow, 7)
        Dim objgraphics As Graphics
        objgraphics = Me.CreateGraphics()
        Dim backimage As Image
        backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
        Me.BackgroundImage = backimage
        Me.Refresh()
        TurnRectOn = False
        TurnTextOn = False

        If TurnArrowOn Then
            TurnArrowOn = False
        Else
            ArrowX2 = rectangleX
            If (rectangle_height > 2) Then
                ArrowY2 = rectangleY + CInt(rectangle_height / 2)
            Else
                ArrowY2 = rectangleY
            End If
            TurnArrowOn = True
            arrowFlag = True
            ArrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
            objgraphics.DrawLine(ArrowPen, ArrowX, ArrowY, ArrowX2, ArrowY2)
            'check for the dround postion on mouse move
            Dropon = True
        End If
        objgraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Removes the arrow from save and replay; its start point is kept and reused when the tool is
    ''' turned on again.
    ''' </summary>
    Private Sub mnuRstArrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRstArrow.Click
        arrowFlag = False
        RunData()
    End Sub

    ''' <summary>
    ''' Removes the rectangle from save and replay. Because RunData draws the caption only with the
    ''' rectangle, the caption also disappears from the replay.
    ''' </summary>
    Private Sub mnuRstRect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRstRect.Click
        rectFlag = False
        RunData()
    End Sub


    ''' <summary>
    ''' Clears only the recorded outline; the shapes and text stay and are redrawn.
    ''' </summary>
    Private Sub ResetDrawOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetDrawOut.Click

        Counter = 0
        ReDim X_Pos(Counter)
        ReDim Y_Pos(Counter)
        ReDim TimesMM(Counter)
        RunData()
    End Sub

    ''' <summary>
    ''' Toggles text mode. Turning it on marks the caption as existing and draws it in the
    ''' rectangle's current bounds, whether or not a rectangle exists.
    ''' </summary>
    Private Sub mnuEnterText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEnterText.Click

        Dim objgraphics As Graphics
        objgraphics = Me.CreateGraphics()
        Dim backimage As Image
        backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
        Me.BackgroundImage = backimage
        Me.Refresh()
        TurnArrowOn = False
        TurnRectOn = False

        If TurnTextOn Then
            TurnTextOn = False
        Else
            TurnTextOn = True
            textFlag = True
            Dim captionFont As New Font("Arial", 14, FontStyle.Bold)
            Dim rect As New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
            objgraphics.FillRectangle(Brushes.White, rect)
            objgraphics.DrawString(textstring, captionFont, Brushes.Black, rect)
            Dropon = True
            captionFont.Dispose()
        End If
        objgraphics.Dispose()
    End Sub

    ''' <summary>
    ''' While text mode is on, typed characters edit textstring, which starts as the placeholder
    ''' text, so typing appends to it until it is backspaced away. Only spaces, backspace, letters,
    ''' digits and punctuation are handled, and other characters such as symbols change nothing and
    ''' cause no redraw.
    ''' </summary>
    Private Sub frm_Figures_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim ObjPen As New Pen(Color.Red, 5)
        Dim ArrowPen As New Pen(Color.Yellow, 7)
        Dim objgraphics As Graphics
        objgraphics = Me.CreateGraphics()
        Dim captionFont As New Font("Arial", 14, FontStyle.Bold)
        Dim rect As New RectangleF
        If TurnTextOn Then
            Dim foundKey As Boolean

            foundKey = False
            If Asc(e.KeyChar) = 32 Then 'Check Spaces
                textstring = textstring & (e.KeyChar)
                foundKey = True
            End If
            ' Backspace on an empty string is ignored; Mid keeps the first Len - 1 characters.
            If Asc(e.KeyChar) = 8 And Not Len(textstring) = 0 Then 'Check for a backspace
                textstring = Mid(textstring, 1, Len(textstring) - 1)
                foundKey = True
            End If

            If Char.IsLetterOrDigit(e.KeyChar) Then 'Check for letters and digits
                textstring = textstring & (e.KeyChar)
                foundKey = True
            End If

            If Char.IsPunctuation(e.KeyChar) Then
                textstring = textstring & (e.KeyChar)
                foundKey = True
            End If

            If foundKey Then

                Dim backimage As Image
                backimage = Image.FromFile(g_clsAppInfo.IPR_GIFS & backgroundfilename)
                Me.BackgroundImage = backimage
                Me.Refresh()

                If arrowFlag Then
                    ArrowPen.StartCap = Drawing2D.LineCap.ArrowAnchor
                    objgraphics.DrawLine(ArrowPen, ArrowX, ArrowY, ArrowX2, ArrowY2)
                End If
                If rectFlag Then
                    rect = New RectangleF(rectangleX, rectangleY, rectangle_width, rectangle_height)
                    objgraphics.FillRectangle(Brushes.White, rect)
                    objgraphics.DrawRectangle(ObjPen, rectangleX, rectangleY, rectangle_width, rectangle_height)
                End If
                ' rect is set only inside the rectFlag branch, so it is empty when no rectangle
                ' exists.
                objgraphics.DrawString(textstring, captionFont, Brushes.Black, rect)
            End If
        End If
        objgraphics.Dispose()
        captionFont.Dispose()
    End Sub

    Private Sub MnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class
