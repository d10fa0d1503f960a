' Lets the user choose the start and end cells of a print range from the shared text grid, and
' previews both ends before printing. Load copies the globals prtStartrow, prtStartcol, prtEndrow
' and prtEndcol into four up-down controls. Each control's ValueChanged and Leave handlers write
' its value back to its global and call RefreshDisplay. RefreshDisplay reads cells from
' g_clstxtboxes and draws a start window at y 101 and an end window at y 301, in the layout
' selected by char_display, asc_display or line_display. Print and Cancel set print_ok or
' cancel_it and close the form, leaving those flags and the range globals for the caller.
Partial Public Class frm_Printsettings
    ''' <summary>
    ''' Stays False until Load has set the controls from the globals. Every row and column handler
    ''' does nothing while it is False, so the ValueChanged events raised by Load's own assignments
    ''' neither write back to the globals nor redraw.
    ''' </summary>
    Private turnoff As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub UpDwnTransparency_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDwnTransparency.ValueChanged

        ' Only stores the alpha and does not redraw, so the new value shows on the next
        ' RefreshDisplay, from a paint or a range change. Color.FromArgb below rejects an alpha
        ' outside 0 to 255, so the control's range must stay inside it.
        dimvalue = UpDwnTransparency.Value
    End Sub
    ''' <summary>
    ''' Draws both preview windows onto the form with a Graphics from CreateGraphics, reusing one
    ''' brush whose colour is reset for each cell. Each window starts from its chosen cell but is
    ''' shifted back, not cut short, when it would run past the last column or row. The chosen cell
    ''' itself is filled gray at alpha dimvalue. The three modes are separate If blocks, each ending
    ''' by disposing its fonts and the Graphics.
    ''' </summary>
    Public Sub RefreshDisplay()
        Dim g As Graphics, fcolor As Color, i As Integer
        Dim boxheight As Integer, boxwidth As Integer, realhorzspacing As Integer, realvertspacing As Integer, Fnt_Color As Color

        Dim cell_red_color As Integer, TransparentColor As Boolean
        Dim gridrow As Integer, windowrow As Integer, cell_green_color As Integer, cell_blue_color As Integer
        Dim cell_background_color As Color, brshSolid As New SolidBrush(Color.White)
        Dim chartxt As String, c As Integer, x As Integer, y As Integer, horizontal As Integer, vertical As Integer
        Dim pr_font As Font, pr_fontsmall As Font
        g = Me.CreateGraphics()
        If char_display = True Then
            'Character Text for Display
            g_clstxtboxes.Return_Print_Info(horizontal, vertical, boxheight, boxwidth, Fnt_Color, fcolor, realhorzspacing, realvertspacing)
            pr_font = New Font("Arial", 12, GraphicsUnit.Pixel)
            horizontal = 24
            x = horizontal
            vertical = 101
            y = vertical
            c = prtStartcol
            ' Keeps 28 cells inside the row. With LongestColumn 100, any start column from 72 up
            ' begins at 73, drawing columns 73 to 100. A file narrower or shorter than a window is
            ' shown whole, from column and row 1.
            If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
            gridrow = prtStartrow
            ' Keeps six rows inside the grid, as the end window below does.
            If gridrow >= g_clstxtboxes.LongestRow - 6 Then gridrow = Math.Max(1, g_clstxtboxes.LongestRow - 6)
            ' Draws up to six rows of up to 28 boxes, and a grid with fewer rows or columns draws
            ' only what it has. With LongestRow 4 the clamp above gives row 1, and rows 1 to 4 are
            ' drawn.
            For windowrow = 1 To Math.Min(6, g_clstxtboxes.LongestRow)
                For i = 1 To Math.Min(28, g_clstxtboxes.LongestColumn)
                    ' The cell colour comes back through ByRef arguments. A transparent cell is
                    ' filled black at alpha dimvalue, and its character is drawn in white, as is
                    ' the chosen cell's.
                    g_clstxtboxes.Return_Color_Info(gridrow, c, cell_red_color, cell_green_color, cell_blue_color, TransparentColor)
                    If TransparentColor = False Then
                        cell_background_color = Color.FromArgb(dimvalue, cell_red_color, cell_green_color, cell_blue_color)
                    Else
                        cell_background_color = Color.FromArgb(dimvalue, 0, 0, 0)
                    End If
                    'If Cell Current then same color as FColor or Current Cntrl is it's back color change border
                    If prtStartcol = c And gridrow = prtStartrow Then
                        cell_background_color = Color.FromArgb(dimvalue, 128, 128, 128)
                    End If
                    brshSolid.Color = cell_background_color
                    g.FillRectangle(brshSolid, x, y, boxwidth, boxheight)
                    'Set border to black
                    g.DrawRectangle(Pens.Black, New Rectangle(x, y, boxwidth, boxheight))
                    ' A zero code leaves the box blank.
                    If g_clstxtboxes.ASC_Matrix(gridrow, c) <> 0 Then
                        If TransparentColor = True Or prtStartcol = c And gridrow = prtStartrow Then
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.White, x + 2, y)
                        Else
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.Black, x + 2, y)
                        End If
                    Else
                        g.DrawString(" ", pr_font, Brushes.Black, x + 2, y)
                    End If
                    c = c + 1
                    x = x + realhorzspacing + boxwidth
                Next i
                ' Each new row restarts at the same clamped column, so all rows show the same
                ' column span.
                c = prtStartcol
                If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
                gridrow = gridrow + 1
                y = y + realvertspacing + boxheight
                x = horizontal
            Next windowrow
            horizontal = 24
            x = horizontal
            vertical = 301
            y = vertical
            ' The end window repeats the start window's drawing for prtEndcol and prtEndrow with
            ' the same clamps, and marks its own chosen cell in gray.
            c = prtEndcol
            If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
            gridrow = prtEndrow
            If gridrow >= g_clstxtboxes.LongestRow - 6 Then gridrow = Math.Max(1, g_clstxtboxes.LongestRow - 6)
            For windowrow = 1 To Math.Min(6, g_clstxtboxes.LongestRow)
                For i = 1 To Math.Min(28, g_clstxtboxes.LongestColumn)
                    g_clstxtboxes.Return_Color_Info(gridrow, c, cell_red_color, cell_green_color, cell_blue_color, TransparentColor)
                    If TransparentColor = False Then
                        cell_background_color = Color.FromArgb(dimvalue, cell_red_color, cell_green_color, cell_blue_color)
                    Else
                        cell_background_color = Color.FromArgb(dimvalue, 0, 0, 0)
                    End If
                    'If Cell Current then same color as FColor or Current Cntrl is it's back color change border
                    If prtEndcol = c And gridrow = prtEndrow Then
                        cell_background_color = Color.FromArgb(dimvalue, 128, 128, 128)
                    End If
                    brshSolid.Color = cell_background_color
                    g.FillRectangle(brshSolid, x, y, boxwidth, boxheight)
                    'Set border to black
                    g.DrawRectangle(Pens.Black, New Rectangle(x, y, boxwidth, boxheight))
                    If g_clstxtboxes.ASC_Matrix(gridrow, c) <> 0 Then
                        If TransparentColor = True Or prtEndcol = c And gridrow = prtEndrow Then
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.White, x + 2, y)
                        Else
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.Black, x + 2, y)
                        End If
                    Else
                        g.DrawString(" ", pr_font, Brushes.Black, x + 2, y)
                    End If

                    x = x + realhorzspacing + boxwidth
                    c = c + 1
                Next i
                c = prtEndcol
                If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
                gridrow = gridrow + 1
                y = y + realvertspacing + boxheight
                x = horizontal
            Next windowrow
            pr_font.Dispose()
            g.Dispose()
        End If
        If asc_display = True Then
            'Character Text for Display
            g_clstxtboxes.Return_Print_Info(horizontal, vertical, boxheight, boxwidth, Fnt_Color, fcolor, realhorzspacing, realvertspacing)
            pr_font = New Font("Arial", 12, GraphicsUnit.Pixel)
            ' A smaller font for the numeric code drawn in a second box under each character.
            pr_fontsmall = New Font("Arial", 9.5, GraphicsUnit.Pixel)
            horizontal = 24
            x = horizontal
            vertical = 101
            y = vertical
            c = prtStartcol
            If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
            gridrow = prtStartrow
            ' Each grid row takes two stacked boxes here, so only three rows fit, and the clamp
            ' keeps three rows in the grid. With LongestRow 20, any start row of 17 or more begins
            ' at 17 and shows rows 17 to 19.
            If gridrow >= g_clstxtboxes.LongestRow - 3 Then gridrow = Math.Max(1, g_clstxtboxes.LongestRow - 3)
            ' Steps through 1, 3 and 5, so the loop runs at most three times. A one-row grid gives
            ' Min(6, 2) = 2 and a single pass.
            For windowrow = 1 To Math.Min(6, 2 * g_clstxtboxes.LongestRow) Step 2
                For i = 1 To Math.Min(28, g_clstxtboxes.LongestColumn)
                    g_clstxtboxes.Return_Color_Info(gridrow, c, cell_red_color, cell_green_color, cell_blue_color, TransparentColor)
                    If TransparentColor = False Then
                        cell_background_color = Color.FromArgb(dimvalue, cell_red_color, cell_green_color, cell_blue_color)
                    Else
                        cell_background_color = Color.FromArgb(dimvalue, 0, 0, 0)
                    End If
                    'If Cell Current then same color as FColor or Current Cntrl is it's back color change border
                    If prtStartcol = c And gridrow = prtStartrow Then
                        cell_background_color = Color.FromArgb(dimvalue, 128, 128, 128)
                    End If
                    brshSolid.Color = cell_background_color
                    g.FillRectangle(brshSolid, x, y, boxwidth, boxheight)
                    ' The box directly under the character box holds the cell's numeric code, in
                    ' the same colour.
                    g.FillRectangle(brshSolid, x, y + boxheight, boxwidth, boxheight)
                    'Set border to black
                    g.DrawRectangle(Pens.Black, New Rectangle(x, y, boxwidth, boxheight))
                    g.DrawRectangle(Pens.Black, New Rectangle(x, y + boxheight, boxwidth, boxheight))
                    If g_clstxtboxes.ASC_Matrix(gridrow, c) <> 0 Then
                        If TransparentColor = True Or prtStartcol = c And gridrow = prtStartrow Then
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.White, x + 2, y)
                        Else
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.Black, x + 2, y)
                        End If
                        If TransparentColor = True Or prtStartcol = c And gridrow = prtStartrow Then
                            ' Str gives a non-negative number a leading space. The code text
                            ' starts 3 pixels left of the box here, while in the zero case below
                            ' it starts 1 pixel right.
                            g.DrawString(Str(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_fontsmall, Brushes.White, x - 3, y + boxheight + 2)
                        Else
                            g.DrawString(Str(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_fontsmall, Brushes.Black, x - 3, y + boxheight + 2)
                        End If
                    Else
                        g.DrawString(" ", pr_font, Brushes.Black, x + 2, y)
                        g.DrawString(Str(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_fontsmall, Brushes.Black, x + 1, y + boxheight + 2)
                    End If
                    c = c + 1
                    x = x + realhorzspacing + boxwidth
                Next i
                c = prtStartcol
                If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
                gridrow = gridrow + 1
                ' Advances past both boxes of the row, their two spacings and 4 extra pixels. With
                ' boxheight 20 and realvertspacing 2, that is 48 pixels per grid row.
                y = y + realvertspacing + boxheight + realvertspacing + boxheight + 4
                x = horizontal
            Next windowrow
            'First boxes innitial values
            horizontal = 24
            x = horizontal
            vertical = 301
            y = vertical
            ' The end window uses the same three-row layout and clamps, anchored on prtEndcol and
            ' prtEndrow, from y 301.
            c = prtEndcol
            If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
            gridrow = prtEndrow
            If gridrow >= g_clstxtboxes.LongestRow - 3 Then gridrow = Math.Max(1, g_clstxtboxes.LongestRow - 3)
            'For Lower Box row display
            For windowrow = 1 To Math.Min(6, 2 * g_clstxtboxes.LongestRow) Step 2
                For i = 1 To Math.Min(28, g_clstxtboxes.LongestColumn)
                    g_clstxtboxes.Return_Color_Info(gridrow, c, cell_red_color, cell_green_color, cell_blue_color, TransparentColor)
                    If TransparentColor = False Then
                        cell_background_color = Color.FromArgb(dimvalue, cell_red_color, cell_green_color, cell_blue_color)
                    Else
                        cell_background_color = Color.FromArgb(dimvalue, 0, 0, 0)
                    End If
                    'If Cell Current then same color as FColor or Current Cntrl is it's back color change border
                    If prtEndcol = c And gridrow = prtEndrow Then
                        cell_background_color = Color.FromArgb(dimvalue, 128, 128, 128)
                    End If
                    brshSolid.Color = cell_background_color
                    g.FillRectangle(brshSolid, x, y, boxwidth, boxheight)
                    g.FillRectangle(brshSolid, x, y + boxheight, boxwidth, boxheight)
                    'Set border to black
                    g.DrawRectangle(Pens.Black, New Rectangle(x, y, boxwidth, boxheight))
                    g.DrawRectangle(Pens.Black, New Rectangle(x, y + boxheight, boxwidth, boxheight))
                    If g_clstxtboxes.ASC_Matrix(gridrow, c) <> 0 Then
                        If TransparentColor = True Or prtEndcol = c And gridrow = prtEndrow Then
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.White, x + 2, y)
                        Else
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_font, Brushes.Black, x + 2, y)
                        End If
                        If TransparentColor = True Or prtEndcol = c And gridrow = prtEndrow Then
                            g.DrawString(Str(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_fontsmall, Brushes.White, x - 3, y + boxheight + 2)
                        Else
                            g.DrawString(Str(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_fontsmall, Brushes.Black, x - 3, y + boxheight + 2)
                        End If
                    Else
                        g.DrawString(" ", pr_font, Brushes.Black, x + 2, y)
                        g.DrawString(Str(g_clstxtboxes.ASC_Matrix(gridrow, c)), pr_fontsmall, Brushes.Black, x + 1, y + boxheight + 2)
                    End If
                    x = x + realhorzspacing + boxwidth
                    c = c + 1
                Next i
                c = prtEndcol
                If c >= g_clstxtboxes.LongestColumn - 28 Then c = Math.Max(1, g_clstxtboxes.LongestColumn - 27)
                gridrow = gridrow + 1
                y = y + realvertspacing + boxheight + realvertspacing + boxheight + 4
                x = horizontal
            Next windowrow
            pr_font.Dispose()
            pr_fontsmall.Dispose()
            g.Dispose()
        End If
        If line_display = True Then
            'Character Text for Display
            g_clstxtboxes.Return_Print_Info(horizontal, vertical, boxheight, boxwidth, Fnt_Color, fcolor, realhorzspacing, realvertspacing)
            pr_font = New Font("Arial", 12, GraphicsUnit.Pixel)
            horizontal = 24
            x = horizontal
            vertical = 101
            y = vertical
            c = 1
            gridrow = prtStartrow
            ' Uses the same six-row clamp as the character view.
            If gridrow >= g_clstxtboxes.LongestRow - 6 Then gridrow = Math.Max(1, g_clstxtboxes.LongestRow - 6)
            For windowrow = 1 To Math.Min(6, g_clstxtboxes.LongestRow)
                chartxt = ""
                ' Line view reads up to 60 columns from column 1 and ignores the column settings.
                ' That is why Load hides the column controls in this mode.
                For i = 1 To Math.Min(60, g_clstxtboxes.LongestColumn)
                    If g_clstxtboxes.ASC_Matrix(gridrow, c) <> 0 Then
                        chartxt = chartxt & Chr(g_clstxtboxes.ASC_Matrix(gridrow, c))
                    Else
                        chartxt = chartxt & " "
                    End If
                    c = c + 1
                Next i
                'If Lines just draw start box with gray background
                If gridrow = prtStartrow Then
                    cell_background_color = Color.FromArgb(dimvalue, 128, 128, 128)
                Else
                    cell_background_color = g_clstxtboxes.GetCellsColor
                End If
                brshSolid.Color = cell_background_color
                ' Each line is one 450-pixel-wide box with black text, whatever its background.
                g.FillRectangle(brshSolid, x, y, 450, boxheight)
                'Set border to black
                g.DrawRectangle(Pens.Black, x, y, 450, boxheight)
                g.DrawString(chartxt, pr_font, Brushes.Black, x + 2, y)

                c = 1
                gridrow = gridrow + 1
                y = y + realvertspacing + boxheight
                x = horizontal
            Next windowrow
            horizontal = 24
            x = horizontal
            vertical = 301
            y = vertical
            c = 1
            ' The end window for prtEndrow is built like the start window, but from y 301.
            gridrow = prtEndrow
            If gridrow >= g_clstxtboxes.LongestRow - 6 Then gridrow = Math.Max(1, g_clstxtboxes.LongestRow - 6)
            For windowrow = 1 To Math.Min(6, g_clstxtboxes.LongestRow)
                chartxt = ""
                For i = 1 To Math.Min(60, g_clstxtboxes.LongestColumn)
                    If g_clstxtboxes.ASC_Matrix(gridrow, c) <> 0 Then
                        chartxt = chartxt & Chr(g_clstxtboxes.ASC_Matrix(gridrow, c))
                    Else
                        chartxt = chartxt & " "
                    End If
                    c = c + 1
                Next i
                'If Lines just draw start box with gray background
                If gridrow = prtEndrow Then
                    cell_background_color = Color.FromArgb(dimvalue, 128, 128, 128)
                Else
                    cell_background_color = g_clstxtboxes.GetCellsColor
                End If
                brshSolid.Color = cell_background_color
                g.FillRectangle(brshSolid, x, y, 450, boxheight)
                'Set border to black
                g.DrawRectangle(Pens.Black, x, y, 450, boxheight)
                g.DrawString(chartxt, pr_font, Brushes.Black, x + 2, y)
                c = 1
                gridrow = gridrow + 1

                y = y + realvertspacing + boxheight
                x = horizontal
            Next windowrow
            pr_font.Dispose()
            g.Dispose()
        End If
        ' The brush is shared by all three modes and disposed once after them.
        brshSolid.Dispose()

    End Sub

    Private Sub frm_Printsettings_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Each repaint draws both previews again over the newly painted form.
        RefreshDisplay()


    End Sub


    Private Sub frm_Printsettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The maxima are set before the values because assigning a NumericUpDown Value outside its
        ' Minimum to Maximum throws ArgumentOutOfRangeException. The globals must therefore
        ' already lie inside these bounds: the end row up to LongestRow - 1 and the start row up
        ' to LongestRow - 2.
        UpDwnEndRow.Maximum = g_clstxtboxes.LongestRow - 1
        UpDwnStartRow.Maximum = g_clstxtboxes.LongestRow - 2
        UpDwnEndCol.Maximum = g_clstxtboxes.LongestColumn
        UpDwnStartCol.Maximum = g_clstxtboxes.LongestColumn
        UpDwnStartRow.Value = prtStartrow
        UpDwnStartCol.Value = prtStartcol
        UpDwnEndRow.Value = prtEndrow
        UpDwnEndCol.Value = prtEndcol
        ' Enabled only after all four values are assigned, so the ValueChanged events from those
        ' assignments are ignored.
        turnoff = True
        ' Cleared on every load, so only a Print click in this session leaves it True.
        print_ok = False
        ' Line view ignores columns, so their labels and controls are hidden. The other modes show
        ' them again.
        If line_display = True Then
            Label4.Visible = False
            Label2.Visible = False
            UpDwnEndCol.Visible = False
            UpDwnStartCol.Visible = False
        Else
            Label4.Visible = True
            Label2.Visible = True
            UpDwnEndCol.Visible = True
            UpDwnStartCol.Visible = True

        End If

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Sets only the cancel flag and closes, so print_ok keeps the False given to it in Load.
        cancel_it = True
        Me.Close()
    End Sub
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        ' print_ok stays True after the form closes, and the range globals hold the last values
        ' chosen.
        print_ok = True
        Me.Close()
    End Sub


    Private Sub UpDwnEndCol_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDwnEndCol.ValueChanged
        If turnoff = True Then
            ' Column changes redraw without adjusting any other control, so nothing here keeps the
            ' start column at or before the end column.
            prtEndcol = UpDwnEndCol.Value
            RefreshDisplay()

        End If
    End Sub

    Private Sub UpDwnEndRow_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDwnEndRow.ValueChanged
        If turnoff = True Then
            prtEndrow = UpDwnEndRow.Value
            RefreshDisplay()
            ' Caps the start row at the new end row, so the start row cannot be set past it.
            UpDwnStartRow.Maximum = UpDwnEndRow.Value
        End If
    End Sub
    Private Sub UpDwnStartRow_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDwnStartRow.ValueChanged
        If turnoff = True Then
            prtStartrow = UpDwnStartRow.Value
            RefreshDisplay()
            ' Raising the end row's Minimum keeps the end row at or after the start row. If the
            ' end row's value was lower, NumericUpDown raises it to the new minimum, which runs
            ' UpDwnEndRow_ValueChanged and updates prtEndrow.
            UpDwnEndRow.Minimum = UpDwnStartRow.Value
        End If
    End Sub
    Private Sub UpDwnStartCol_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDwnStartCol.ValueChanged
        If turnoff = True Then
            prtStartcol = UpDwnStartCol.Value
            RefreshDisplay()
        End If
    End Sub

    Private Sub UpDwnEndCol_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDwnEndCol.Leave
        If turnoff = True Then
            ' Repeats the ValueChanged work when focus leaves the control, storing the value it
            ' now holds and redrawing.
            prtEndcol = UpDwnEndCol.Value
            RefreshDisplay()
        End If
    End Sub

    Private Sub UpDwnEndRow_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDwnEndRow.Leave
        If turnoff = True Then
            prtEndrow = UpDwnEndRow.Value
            RefreshDisplay()
            ' Keeps the same start-row cap as the ValueChanged handler.
            UpDwnStartRow.Maximum = UpDwnEndRow.Value
        End If
    End Sub
    Private Sub UpDwnStartRow_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDwnStartRow.Leave
        If turnoff = True Then
            prtStartrow = UpDwnStartRow.Value
            RefreshDisplay()
            ' Keeps the same end-row floor as the ValueChanged handler.
            UpDwnEndRow.Minimum = UpDwnStartRow.Value
        End If
    End Sub
    Private Sub UpDwnStartCol_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDwnStartCol.Leave
        If turnoff = True Then
            ' Stores the start column and redraws, as the ValueChanged handler does.
            prtStartcol = UpDwnStartCol.Value
            RefreshDisplay()
        End If
    End Sub
End Class
