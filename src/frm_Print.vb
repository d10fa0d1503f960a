Option Explicit On 
Option Strict Off

Imports System.Drawing.Printing


''' <summary>
''' Window that shows the grid from g_clstxtboxes in one of three views and prints the chosen view.
''' The view is set through the flags in prog_global_values, and printing resumes page by page from
''' printrow and printcol.
''' </summary>
Public Class frm_Print
    Dim posx, posy As Integer
    Dim printrow As Integer
    Dim printcol As Integer
    Dim current_page As Integer
    ''' <summary>
    ''' One PageSettings object is given to the page setup dialog and then to PrintDocument1, so
    ''' choices made in Page Setup carry into the next print.
    ''' </summary>
    Dim PrintPageSettings As New PageSettings
    Dim StringToPrint As String
    ''' <summary>
    ''' In line printing, wrapping is measured with this font but the text is drawn with the 12
    ''' pixel Arial font. Changing either one moves where printed lines break.
    ''' </summary>
    Dim PrintFont As New System.Drawing.Font("Arial", 10)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub mnuPrintFrm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintFrm.Click
        ' Load resets print_form to False, so it is True only after this item has closed the
        ' window.
        prog_global_values.print_form = True
        Me.Close()
    End Sub

    Private Sub mnuPrintChars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintChars.Click
        ' Exactly one view flag is True after this, which RefreshDisplay relies on.
        prog_global_values.char_display = True
        prog_global_values.asc_display = False
        prog_global_values.line_display = False
        prog_global_values.clear_display = False
        posx = 1
        posy = 1
        RefreshDisplay()
        MnuPrint.Enabled = True
        mnuPrintFrm.Enabled = True

    End Sub
    ''' <summary>
    ''' Drawing done through CreateGraphics is not kept, so a resize needs a full redraw.
    ''' </summary>
    Private Sub frm_Print_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        RefreshDisplay()
    End Sub

    Private Sub frm_Print_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        prog_global_values.print_form = False
        ' Row indices run from 1 to LongestRow - 1, matching the loop bound in RefreshDisplay.
        ' Columns are read from the scroll value up to LongestColumn - 1.
        VScrollBar1.Maximum = g_clstxtboxes.LongestRow - 1
        HScrollBar1.Maximum = g_clstxtboxes.LongestColumn
        VScrollBar1.Minimum = 1
        HScrollBar1.Minimum = 1
        ' dimvalue is the alpha of every cell fill; 255 makes fills fully opaque.
        dimvalue = 255
        printrow = 1
        StringToPrint = ""

        ' By default the whole grid is in the print range. MnuPrint_Click later moves the start to
        ' the scroll position.
        prtStartrow = 1
        prtStartcol = 1
        prtEndrow = g_clstxtboxes.LongestRow - 1
        prtEndcol = g_clstxtboxes.LongestColumn

        ' Print stays off until a view is chosen. With no display flag set, PrintPage draws
        ' nothing and leaves HasMorePages at its default of False.
        MnuPrint.Enabled = False
        prog_global_values.char_display = False
        prog_global_values.asc_display = False
        prog_global_values.line_display = False
        ' With only clear_display set, RefreshDisplay just clears the form.
        prog_global_values.clear_display = True
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Draws straight onto the form through CreateGraphics, so nothing is kept between paints;
    ''' Paint, Resize and both scroll bars call this to redraw. At most one of char_display,
    ''' asc_display and line_display may be True. Each branch disposes g, so a later branch, or the
    ''' clear_display branch, would use the disposed object.
    ''' </summary>
    Sub RefreshDisplay()
        Dim g As System.Drawing.Graphics
        g = CreateGraphics()
        Dim myFont As New System.Drawing.Font("Arial", 10)
        Dim margintop, xheight As Integer
        Dim c_red, c_green, c_blue, xincr, yincr, xstartpos, ystartpos As Integer
        Dim color_cell As System.Drawing.Color
        Dim fillbrush As System.Drawing.SolidBrush
        fillbrush = New SolidBrush(Color.White)
        Dim Return_Color_flag As Boolean
        Dim Fms As New System.Drawing.StringFormat
        Dim totalcell_color As System.Drawing.Color
        Dim cell_color As System.Drawing.Color
        Dim cell_width, cell_height, spacing_width, spacing_depth As Integer


        If prog_global_values.char_display Then  ' display charaters

            g.Clear(Color.White)

            ' get printing information

            g_clstxtboxes.Return_Print_Info(margintop, xheight, cell_height, cell_width, totalcell_color, cell_color, spacing_width, spacing_depth)
            ' Vertical text lets each column label fit inside one cell width.
            Fms.FormatFlags = StringFormatFlags.DirectionVertical
            Dim myfont1 As New System.Drawing.Font("Arial", 12, GraphicsUnit.Pixel)
            Dim myfont2 As New System.Drawing.Font("Arial", 9, GraphicsUnit.Pixel)

            ' get display area 

            margintop = margintop - 10
            ' margintop becomes the left edge of the first cell and xheight its top. Example: if
            ' Return_Print_Info gives 60 and 80, the first cell is drawn at (50, 60). That leaves
            ' x below 50 for row labels, drawn at x 10, and y below 60 for column labels.
            xstartpos = margintop
            xheight = xheight - 20
            ystartpos = xheight

            ' xincr is the row index and yincr the column index. The scroll bar values give the
            ' first row and column shown.
            xincr = VScrollBar1.Value
            Do
                ' start drawing at column 2 so there is room for column numbers.
                yincr = HScrollBar1.Value
                g.DrawString("Row - " & Trim(Str(xincr)), myfont2, Brushes.Black, 10, ystartpos)
                Do

                    ' return the specific color of the cell.
                    g_clstxtboxes.Return_Color_Info(xincr, yincr, c_red, c_green, c_blue, Return_Color_flag)


                    ' if the cell was not assigned a color then use the cells default color.
                    ' if the cell has a color then be sure the cell has colordisplay = true since 
                    ' by default it is set to false
                    If Return_Color_flag = False Then
                        ' When Return_Color_flag is False the cell takes the returned colour. When
                        ' True it is filled black and its character is drawn in white below, so
                        ' the text stays readable.
                        color_cell = System.Drawing.Color.FromArgb(dimvalue, c_red, c_green, c_blue)
                    Else
                        color_cell = System.Drawing.Color.FromArgb(dimvalue, 0, 0, 0)
                    End If
                    fillbrush.Color = color_cell

                    ' color cell.
                    g.FillRectangle(fillbrush, xstartpos, ystartpos, cell_width, cell_height)

                    ' write column number at top of display
                    g.DrawString("Col - " & Trim(Str(yincr)), myFont, Brushes.Black, xstartpos, 10, Fms)

                    ' draw lines bounding cell.
                    g.DrawRectangle(Pens.Black, xstartpos, ystartpos, cell_width, cell_height)

                    'draw character for cell if it exists.
                    If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                        If Return_Color_flag = True Then
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont1, Brushes.White, xstartpos + 2, ystartpos)

                        Else
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont1, Brushes.Black, xstartpos + 2, ystartpos)
                        End If
                    Else
                        ' A code of 0 marks an empty cell, which draws as a space.
                        g.DrawString(" ", myfont1, Brushes.Black, xstartpos + 2, ystartpos)
                    End If

                    ' increment the position of the cell being written.
                    xstartpos = xstartpos + spacing_width + cell_width
                    ' The test is made after the cell is drawn, so at least one column is always
                    ' drawn and the last may run past the edge. Me.Width includes the border and
                    ' scroll bar. The last column shown is LongestColumn - 1. Example: cell width
                    ' 20 and spacing 2 give 22 pixels per column.
                    yincr = yincr + 1

                    'check to see if drawing area has room for another column and that another column exists.
                    ' if not then exit the loop.
                    If xstartpos <= Me.Width And yincr < g_clstxtboxes.LongestColumn Then
                    Else
                        Exit Do
                    End If

                Loop

                ' increment  the next row and start the first colum.
                ystartpos = ystartpos + spacing_depth + cell_height
                xstartpos = margintop
                ' Rows shown end at LongestRow - 1, which matches the maximum set on VScrollBar1
                ' in Load.
                xincr = xincr + 1

                ' check to see if drawing area has anymore room for another row and that another row exists.
                ' if not then exit the loop.
                If ystartpos <= Me.Height And xincr < g_clstxtboxes.LongestRow Then
                Else
                    Exit Do
                End If
            Loop

            myfont1.Dispose()
            myfont2.Dispose()
            g.Dispose()
        End If

        ' asc display is accomplished exactly the same way except for one change which is commented below

        If prog_global_values.asc_display Then  ' display charaters

            g.Clear(Color.White)

            g_clstxtboxes.Return_Print_Info(margintop, xheight, cell_height, cell_width, totalcell_color, cell_color, spacing_width, spacing_depth)
            Fms.FormatFlags = StringFormatFlags.DirectionVertical
            Dim myfont1 As New System.Drawing.Font("Arial", 12, GraphicsUnit.Pixel)
            Dim myfont2 As New System.Drawing.Font("Arial", 9, GraphicsUnit.Pixel)

            Dim myfont3 As New System.Drawing.Font("Arial", 8.45, GraphicsUnit.Pixel)
            margintop = margintop - 10
            xstartpos = margintop
            xheight = xheight - 20
            ystartpos = xheight
            xincr = VScrollBar1.Value
            Do
                ' start drawing at column 2 so there is room for column numbers.
                yincr = HScrollBar1.Value
                g.DrawString("Row - " & Trim(Str(xincr)), myfont2, Brushes.Black, 10, ystartpos)
                Do

                    ' return the specific color of the cell.
                    g_clstxtboxes.Return_Color_Info(xincr, yincr, c_red, c_green, c_blue, Return_Color_flag)


                    ' if the cell was not assigned a color then use the cells default color.
                    ' if the cell has a color then be sure the cell has colordisplay = true since 
                    ' by default it is set to false
                    If Return_Color_flag = False Then
                        color_cell = System.Drawing.Color.FromArgb(dimvalue, c_red, c_green, c_blue)
                    Else
                        color_cell = System.Drawing.Color.FromArgb(dimvalue, 0, 0, 0)
                    End If
                    fillbrush.Color = color_cell

                    ' color cell.
                    g.FillRectangle(fillbrush, xstartpos, ystartpos, cell_width, cell_height)

                    ' write column number at top of display
                    g.DrawString("Col - " & Trim(Str(yincr)), myFont, Brushes.Black, xstartpos, 10, Fms)

                    ' draw lines bounding cell.
                    g.DrawRectangle(Pens.Black, xstartpos, ystartpos, cell_width, cell_height)

                    'draw character for cell if it exists.
                    If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                        If Return_Color_flag = True Then
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont1, Brushes.White, xstartpos + 2, ystartpos)

                        Else
                            g.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont1, Brushes.Black, xstartpos + 2, ystartpos)
                        End If
                    Else
                        g.DrawString(" ", myfont1, Brushes.Black, xstartpos + 2, ystartpos)
                    End If

                    ' increment the position of the cell being written.
                    xstartpos = xstartpos + spacing_width + cell_width
                    yincr = yincr + 1

                    'check to see if drawing area has room for another column and that another column exists.
                    ' if not then exit the loop.
                    If xstartpos <= Me.Width And yincr < g_clstxtboxes.LongestColumn Then
                    Else
                        Exit Do
                    End If

                Loop

                ' increment  the next row and start the first colum.
                ystartpos = ystartpos + spacing_depth + cell_height
                xstartpos = margintop

                ' The code band repeats the same row. The column index starts over from the first
                ' shown column, and xincr stays unchanged until both bands are drawn.
                yincr = HScrollBar1.Value
                g.DrawString("ASC - " & Trim(Str(xincr)), myfont2, Brushes.Black, 10, ystartpos)

                Do

                    ' return the specific color of the cell.
                    g_clstxtboxes.Return_Color_Info(xincr, yincr, c_red, c_green, c_blue, Return_Color_flag)

                    ' if the cell was not assigned a color then use the cells default color.
                    ' if the cell has a color then be sure the cell has colordisplay = true since 
                    ' by default it is set to false
                    If Return_Color_flag = False Then
                        color_cell = System.Drawing.Color.FromArgb(dimvalue, c_red, c_green, c_blue)
                    Else
                        color_cell = System.Drawing.Color.FromArgb(dimvalue, 0, 0, 0)
                    End If
                    fillbrush.Color = color_cell

                    ' color cell.
                    g.FillRectangle(fillbrush, xstartpos, ystartpos, cell_width, cell_height)

                    ' draw lines bounding cell.
                    g.DrawRectangle(Pens.Black, xstartpos, ystartpos, cell_width, cell_height)

                    'draw character for cell if it exists.
                    If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                        If Return_Color_flag = True Then
                            ' Str puts a leading space before a non-negative number, so the text
                            ' starts one space to the right of the x given. Zero codes are drawn
                            ' here too, unlike in the character band.
                            g.DrawString(Str(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont3, Brushes.White, xstartpos - 2, ystartpos + 4)

                        Else
                            g.DrawString(Str(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont3, Brushes.Black, xstartpos - 2, ystartpos + 4)
                        End If
                    Else
                        g.DrawString(Str(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont3, Brushes.Black, xstartpos + 5, ystartpos + 4)

                    End If

                    ' increment the position of the cell being written.
                    xstartpos = xstartpos + spacing_width + cell_width
                    yincr = yincr + 1

                    'check to see if drawing area has anymore room for another row and that another row exists.
                    ' if not then exit the loop.
                    If xstartpos <= Me.Width And yincr < g_clstxtboxes.LongestColumn Then
                    Else
                        Exit Do
                    End If

                Loop

                ' increment  the next row and start the first colum.
                ystartpos = ystartpos + spacing_depth + cell_height + 10
                ' An extra 10 pixels separate each character and code pair from the next row.
                xstartpos = margintop
                xincr = xincr + 1

                ' check to see if drawing area has anymore room for another row and that another row exists.
                ' if not then exit the loop.
                If ystartpos <= Me.Height And xincr < g_clstxtboxes.LongestRow Then
                Else
                    Exit Do
                End If
            Loop
            myfont1.Dispose()
            myfont2.Dispose()
            myfont3.Dispose()
            g.Dispose()

        End If

        ' Each row is shown as one string built from its non-zero codes, so empty cells close up
        ' rather than leaving gaps.
        If prog_global_values.line_display Then  ' display lines

            g.Clear(Color.White)

            g_clstxtboxes.Return_Print_Info(margintop, xheight, cell_height, cell_width, totalcell_color, cell_color, spacing_width, spacing_depth)
            Dim myfont1 As New System.Drawing.Font("Arial", 12, GraphicsUnit.Pixel)
            Dim myfont2 As New System.Drawing.Font("Arial", 9, GraphicsUnit.Pixel)

            margintop = margintop - 10
            xstartpos = margintop
            xheight = xheight - 20
            ystartpos = xheight
            xincr = VScrollBar1.Value
            Do
                ' start drawing at column 2 so there is room for column numbers.
                yincr = HScrollBar1.Value
                g.DrawString("Row - " & Trim(Str(xincr)), myfont2, Brushes.Black, 10, ystartpos)
                StringToPrint = ""
                Do
                    'draw character for cell if it exists.
                    If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                        StringToPrint = StringToPrint & Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr))
                    End If
                    ' xstartpos does not move in this loop, so every column from the first shown
                    ' to LongestColumn - 1 is read whatever the form width.
                    yincr = yincr + 1

                    'check to see if drawing area has room for another column and that another column exists.
                    ' if not then exit the loop.
                    If xstartpos <= Me.Width And yincr < g_clstxtboxes.LongestColumn Then
                    Else
                        Exit Do
                    End If

                Loop

                ' return the specific color of the cell.
                color_cell = g_clstxtboxes.GetCellsColor()
                ' The whole band uses one colour from GetCellsColor. Its width is one cell width
                ' per column from the scroll position to LongestColumn, without spacing_width.
                ' Example: LongestColumn 40, scroll value 1 and cell width 20 give 780 pixels.
                fillbrush.Color = color_cell

                ' color cell.
                g.FillRectangle(fillbrush, xstartpos, ystartpos, cell_width * (g_clstxtboxes.LongestColumn - Me.HScrollBar1.Value), cell_height)

                ' draw lines bounding cell.
                g.DrawRectangle(Pens.Black, xstartpos, ystartpos, cell_width * (g_clstxtboxes.LongestColumn - Me.HScrollBar1.Value), cell_height)

                g.DrawString(StringToPrint, myfont1, Brushes.Black, xstartpos + 2, ystartpos)

                ' increment the position of the cell being written.
                xstartpos = xstartpos + spacing_width + cell_width
                ystartpos = ystartpos + spacing_depth + cell_height
                xstartpos = margintop
                xincr = xincr + 1

                'check to see if drawing area has room for another column and that another column exists.
                ' if not then exit the loop.
                If ystartpos <= Me.Height And xincr < g_clstxtboxes.LongestRow Then
                Else
                    Exit Do
                End If

            Loop

            myfont1.Dispose()
            myfont2.Dispose()
            g.Dispose()
        End If

        ' So user cannot draw their design when the grid is being displayed
        If prog_global_values.clear_display Then
            g.Clear(Color.White)
        End If
        g.Dispose()
        myFont.Dispose()
        fillbrush.Dispose()
        Fms.Dispose()
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        RefreshDisplay()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Runs once per page. The position to resume from is kept in printrow and printcol, which
    ''' BeginPrint resets, so each call continues where the previous page stopped. In character and
    ''' code modes one page can hold several strips. Each strip prints rows from the start row down,
    ''' and when columns are still left, the next strip starts below it at the column where the last
    ''' one stopped.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Mono's printer graphics take a display unit for a point; this scales them back to
        ' hundredths of an inch, the unit of the page bounds.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not TypeOf PrintDocument1.PrintController Is PreviewPrintController Then e.Graphics.ScaleTransform(0.72F, 0.72F)

        Dim myfont1 As New System.Drawing.Font("Arial", 10)
        Dim margintop, xheight As Integer
        Dim c_red, c_green, c_blue, xincr, yincr, xstartpos, ystartpos As Integer
        Dim color_cell As System.Drawing.Color
        Dim fillbrush As System.Drawing.SolidBrush
        fillbrush = New SolidBrush(Color.White)
        Dim Return_Color_flag As Boolean
        Dim Fms As New System.Drawing.StringFormat
        Dim totalcell_color As System.Drawing.Color
        Dim cell_color As System.Drawing.Color
        Dim cell_width, cell_height, spacing_width, spacing_depth As Integer
        Dim temp_margintop As Integer
        Dim pagelimit_reached As Boolean
        If prog_global_values.char_display Then
            g_clstxtboxes.Return_Print_Info(margintop, xheight, cell_height, cell_width, totalcell_color, cell_color, spacing_width, spacing_depth)
            Fms.FormatFlags = StringFormatFlags.DirectionVertical

            Dim myfont3 As New System.Drawing.Font("Arial", 12, GraphicsUnit.Pixel)
            Dim myfont4 As New System.Drawing.Font("Arial", 9, GraphicsUnit.Pixel)
            margintop = margintop - 10
            xstartpos = margintop
            xheight = xheight - 20
            ' Column labels of the first strip go at the top of the page; later strips move them
            ' down.
            temp_margintop = 10
            ystartpos = xheight
            xincr = printrow
            pagelimit_reached = False

            ' Each pass prints one strip of columns. Passes repeat on the same page until all
            ' columns are done or the page is full.
            Do
                Do

                    ' start drawing at column 2 so there is room for column numbers.
                    yincr = printcol
                    ' draw row numbers
                    e.Graphics.DrawString("Row - " & Trim(Str(xincr)), myfont4, Brushes.Black, 10, ystartpos)
                    Do


                        ' return the specific color of the cell.
                        g_clstxtboxes.Return_Color_Info(xincr, yincr, c_red, c_green, c_blue, Return_Color_flag)


                        ' if the cell was not assigned a color then use the cells default color.
                        ' if the cell has a color then be sure the cell has colordisplay = true since 
                        ' by default it is set to false
                        If Return_Color_flag = False Then
                            color_cell = System.Drawing.Color.FromArgb(dimvalue, c_red, c_green, c_blue)
                        Else
                            color_cell = System.Drawing.Color.FromArgb(dimvalue, 0, 0, 0)
                        End If
                        fillbrush.Color = color_cell

                        ' color cell.
                        e.Graphics.FillRectangle(fillbrush, xstartpos, ystartpos, cell_width, cell_height)

                        ' draw column numbers
                        e.Graphics.DrawString("Col - " & Trim(Str(yincr)), myfont1, Brushes.Black, xstartpos, temp_margintop, Fms)

                        ' draw lines bounding cell.
                        e.Graphics.DrawRectangle(Pens.Black, xstartpos, ystartpos, cell_width, cell_height)

                        'draw character for cell if it exists.
                        If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                            If Return_Color_flag = True Then
                                e.Graphics.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont3, Brushes.White, xstartpos + 2, ystartpos)

                            Else
                                e.Graphics.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont3, Brushes.Black, xstartpos + 2, ystartpos)
                            End If
                        Else
                            e.Graphics.DrawString(" ", myfont3, Brushes.Black, xstartpos + 2, ystartpos)
                        End If

                        ' increment the position of the cell being written.
                        xstartpos = xstartpos + spacing_width + cell_width
                        ' The limit is MarginBounds.Width, compared against x measured from the
                        ' page edge rather than from the margin. The test runs after a cell is
                        ' drawn, so the last cell can reach past the limit.
                        yincr = yincr + 1


                        'check to see if drawing area has room for another column and that another column exists.
                        ' if not then exit the loop.
                        If xstartpos <= e.MarginBounds.Width And yincr < g_clstxtboxes.LongestColumn Then
                        Else
                            Exit Do
                        End If

                    Loop

                    ' increment  the next row and start the first colum.
                    ystartpos = ystartpos + spacing_depth + cell_height
                    ' Rows run to prtEndrow inclusive. Load sets that to LongestRow - 1, the same
                    ' last row the screen shows.
                    xstartpos = margintop
                    xincr = xincr + 1

                    ' check to see if drawing area has anymore room for another row and that another row exists.
                    ' if not then exit the loop.
                    If ystartpos <= e.MarginBounds.Height And xincr <= prtEndrow Then
                    Else
                        Exit Do
                    End If

                Loop

                ' Found that sometimes the last row got printed off the end so an extra
                ' EC test was put in to fix this problem.

                If yincr >= prtEndcol Or ystartpos > e.MarginBounds.Height Then
                    ' Reached when the last strip hit the end column or the page is full. yincr
                    ' ends at LongestColumn when the column loop ran out of columns, so with the
                    ' default end column the last strip is done. Otherwise the loop stopped on
                    ' width and another strip is needed.
                    pagelimit_reached = True
                Else
                    ' The next strip restarts at the first print row. Its column labels go 10
                    ' pixels below the last row and its cells 80 pixels below, leaving room for
                    ' the vertical labels. Example: a last row ending at y 500 puts labels at 510
                    ' and the first new row at 580.
                    xincr = prtStartrow
                    printcol = yincr
                    temp_margintop = ystartpos + 10
                    ystartpos = ystartpos + 80
                End If
            Loop While Not pagelimit_reached
            myfont3.Dispose()
            myfont4.Dispose()
            ' See if you have printed the last page
            ' Need to use Last column and Check the last row that was drawn since when
            ' The Do loop was exited after the last row was drawn the row position was incremented 
            ' in the loop after it had been assigned the last row.

            If xincr - 1 = prtEndrow And yincr = prtEndcol Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
                ' When the last row printed was the end row, the next page starts the next strip
                ' of columns at the start row; otherwise it goes on with the same strip from xincr.
                printrow = xincr
                If xincr - 1 = prtEndrow Then
                    printcol = yincr
                    printrow = prtStartrow
                End If
                ' Page limit has been reached

            End If
        End If
        If prog_global_values.asc_display Then
            g_clstxtboxes.Return_Print_Info(margintop, xheight, cell_height, cell_width, totalcell_color, cell_color, spacing_width, spacing_depth)
            Fms.FormatFlags = StringFormatFlags.DirectionVertical
            Dim myFont3 As New System.Drawing.Font("Arial", 12, GraphicsUnit.Pixel)
            Dim myfont4 As New System.Drawing.Font("Arial", 9, GraphicsUnit.Pixel)
            Dim myfont5 As New System.Drawing.Font("Arial", 9, GraphicsUnit.Pixel)
            margintop = margintop - 10
            xstartpos = margintop
            xheight = xheight - 20
            ' Column labels of the first strip go at the top of the page, as in character mode.
            temp_margintop = 10
            ystartpos = xheight
            xincr = printrow
            pagelimit_reached = False

            Do
                Do

                    ' start drawing at column 2 so there is room for column numbers.
                    yincr = printcol

                    ' draw row numbers
                    e.Graphics.DrawString("Row - " & Trim(Str(xincr)), myfont4, Brushes.Black, 10, ystartpos)
                    Do


                        ' return the specific color of the cell.
                        g_clstxtboxes.Return_Color_Info(xincr, yincr, c_red, c_green, c_blue, Return_Color_flag)


                        ' if the cell was not assigned a color then use the cells default color.
                        ' if the cell has a color then be sure the cell has colordisplay = true since 
                        ' by default it is set to false
                        If Return_Color_flag = False Then
                            color_cell = System.Drawing.Color.FromArgb(dimvalue, c_red, c_green, c_blue)
                        Else
                            color_cell = System.Drawing.Color.FromArgb(dimvalue, 0, 0, 0)
                        End If
                        fillbrush.Color = color_cell

                        ' color cell.
                        e.Graphics.FillRectangle(fillbrush, xstartpos, ystartpos, cell_width, cell_height)

                        ' draw column numbers
                        e.Graphics.DrawString("Col - " & Trim(Str(yincr)), myfont1, Brushes.Black, xstartpos, temp_margintop, Fms)

                        ' draw lines bounding cell.
                        e.Graphics.DrawRectangle(Pens.Black, xstartpos, ystartpos, cell_width, cell_height)

                        'draw character for cell if it exists.
                        If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                            If Return_Color_flag = True Then
                                e.Graphics.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myFont3, Brushes.White, xstartpos + 2, ystartpos)

                            Else
                                e.Graphics.DrawString(Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myFont3, Brushes.Black, xstartpos + 2, ystartpos)

                            End If
                        Else
                            e.Graphics.DrawString(" ", myFont3, Brushes.Black, xstartpos + 2, ystartpos)

                        End If

                        ' increment the position of the cell being written.
                        xstartpos = xstartpos + spacing_width + cell_width

                        yincr = yincr + 1

                        'check to see if drawing area has room for another column and that another column exists.
                        ' if not then exit the loop.
                        If xstartpos <= e.MarginBounds.Width And yincr < g_clstxtboxes.LongestColumn Then
                        Else
                            Exit Do
                        End If

                    Loop

                    ' increment  the next row and start the first colum.
                    ystartpos = ystartpos + spacing_depth + cell_height
                    xstartpos = margintop

                    yincr = printcol
                    e.Graphics.DrawString("ASC - " & Trim(Str(xincr)), myfont4, Brushes.Black, 10, ystartpos)

                    Do

                        ' return the specific color of the cell.
                        g_clstxtboxes.Return_Color_Info(xincr, yincr, c_red, c_green, c_blue, Return_Color_flag)

                        ' if the cell was not assigned a color then use the cells default color.
                        ' if the cell has a color then be sure the cell has colordisplay = true since 
                        ' by default it is set to false
                        If Return_Color_flag = False Then
                            color_cell = System.Drawing.Color.FromArgb(dimvalue, c_red, c_green, c_blue)
                        Else
                            color_cell = System.Drawing.Color.FromArgb(dimvalue, 0, 0, 0)
                        End If
                        fillbrush.Color = color_cell

                        ' color cell.
                        e.Graphics.FillRectangle(fillbrush, xstartpos, ystartpos, cell_width, cell_height)

                        ' draw lines bounding cell.
                        e.Graphics.DrawRectangle(Pens.Black, xstartpos, ystartpos, cell_width, cell_height)
                        'draw character for cell if it exists.
                        If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                            If Return_Color_flag = True Then
                                e.Graphics.DrawString(Str(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont5, Brushes.White, xstartpos - 2, ystartpos + 4)

                            Else
                                e.Graphics.DrawString(Str(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont5, Brushes.Black, xstartpos - 2, ystartpos + 4)
                            End If
                        Else
                            e.Graphics.DrawString(Str(g_clstxtboxes.ASC_Matrix(xincr, yincr)), myfont5, Brushes.Black, xstartpos + 1, ystartpos + 4)

                        End If

                        ' increment the position of the cell being written.
                        xstartpos = xstartpos + spacing_width + cell_width

                        yincr = yincr + 1

                        'check to see if drawing area has anymore room for another row and that another row exists.
                        ' if not then exit the loop.
                        If xstartpos <= e.MarginBounds.Width And yincr < g_clstxtboxes.LongestColumn Then
                        Else
                            Exit Do
                        End If

                    Loop

                    ' increment  the next row and start the first colum.
                    ystartpos = ystartpos + spacing_depth + cell_height + 10
                    xstartpos = margintop
                    xincr = xincr + 1

                    ' check to see if drawing area has anymore room for another row and that another row exists.
                    ' if not then exit the loop.
                    If ystartpos <= e.MarginBounds.Height And xincr <= prtEndrow Then
                    Else
                        Exit Do
                    End If

                Loop

                If yincr >= prtEndcol Or ystartpos > e.MarginBounds.Height Then
                    pagelimit_reached = True
                Else
                    xincr = prtStartrow
                    printcol = yincr
                    temp_margintop = ystartpos + 10
                    ystartpos = ystartpos + 80
                End If
            Loop While Not pagelimit_reached
            myFont3.Dispose()
            myfont4.Dispose()
            myfont5.Dispose()
            ' See if you have printed the last page
            If xincr - 1 = prtEndrow And yincr = prtEndcol Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
                printrow = xincr
                If xincr - 1 = prtEndrow Then
                    printcol = yincr
                    printrow = prtStartrow
                End If
                ' Page limit has been reached

            End If
        End If

        If prog_global_values.line_display Then  ' display charaters

            g_clstxtboxes.Return_Print_Info(margintop, xheight, cell_height, cell_width, totalcell_color, cell_color, spacing_width, spacing_depth)

            Dim myfont3 As New System.Drawing.Font("Arial", 12, GraphicsUnit.Pixel)
            Dim myfont4 As New System.Drawing.Font("Arial", 9, GraphicsUnit.Pixel)
            ' The layout box is one cell high and as wide as the margins. Measuring against it
            ' tells how much of the string fits on one printed band.
            Dim rect As New SizeF(e.MarginBounds.Width, cell_height)
            margintop = margintop - 10
            xstartpos = margintop
            xheight = xheight - 20
            ystartpos = xheight
            xincr = printrow
            Dim SizeOfMeasuredLine As System.Drawing.SizeF

            Dim len_measured_string, len_of_lines_filled As Integer
            Dim part_of_the_original_string As String

            Do
                yincr = printcol
                ' start drawing at column 2 so there is room for column numbers.
                e.Graphics.DrawString("Row - " & Trim(Str(xincr)), myfont4, Brushes.Black, 10, ystartpos)
                StringToPrint = ""
                Do

                    'draw character for cell if it exists.
                    If Not g_clstxtboxes.ASC_Matrix(xincr, yincr) = 0 Then
                        StringToPrint = StringToPrint & Chr(g_clstxtboxes.ASC_Matrix(xincr, yincr))
                    End If

                    'check to see if drawing area has room for another column and that another column exists.
                    ' if not then exit the loop.
                    yincr = yincr + 1
                    If xstartpos <= e.MarginBounds.Width And yincr < g_clstxtboxes.LongestColumn Then
                    Else
                        Exit Do
                    End If

                Loop



                ' return the specific color of the cell.


                color_cell = g_clstxtboxes.GetCellsColor
                fillbrush.Color = color_cell

                ' color cell.
                e.Graphics.FillRectangle(fillbrush, xstartpos, ystartpos, e.MarginBounds.Width, cell_height)

                ' draw lines bounding cell.
                e.Graphics.DrawRectangle(Pens.Black, xstartpos, ystartpos, e.MarginBounds.Width, cell_height)

                ' By argument position, len_of_lines_filled receives the number of characters that
                ' fit in rect and len_measured_string receives the number of lines. The first is
                ' used as the split point below.
                e.Graphics.MeasureString(StringToPrint, PrintFont, rect, Fms, len_of_lines_filled, len_measured_string)
                SizeOfMeasuredLine = e.Graphics.MeasureString(StringToPrint, PrintFont)

                ' The line is split only when its unbounded width is wider than the margins.
                If SizeOfMeasuredLine.Width > e.MarginBounds.Width Then

                    e.Graphics.DrawString(Mid(StringToPrint, 1, len_of_lines_filled), myfont3, Brushes.Black, xstartpos + 2, ystartpos)
                    ' Mid is 1-based, so the remainder starts at the first character that did not
                    ' fit. Example: with a 150 character line and 90 fitting, the first band
                    ' prints characters 1 to 90 and the loop goes on with the other 60.
                    part_of_the_original_string = Mid(StringToPrint, len_of_lines_filled + 1)

                    ' Each further band repeats the same row label and moves down one row height.
                    ' The loop ends when nothing is left.
                    Do

                        xstartpos = xstartpos + spacing_width + cell_width

                        ystartpos = ystartpos + spacing_depth + cell_height
                        xstartpos = margintop

                        ' start drawing at column 2 so there is room for column numbers.
                        e.Graphics.DrawString("Row - " & Trim(Str(xincr)), myfont4, Brushes.Black, 10, ystartpos)
                        ' return the specific color of the cell.


                        color_cell = g_clstxtboxes.GetCellsColor
                        fillbrush.Color = color_cell

                        ' color cell.
                        e.Graphics.FillRectangle(fillbrush, xstartpos, ystartpos, e.MarginBounds.Width, cell_height)

                        ' draw lines bounding cell.
                        e.Graphics.DrawRectangle(Pens.Black, xstartpos, ystartpos, e.MarginBounds.Width, cell_height)

                        e.Graphics.MeasureString(part_of_the_original_string, PrintFont, rect, Fms, len_of_lines_filled, len_measured_string)
                        SizeOfMeasuredLine = e.Graphics.MeasureString(part_of_the_original_string, PrintFont)
                        If SizeOfMeasuredLine.Width > e.MarginBounds.Width Then

                            e.Graphics.DrawString(Mid(part_of_the_original_string, 1, len_of_lines_filled), myfont3, Brushes.Black, xstartpos + 2, ystartpos)
                            part_of_the_original_string = Mid(part_of_the_original_string, len_of_lines_filled + 1)
                        Else
                            e.Graphics.DrawString(part_of_the_original_string, myfont3, Brushes.Black, xstartpos + 2, ystartpos)
                            part_of_the_original_string = ""
                        End If
                    Loop While Not Len(part_of_the_original_string) = 0
                Else
                    e.Graphics.DrawString(StringToPrint, myfont3, Brushes.Black, xstartpos + 2, ystartpos)
                End If

                ' increment  the next row and start the first colum.
                xstartpos = xstartpos + spacing_width + cell_width
                ystartpos = ystartpos + spacing_depth + cell_height
                xstartpos = margintop
                xincr = xincr + 1

                'check to see if drawing area has room for another column and that another column exists.
                ' if not then exit the loop.
                If ystartpos <= e.MarginBounds.Height And xincr <= prtEndrow Then
                Else
                    Exit Do
                End If

            Loop

            myfont3.Dispose()
            myfont4.Dispose()

            ' have we printed all the columns/rows?

            If Not xincr > prtEndrow Then

                ' No. Use current row/col position as starting point for the next page of printing.
                e.HasMorePages = True
                ' Printing ends once xincr has passed prtEndrow. Because xstartpos stays at the
                ' left start, the column loop normally ends with yincr at LongestColumn, so this
                ' branch is the usual one. The next page then starts at prtStartcol, as the first
                ' did.
                If yincr = g_clstxtboxes.LongestColumn Then

                    printrow = xincr
                    printcol = prtStartcol

                Else
                    ' have tp stop in the middle of the longest line of characters so just print rest of line
                    printcol = yincr
                End If
            Else
                ' End of printing.
                e.HasMorePages = False

            End If
        End If
        myfont1.Dispose()
        fillbrush.Dispose()
        Fms.Dispose()
        current_page = current_page + 1
    End Sub

    Private Sub mnuPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintSetup.Click
        PageSetupDialog1.PageSettings = PrintPageSettings

        PageSetupDialog1.ShowDialog()

    End Sub

    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        Dim print_selection As New frm_Printsettings
        Try

            ' The print range starts at the first row and column on screen. print_ok is read after
            ' frm_Printsettings closes. Print raises BeginPrint and then PrintPage until
            ' HasMorePages is False. Any exception from printing is shown as a message.
            prtStartrow = VScrollBar1.Value
            prtStartcol = HScrollBar1.Value
            PrintDocument1.DefaultPageSettings = PrintPageSettings

            print_selection.ShowDialog()
            If print_ok Then
                PrintDocument1.Print()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
        print_selection.Dispose()
    End Sub

    Private Sub MnuPrintASC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintASC.Click
        prog_global_values.char_display = False
        prog_global_values.asc_display = True
        prog_global_values.line_display = False
        prog_global_values.clear_display = False

        posx = 1
        posy = 1

        RefreshDisplay()
        MnuPrint.Enabled = True
        mnuPrintFrm.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs at the start of every print job, so each job starts from the current range rather than
    ''' from where the last job stopped.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        current_page = 1
        printrow = prtStartrow
        printcol = prtStartcol
    End Sub

    Private Sub MnuPrintLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrintLine.Click
        prog_global_values.line_display = True
        prog_global_values.char_display = False
        prog_global_values.asc_display = False
        prog_global_values.clear_display = False
        RefreshDisplay()
        MnuPrint.Enabled = True
        mnuPrintFrm.Enabled = True

    End Sub

    Private Sub frm_Print_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        RefreshDisplay()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
End Class
