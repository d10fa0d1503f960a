Option Compare Text

Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Drawing.Printing
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Soap

''' <summary>
''' One instance holds a loaded file as a matrix of characters, with a screen window of
''' one-character TextBoxes over it. Arrays are used from index 1. An absolute row is V_Bar.Value
''' plus the visible row, and an absolute column is H_Bar.Value plus the visible column.
''' Over_Lay_Columns_Pos and Over_Lay_Row_Pos are indexed by absolute position, and 1 means marked.
''' </summary>
<Serializable()> Public Class TextBoxes_By_Char
    Public DatabaseColumnHeadings As String()
    Public ThrowOpenFileError As Boolean
    Private intNumberCols As Integer 'Number of Text Boxes per Row
    Private intNumberRows As Integer 'Number of Rows
    Private intHeight As Integer 'Box Height
    Private Width As Integer 'Box width
    Private Start_X As Integer 'Upper Left Corner of Top Left box 
    Private Start_Y As Integer 'Upper Left Corner of Top Left box 
    Private Frame As New Panel 'This is the border of the acctual grid
    Public FrameHideDisplay As New Panel
    Public Fieldnames As String()
    ''' <summary>
    ''' Fielddatapos(1, n) is field n's first column and Fielddatapos(2, n) the column after its
    ''' last.
    ''' </summary>
    Public Fielddatapos As Integer(,)
    ''' <summary>
    ''' A row counts as data only if CharManualData(i) appears at column PosManualData(i) for every
    ''' pair. indexcount is the number of slots in use.
    ''' </summary>
    Private CharManualData As Char()
    Private PosManualData As Integer()
    Private Space_between_boxes_col As Integer 'The virtual spaces before and after box
    Private Space_between_boxes_row As Integer 'The virtual spaces before and after box
    ''' <summary>
    ''' Warninglistloc(1, n) is a warning's row and Warninglistloc(2, n) its column, with n from 1
    ''' to WarningCount.
    ''' </summary>
    Public Warninglistloc As Integer(,)
    Public ContinueAutoRow As Boolean

    Public Char_TextBox As TextBox(,) ' Setup main text boxes as one char to the box
    Public CharWarnTextBox As TextBox(,) ' Setup the warning textboxes
    Public CharManualDataTextBox As TextBox(,) ' Setup the manual data textboxes
    Public CharDataSettingsTextBox As TextBox(,) ' Setup the data settings textboxes

    ''' <summary>
    ''' Header boxes exist only for slots 1 to intNumberCols. These array sizes cap the grid at 45
    ''' columns and 33 rows.
    ''' </summary>
    Public Over_Lay_Columns(45) As TextBox 'Overlay columns
    ''' <summary>
    ''' Column marks by absolute column: 1 marks a field column and 0 leaves it unmarked.
    ''' </summary>
    Public Over_Lay_Columns_Pos() As Int16
    Public Over_Lay_Columns_Char() As Char
    Public Over_Lay_Row(33) As TextBox  'overlay rows
    ''' <summary>
    ''' Row marks by absolute row: 1 shades the row as excluded and 0 keeps it as data.
    ''' </summary>
    Public Over_Lay_Row_Pos() As Int16
    Public Over_Lay_Row_Char() As Char

    'These string will get the info from inridividual rows.  This will be used to set new display data
    Public Lines() As String 'New array to read in streamreader of page data Line info
    Public LinesSorted() As String 'Sorted array from lines so we wont have to use additonal memory
    ''' <summary>
    ''' LinesSortKey(i) is the file line number of LinesSorted(i); slot 0 holds no line.
    ''' </summary>
    Public LinesSortKey() As Integer 'This will be used to know the original postion of data after sorting
    ''' <summary>
    ''' LinesData holds the rows currently kept as data in sorted text order, and LinesDataSortKey
    ''' holds their file line numbers. A key of 0 marks an empty slot.
    ''' </summary>
    Public LinesData() As String 'This will be new data in array
    Public LinesDataSorted() As String 'This will keep the Original key info so if needed can be called
    Public LinesDataSortedSortKey() As Integer 'Same as above but sorted
    Public LinesDataSortKey() As Integer 'This will keep the Original key info so if needed can be called
    Public Turn_On_Go As Boolean 'Used to turn off left overlay cursor
    Private holdcopydata As String()
    Private holdcopydatakey As Integer()

    'These string will get the info from all rows.  This will be used to the finding col vals
    Private SpaceCount() As Integer ' This is a count of all spaces in every col
    Private SpaceNullCount() As Integer ' This is a count of all spaces and nulls in every col
    Private LFCount() As Integer ' This is a count of all line feeds in every col
    Private CRCount() As Integer ' This is a count of all carriage returns in every col
    Private NULLCount() As Integer ' This is a count of all nulls in every col
    Private BlankLineCount As Long ' Once complete will contain info
    Private DataLineCount As Long ' Once complete will contain info
    Private PeriodCount() As Integer
    Private DateSlashCount() As Integer 'Used count on a slash like 12/04
    Private DateDashCount() As Integer 'Used count on a dash like 12-04
    Private DollarSignCount() As Integer 'Used count on a dollar sign
    Private CommaCount() As Integer 'Used count on a comma
    Private CTRLCommaCount() As Integer 'Used count on a tab
    Private CommaRowCount() As Integer 'Used count of commas in each row
    Private CTRLCommaRowCount() As Integer 'Used count of tabs in each row
    Public Comma_Positions() As Integer
    ''' <summary>
    ''' A 1-based row and column copy of the file; cells past a line's end hold Nul. ASC_Matrix
    ''' holds the same cells as character codes.
    ''' </summary>
    Private CHAR_Matrix(,) As Char ' This will be used to store all datachars for the row
    Private Stream_Count As Long ' Could be a problem will put with commas
    Public LongestColumn As Integer 'Lenght of the longest column
    Public LongestRow As Integer 'Lenght of the longest row
    ''' <summary>
    ''' -1 means the grid was not shrunk for the current file; any other value is the full size to
    ''' restore on the next load.
    ''' </summary>
    Private Prev_intNumberRows As Integer = -1
    Private Prev_intNumberCols As Integer = -1

    ' Setup the display color Object to hold the info
    Public DColors As New DisplayColors()
    Private Font_Color As New Color

    'Setup the X and Y postions of the next cell to go to data can be enter into
    'these two will print left to right.
    Public Pos_X As Integer
    ''' <summary>
    ''' Pos_X is the absolute row and Pos_Y the absolute column of the current cell.
    ''' </summary>
    Public Pos_Y As Integer
    Private flag_cursor_pos As Integer 'This is to let us know where to put cursor cell or left or top

    'Setup the store of the correct Postions From scrollbars incase of jump exceeding one page
    Public Overlay_Col_Pos As Integer = -1
    ''' <summary>
    ''' Overlay_Col_Pos and Overlay_Row_Pos are visible header positions, from 1 to intNumberCols or
    ''' intNumberRows, not absolute ones.
    ''' </summary>
    Public Overlay_Row_Pos As Integer = -1

    Public ASC_Matrix(,) As Integer 'Data chars that are stored.  Used for fast lookup updating and writing

    'Setup Cursor Info.  Used for storing what Cell is current with data entry
    Public RowCurr As Integer = 1 ' Holds Original Row Pos
    Public ColCurr As Integer = 1 ' Holds Original Column Pos
    ''' <summary>
    ''' RowCurr and ColCurr are the visible cell, 1-based. A previous position of 0 means there is
    ''' none.
    ''' </summary>
    Public prevRowCurr As Integer = 0 ' Holds previous Row Pos
    Public prevColCurr As Integer = 0 ' Holds previous Col Pos
    Public prevOverlay_Col_Pos As Integer = 0
    Public prevOverlay_Row_Pos As Integer = 0


    'Setup scrollbars for main grid
    Private WithEvents H_Bar As New HScrollBar 'Varible name for H scroll bar
    Private WithEvents V_Bar As New VScrollBar 'Varible name for V scroll bar

    Private WarningsOn As Boolean

    Private DataSettingsStartX As Integer
    Private DataSettingsStartY As Integer
    Private DataSettingsMaxCol As Integer


    Public Read_Only As Boolean 'If turned to TRUE, All data will be uneditable
    Public WarningCount As Integer 'Total count of warnings in document
    Public FieldsHaveBeenBuilt As Boolean ' If Ture, Fieldnames will need rebuilt

    'The reason these were setup is when global varibles were set was the plan to be able to
    'open and read data in the background.  The second form was setup but dug to slow at could
    'not get the form to appear to draw and then the progress bar to fill correctly like it
    'would do on this form.  The progress bar was setup so it would not flash in and out form
    'being created to being destroyed.  This causes the form to draw slow.  The forms would be 
    'crated only once if needed.
    Private WithEvents Display_Frm As New Form 'This is the runtime form grid will be created on
    Private WithEvents Warn_Display_Frm As New Form 'This is the runtime form warning boxs will be created on
    Private WithEvents ManualData_Display_Frm As New Form ' This is the runtime form manual data will be displayed on
    Private WithEvents Progress_Bar As New ProgressBar ' Setup Generic Progress Bar object
    ' Turn on progress bar
    Private CursorOff As Boolean

    Private WarnStart_X As Integer 'Upper Left Corner of Top Left box
    Private WarnStart_Y As Integer 'Upper Left Corner of Top Left box

    Private indexcount As Integer

    Public LoadPathandFilename As String
    Private DataValues As New cls_ProgramDataValues()

    Public Event Ev_Event()
    Public Event Ev_RemoveRowGridEvent()
    Public Event Ev_AddRowGridEvent()
    Public Event Ev_RefreshRowsGrid()
    Public Event Ev_UpdateBottomStatusBar()
    Public Event EV_UpdateForSelectedColumn()

    Public CSV_Flag As Boolean
    Public FixColumn As Boolean
    Public CommaPosIndex As Integer
    Public NonFixExct() As Integer
    Public Document As New cls_SpaceitDoc
    Public CommaGreatestColPos() As Integer
    Public CommaMatrix(,) As Integer


    ''' <summary>
    ''' Assigning True sets WarningsOn, so warning colours show; False hides them.
    ''' </summary>
    Public WriteOnly Property ShowWarnings() As Boolean
        Set(ByVal OnSetValue As Boolean)
            WarningsOn = OnSetValue
        End Set
    End Property

    ''' <summary>
    ''' Setting the count does not resize the arrays, so it must stay within their length.
    ''' </summary>
    Public Property ManuelIndexCount() As Integer
        Get
            ManuelIndexCount = indexcount
        End Get
        Set(ByVal SetValue As Integer)
            indexcount = SetValue
        End Set
    End Property

    ''' <summary>
    ''' Returns Yes when the current absolute column Pos_Y is the column of any manual pair.
    ''' </summary>
    Public ReadOnly Property CheckManuelData() As Microsoft.VisualBasic.MsgBoxResult
        Get
            Dim I2 As Integer
            If indexcount = 0 Then
                Return MsgBoxResult.No
            Else
                For I2 = 0 To indexcount - 1
                    If PosManualData(I2) = Pos_Y Then
                        Return MsgBoxResult.Yes
                    End If
                Next
                Return MsgBoxResult.No
            End If
        End Get
    End Property

    Public Property ContinueWithAutoRowCols() As Boolean
        Get
            ContinueWithAutoRowCols = ContinueAutoRow
        End Get
        Set(ByVal SetContinueAutoRow As Boolean)
            ContinueAutoRow = SetContinueAutoRow
        End Set
    End Property

    'Allow the Property to change the cursor properties
    Public Property TurnOffCursor() As Boolean
        Get
            TurnOffCursor = CursorOff
        End Get
        Set(ByVal ArgCursorOff As Boolean)
            CursorOff = ArgCursorOff
        End Set
    End Property

    ''' <summary>
    ''' This is the default property, so instance(i) returns the character of manual pair i.
    ''' </summary>
    Default Public ReadOnly Property GetManualDataChars(ByVal index As Integer) As Char
        Get
            GetManualDataChars = CharManualData(index)
        End Get
    End Property

    Public ReadOnly Property GetManualDataPos(ByVal index As Integer) As Integer
        Get
            GetManualDataPos = PosManualData(index)
        End Get
    End Property

    ''' <summary>
    ''' Get returns the arrays' upper bound, or 0 for Nothing, not the pair count, which indexcount
    ''' holds. Set makes SetIndexCount + 1 empty slots in both arrays and leaves indexcount alone.
    ''' </summary>
    Public Property ManualDataMaxCount() As Integer
        Get
            If IsNothing(CharManualData) Then
                ManualDataMaxCount = 0
            Else
                ManualDataMaxCount = UBound(CharManualData)
            End If
        End Get
        Set(ByVal SetIndexCount As Integer)
            ReDim CharManualData(SetIndexCount)
            ReDim PosManualData(SetIndexCount)
        End Set
    End Property

    Public ReadOnly Property GetMainFormHeight() As Integer
        Get
            GetMainFormHeight = Display_Frm.Height
        End Get
    End Property

    ''' <summary>
    ''' The main window's width in twips, 15 to a pixel.
    ''' </summary>
    Public ReadOnly Property GetMainFormWidth() As Integer
        Get
            GetMainFormWidth = Display_Frm.Width * 15
        End Get
    End Property

    ''' <summary>
    ''' Pixel span of NumberBoxes boxes with their gaps: 10 boxes of width 12 with a gap of 2 give
    ''' 140.
    ''' </summary>
    Public ReadOnly Property GetLenghtandWidthOneCharTxtBox(ByVal NumberBoxes As Integer) As Integer
        Get
            NumberBoxes = NumberBoxes * (Width + Space_between_boxes_col)
            Return NumberBoxes
        End Get
    End Property

    Public ReadOnly Property GetFromColor() As Color
        Get
            Return Display_Frm.BackColor
        End Get
    End Property

    Public ReadOnly Property GetCellsColor() As Color
        Get
            Return DColors.MainGrid
        End Get
    End Property

    Public ReadOnly Property ReturnCursorFlag() As Integer
        Get
            Return flag_cursor_pos
        End Get
    End Property

    ''' <summary>
    ''' Absolute row under the row cursor.
    ''' </summary>
    Public ReadOnly Property PositionRow() As Integer
        Get
            Return V_Bar.Value + Overlay_Row_Pos
        End Get
    End Property

    Public ReadOnly Property PositionCol() As Integer
        Get
            Return H_Bar.Value + Overlay_Col_Pos
        End Get
    End Property

    ''' <summary>
    ''' These getters exist for their ReDim, which also clears every value; the result is always
    ''' False.
    ''' </summary>
    Public ReadOnly Property RedimOverlay(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim Over_Lay_Columns_Pos(dimlenght)
            ReDim Over_Lay_Columns_Char(dimlenght)
            Return False
        End Get
    End Property

    Public ReadOnly Property RedimOverlayCol(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim Over_Lay_Columns_Pos(dimlenght)
            ReDim Over_Lay_Columns_Char(dimlenght)
            Return False
        End Get
    End Property

    Public ReadOnly Property RedimOverlayRow(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim Over_Lay_Row_Pos(dimlenght)
            ReDim Over_Lay_Row_Char(dimlenght)
            Return False
        End Get
    End Property

    Public ReadOnly Property RedimFields(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim Fieldnames(dimlenght)
            ReDim Fielddatapos(2, dimlenght)
            Return False
        End Get
    End Property

    Public ReadOnly Property RedimLinesData(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim LinesData(dimlenght)
            Return False
        End Get
    End Property


    Public ReadOnly Property RedimLinesDataSortKey(ByVal dimlenght As Integer) As Boolean
        Get
            ReDim LinesDataSortKey(dimlenght)
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Scrolls so absolute row vscrollstart is visible and focused, then refills the grid and
    ''' repaints it.
    ''' </summary>
    Public WriteOnly Property SetVScroll() As Integer
        Set(ByVal vscrollstart As Integer) ' Returns a positive integer or -1 if error'
            Dim I1 As Integer
            Dim I2 As Integer
            ' Maximum - 9 is the top offset that shows the last row. With 100 lines on a 33-row
            ' grid that offset is 67, so a jump to row 80 pins the bar at 67 and focuses overlay
            ' row 13. The <> 0 test keeps files that fit on one screen out of this branch, and a
            ' jump to row 67 itself falls to the branch below, as overlay row 0 holds no box.
            ' vscrollstart must lie between 1 and LongestRow.
            If vscrollstart > V_Bar.Maximum - 9 And V_Bar.Maximum - 9 <> 0 Then 'if is 81 or higher then
                V_Bar.Value = V_Bar.Maximum - 9               'move scrollbar to 72
                Overlay_Row_Pos = vscrollstart - (V_Bar.Maximum - 9)   ' 81-72=9 will position on 9 box overlay at bottom
                Over_Lay_Row(vscrollstart - (V_Bar.Maximum - 9)).Focus() ' move the focus to select box incase user hold down scroll down key  
                'Thus will page down 1 page full like shift pg dn in word
            ElseIf vscrollstart > intNumberRows Then 'Not a page down, Do something based on page ups and arrow moves up and down
                ' In the middle range the bar sits 5 rows above the target, so the target lands on
                ' overlay row 5. For example, row 50 gives a bar value of 45.
                V_Bar.Value = vscrollstart - 5      'Keep 5 rows above postion so can see what we in on top of
                'ex: if pressing up arrow with focus on 50 position is 45
                Overlay_Row_Pos = 5  'position on row 5
                Over_Lay_Row(5).Focus()
            Else 'if the postion chosen was less than 9 position down is just go to top
                ' A target within the first screen needs no scrolling, and the overlay row equals
                ' the target. The target must be at least 1 because overlay slot 0 holds no box.
                V_Bar.Value = 0         'Do not move until we have 9 free cells above, Move down for now is 0
                Overlay_Row_Pos = vscrollstart       ' place active cell on row based on arrow movement
                Over_Lay_Row(vscrollstart).Focus() 'Set focus on postion so user has indication where they are at
            End If  'If user has selected a free piont to go to on screen then just set selection on screen and jump to,
            'No new data needed to be placed on screen, no page up or down needed to be executed

            For I1 = 1 To intNumberRows
                For I2 = 1 To intNumberCols
                    Char_TextBox(I1, I2).Text = CHAR_Matrix(I1 + V_Bar.Value, I2 + H_Bar.Value)
                Next
                Over_Lay_Row(I1).Text = I1 + V_Bar.Value 'Set the overlay row vals to match what they point to
            Next

            ' Pos_X is the absolute row of the current cell. It is recomputed because the bar
            ' moved under an unchanged RowCurr.
            Pos_X = V_Bar.Value + RowCurr

            Refresh_Colors() ' Recolor the boxes on the main grid


        End Set
    End Property

    ''' <summary>
    ''' Does the same as SetVScroll for columns, recomputing Pos_Y instead of Pos_X.
    ''' </summary>
    Public WriteOnly Property SetHScroll() As Integer
        Set(ByVal hscrollstart As Integer) ' Returns a positive integer or -1 if error'
            Dim I1 As Integer
            Dim I2 As Integer
            ' The test uses Maximum - 8 while the bar is pinned at Maximum - 9, so the overlay
            ' column computed below is at least 1. With 200 columns on a 45-column grid (Maximum
            ' 164), column 180 pins the bar at 155 and focuses overlay column 25.
            If hscrollstart >= H_Bar.Maximum - 8 And H_Bar.Maximum - 8 <> 0 Then 'if is 81 or higher then
                H_Bar.Value = H_Bar.Maximum - 9               'move scrollbar to 72
                Overlay_Col_Pos = hscrollstart - (H_Bar.Maximum - 9)   ' 81-72=9 will position on 9 box overlay at bottom
                Over_Lay_Columns(hscrollstart - (H_Bar.Maximum - 9)).Focus() ' move the focus to select box incase user hold down scroll down key  
                'Thus will page down 1 page full like shift pg dn in word
            ElseIf hscrollstart > intNumberCols Then 'Not a page down, Do something based on page ups and arrow moves up and down
                ' In the example above, column 155 falls into this branch instead: the bar moves
                ' to 150 and the overlay column is 5.
                H_Bar.Value = hscrollstart - 5      'Keep 5 rows above postion so can see what we in on top of
                'ex: if pressing up arrow with focus on 50 position is 45
                Overlay_Col_Pos = 5  'position on row 5
                Over_Lay_Columns(5).Focus()
            Else 'if the postion chosen was less than 9 position down is just go to top
                H_Bar.Value = 0         'Do not move until we have 9 free cells above, Move down for now is 0
                Overlay_Col_Pos = hscrollstart       ' place active cell on row based on arrow movement
                Over_Lay_Columns(hscrollstart).Focus() 'Set focus on postion so user has indication where they are at
            End If  'If user has selected a free piont to go to on screen then just set selection on screen and jump to,
            'No new data needed to be placed on screen, no page up or down needed to be executed

            For I1 = 1 To intNumberRows
                For I2 = 1 To intNumberCols
                    Char_TextBox(I1, I2).Text = CHAR_Matrix(I1 + V_Bar.Value, I2 + H_Bar.Value)
                Next
            Next

            For I1 = 1 To intNumberCols
                Over_Lay_Columns(I1).Text = I1 + H_Bar.Value 'Set the overlay row vals to match what they point to
            Next

            ' Pos_Y is the absolute column of the current cell.
            Pos_Y = H_Bar.Value + ColCurr

            Refresh_Colors() ' Recolor the boxes on the main grid


        End Set
    End Property

    ''' <summary>
    ''' Takes the column first and the row second. The grid is refilled after each axis is set. The
    ''' first pass only matters for the row labels, because the second pass overwrites every box
    ''' using the final column offset.
    ''' </summary>
    Public Sub SetHVScroll(ByVal HValue As Integer, ByVal VValue As Integer)
        Dim I1, I2, I3 As Integer
        If VValue > V_Bar.Maximum - 9 And V_Bar.Maximum - 9 <> 0 Then 'if is 81 or higher then
            V_Bar.Value = V_Bar.Maximum - 9               'move scrollbar to 72
            Overlay_Row_Pos = VValue - (V_Bar.Maximum - 9)   ' 81-72=9 will position on 9 box overlay at bottom
            Over_Lay_Row(VValue - (V_Bar.Maximum - 9)).Focus() ' move the focus to select box incase user hold down scroll down key  
            'Thus will page down 1 page full like shift pg dn in word
        ElseIf VValue > intNumberRows Then 'Not a page down, Do something based on page ups and arrow moves up and down
            V_Bar.Value = VValue - 5      'Keep 5 rows above postion so can see what we in on top of
            'ex: if pressing up arrow with focus on 50 position is 45
            Overlay_Row_Pos = 5  'position on row 5
            Over_Lay_Row(5).Focus()
        Else 'if the postion chosen was less than 9 position down is just go to top
            V_Bar.Value = 0         'Do not move until we have 9 free cells above, Move down for now is 0
            Overlay_Row_Pos = VValue       ' place active cell on row based on arrow movement
            Over_Lay_Row(VValue).Focus() 'Set focus on postion so user has indication where they are at
        End If  'If user has selected a free piont to go to on screen then just set selection on screen and jump to,
        'No new data needed to be placed on screen, no page up or down needed to be executed

        For I1 = 1 To intNumberRows 'I1 gets set to diff vals based on what column its on
            For I2 = 1 To intNumberCols
                Char_TextBox(I1, I2).Text = CHAR_Matrix(I1 + V_Bar.Value, I2 + H_Bar.Value)
            Next
            Over_Lay_Row(I1).Text = I1 + V_Bar.Value 'Set the overlay row vals to match what they point to
        Next

        Pos_X = V_Bar.Value + RowCurr

        'Set the Hbar Values
        If HValue >= H_Bar.Maximum - 8 And H_Bar.Maximum - 8 <> 0 Then 'if is 81 or higher then
            H_Bar.Value = H_Bar.Maximum - 9               'move scrollbar to 72
            Overlay_Col_Pos = HValue - (H_Bar.Maximum - 9)   ' 81-72=9 will position on 9 box overlay at bottom
            Over_Lay_Columns(HValue - (H_Bar.Maximum - 9)).Focus() ' move the focus to select box incase user hold down scroll down key  
            'Thus will page down 1 page full like shift pg dn in word
        ElseIf HValue - 5 < 0 Then 'Not a page down, Do something based on page ups and arrow moves up and down
            ' Unlike SetHScroll, the switch point here is column 5, not intNumberCols. Below 5 the
            ' bar stays at 0 and the overlay column equals HValue; otherwise the target lands on
            ' overlay column 5.
            H_Bar.Value = 0      'Keep 5 rows above postion so can see what we in on top of
            'ex: if pressing up arrow with focus on 50 position is 45
            Overlay_Col_Pos = HValue  'position on row 5
            Over_Lay_Columns(HValue).Focus()
        Else
            H_Bar.Value = HValue - 5
            Overlay_Col_Pos = 5  'position on row 5
            Over_Lay_Columns(5).Focus()
        End If

        ' This refill reads the H_Bar.Value just set, so the boxes end up matching both targets.
        For I1 = 1 To intNumberRows 'I1 gets set to diff vals based on what column its on
            For I2 = 1 To intNumberCols
                Char_TextBox(I1, I2).Text = CHAR_Matrix(I1 + V_Bar.Value, I2 + H_Bar.Value)
            Next
        Next

        For I3 = 1 To intNumberCols
            Over_Lay_Columns(I3).Text = I3 + H_Bar.Value 'Set the overlay row vals to match what they point to
        Next

        Pos_Y = H_Bar.Value + ColCurr

        Refresh_Colors() ' Recolor the boxes on the main grid


    End Sub

    ''' <summary>
    ''' New does nothing. The grid is built by Set_TextBoxes_By_Char and the headers by Add_Columns
    ''' and Add_Rows.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Leaves one empty slot in each array, so AddManualDataChar(SetChar, PosY) can fill it without
    ''' resizing.
    ''' </summary>
    Public Sub ClearManualDataChar()
        ReDim CharManualData(0)
        ReDim PosManualData(0)
        indexcount = 0
    End Sub

    ''' <summary>
    ''' Writes into existing slots without resizing, so the arrays must already hold indexcount + 1
    ''' slots.
    ''' </summary>
    Public Sub AddManualDataChar(ByVal SetChar As Char, ByVal PosY As Integer)
        CharManualData(indexcount) = SetChar
        PosManualData(indexcount) = PosY
        indexcount = indexcount + 1
    End Sub

    ''' <summary>
    ''' Grows both arrays by one before writing, so it works from any size, Nothing included.
    ''' </summary>
    Public Sub AddManualDataCharIncrementArray(ByVal SetChar As Char, ByVal PosY As Integer)
        ReDim Preserve CharManualData(indexcount)
        ReDim Preserve PosManualData(indexcount)
        CharManualData(indexcount) = SetChar
        PosManualData(indexcount) = PosY
        indexcount = indexcount + 1
    End Sub

    ''' <summary>
    ''' Adds the character under the current cell, at row Pos_X and column Pos_Y, as a pair.
    ''' </summary>
    Public Sub AddManualDataChar()
        ReDim Preserve CharManualData(indexcount)
        ReDim Preserve PosManualData(indexcount)
        CharManualData(indexcount) = CHAR_Matrix(Pos_X, Pos_Y)
        PosManualData(indexcount) = Pos_Y
        indexcount = indexcount + 1
    End Sub

    ''' <summary>
    ''' Keeps only the rows whose characters match every manual pair (CharManualData at column
    ''' PosManualData) and copies them into LinesData; every other row gets a row mark. This needs
    ''' indexcount &gt;= 1, the sorted line arrays from LoadFile, and Over_Lay_Row_Pos sized to
    ''' LongestRow.
    ''' </summary>
    Public Sub ExecuteDataChar()
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer
        Dim I4 As Integer
        Dim Found As Boolean
        Dim ValidDataMask As Boolean
        Dim indexflag As Integer

        ' Start the new array setup used with autorowcols duncitons

        'Redim the array based on the lenght of the max value of lineData
        ReDim Preserve LinesData(UBound(LinesSorted))
        ' LinesData and its key array take the size of the sorted arrays. Preserve keeps whatever
        ' an earlier pass left in them.
        ReDim Preserve LinesDataSortKey(UBound(LinesSortKey))

        'Fill in the array based on what rows contain the chars that we selected on screen
        indexflag = 1
        For I1 = 1 To LongestRow
            Found = False
            I3 = 0
            Do
                ' A row passes only if every pair matches. The loop leaves at the first mismatch
                ' or after the last pair, and ValidDataMask holds the last comparison.
                If CHAR_Matrix(I1, PosManualData(I3)) = CharManualData(I3) Then
                    ValidDataMask = True
                Else
                    ValidDataMask = False
                    Found = True
                End If
                I3 = I3 + 1
                If I3 = indexcount Then Found = True
            Loop Until Found
            If ValidDataMask Then
                ' 0 clears the row mark so the row shows as data. Rows that fail get 1 below and
                ' are shaded as excluded.
                Over_Lay_Row_Pos(I1) = 0
                ' A passing row is copied to the same slot it holds in LinesSorted. LinesData
                ' therefore keeps the sorted order, with gaps where rows failed.
                indexflag = Array.IndexOf(LinesSortKey, I1)
                If Not indexflag = -1 Then
                    Array.Copy(LinesSorted, indexflag, LinesData, indexflag, 1)
                    Array.Copy(LinesSortKey, indexflag, LinesDataSortKey, indexflag, 1)
                End If
                I2 = I2 + 1
            Else
                Over_Lay_Row_Pos(I1) = 1
            End If
        Next

        ' Keys are file line numbers starting at 1, so a key still at 0 marks a slot no row
        ' filled. Those slots are squeezed out by shifting the tail left one place, and I4 counts
        ' down the length that remains.
        I4 = UBound(LinesSorted)
        I1 = 1
        Do
            If LinesDataSortKey(I1) = 0 Then
                Array.Copy(LinesData, I1 + 1, LinesData, I1, UBound(LinesSorted) - I1)
                Array.Copy(LinesDataSortKey, I1 + 1, LinesDataSortKey, I1, UBound(LinesSorted) - I1)
                I4 = I4 - 1
            Else
                I1 = I1 + 1
            End If
        Loop Until I1 > I4

        ' Trims both arrays to the compacted length I4.
        ReDim Preserve LinesData(I4)
        ReDim Preserve LinesDataSortKey(I4)
        ' End the new array setup used with autorowcols duncitons

        Refresh_Colors()
    End Sub

    Public Sub ShowProgress(ByVal ShowFlag As Boolean)
        Progress_Bar.Visible = ShowFlag
    End Sub
    ''' <summary>
    ''' Maps BeginValue from 1 to EndValue + 1 onto 0 to 100, so 51 of 200 gives 25. EndValue must
    ''' not be zero, and a result outside 0 to 100 makes the ProgressBar throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub UpdateProgress(ByVal BeginValue As Integer, ByVal EndValue As Integer)
        Progress_Bar.Value = (((BeginValue - 1) / EndValue) * 100)
    End Sub

    ''' <summary>
    ''' Decides from field counts whether the file is comma-delimited and renames it on disk to a
    ''' .csv or .txt extension to match. It returns the new path; the old path no longer exists
    ''' afterwards. Rename raises an IOException if a file with the new name is already there.
    ''' </summary>
    Public Function CheckFileTypeValidation(ByVal NameOfFile As String) As String
        Dim lineLenght As Integer
        Dim lineLenChecker As Integer = -1
        Dim lineLenFail As Boolean = False
        Dim DotPostion As Integer

        ' TextFieldParser handles quoted fields, so commas inside double quotes do not split a
        ' field.
        Using MyReader2 As New Microsoft.VisualBasic.FileIO.TextFieldParser(NameOfFile)

            MyReader2.TextFieldType = FieldType.Delimited
            MyReader2.SetDelimiters(",")

            Dim currentRow As String()
            While Not MyReader2.EndOfData
                Try
                    currentRow = MyReader2.ReadFields()
                    lineLenght = 0
                    For Each currentLength As String In currentRow
                        lineLenght += 1
                    Next
                    ' The first record's field count is the reference. Any later record with a
                    ' different count marks the file as not uniformly delimited.
                    If lineLenChecker = -1 Then
                        lineLenChecker = lineLenght
                    Else
                        If lineLenChecker <> lineLenght Then
                            lineLenFail = True
                        End If
                    End If
                Catch MalFormedException As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' Malformed records are reported and skipped, and they do not count against
                    ' the field-count check.
                    MsgBox("Line " & MalFormedException.Message() & "is not valid and will be skipped.")
                End Try
            End While
        End Using

        ' A CSV needs every record to have the same count and the last record, whose count is in
        ' lineLenght, to have at least 2 fields. An empty file gives 0 and is treated as text.
        If lineLenght <> 1 And lineLenFail = False And lineLenght <> 0 Then
            ' The test is case-sensitive and matches .csv anywhere in the path, so a.csv.bak is
            ' not renamed.
            If InStr(NameOfFile, ".csv", CompareMethod.Binary) = 0 Then
                DotPostion = InStrRev(NameOfFile, ".", -1, CompareMethod.Binary)
                If Not DotPostion = 0 Then
                    ' Everything up to and including the last dot is kept, so report.dat becomes
                    ' report.csv.
                    Rename(NameOfFile, Mid(NameOfFile, 1, DotPostion) & "csv")
                    NameOfFile = Mid(NameOfFile, 1, DotPostion) & "csv"
                Else
                    Rename(NameOfFile, NameOfFile & ".csv")
                    NameOfFile = NameOfFile & ".csv"
                End If
            End If
        Else
            If InStr(NameOfFile, ".txt", CompareMethod.Binary) = 0 Then
                DotPostion = InStrRev(NameOfFile, ".", -1, CompareMethod.Binary)
                If Not DotPostion = 0 Then
                    Rename(NameOfFile, Mid(NameOfFile, 1, DotPostion) & "txt")
                    NameOfFile = Mid(NameOfFile, 1, DotPostion) & "txt"
                Else
                    Rename(NameOfFile, NameOfFile & ".txt")
                    NameOfFile = NameOfFile & ".txt"
                End If
            End If
        End If
        Return NameOfFile

    End Function

    ''' <summary>
    ''' Reads the whole file into CHAR_Matrix and ASC_Matrix (1-based rows and columns) and fills
    ''' Lines, LinesSorted and LinesSortKey. It then detects a comma or tab layout, sizes the
    ''' scrollbars and shows the first screen. A line longer than 2,000 characters sets
    ''' ThrowOpenFileError and ends the load, so callers must check that flag.
    ''' </summary>
    Public Sub LoadFile(ByVal Filename As String) 'By char variable
        Dim I1 As Integer 'general variable to point to varible number of chars in array
        Dim I2 As Integer 'general variable to write to last line in line array
        Dim I3 As Integer 'general variable to alternate between 0 and 1.  Used to count total rows
        Dim I4 As Integer 'general variable used as temp holder for string reads
        Dim I5 As Integer
        Dim I6 As Integer
        Dim I7 As Integer
        Dim I8 As Integer
        Dim I9 As Integer
        Dim I10 As Integer
        Dim TcommaR As Integer
        Dim I12 As Boolean
        Dim I13 As Integer
        Dim StartPoint As Integer
        Dim TotalPageLen As Integer
        Dim RowFiller As String
        Dim StartPageRow As Integer
        Dim CurrentRead(1) As Char ' Read from Streamreader
        Dim FileChars() As Char 'Every char read from the file
        Dim LineEndPos() As Integer 'Position in FileChars where each line ends
        Dim Temp_lines() As String 'Used to readin existing lines so array can be increased with data read from file
        Dim Temp_lines_key() As Integer
        Dim Temp_lines_sorted() As String
        Dim ProgDiv As Int64 'Set Progress Loading
        Dim Stream_Count As Long
        Dim ValTemp As Integer
        Dim ValTempB As String
        Dim InQuotes As Boolean
        Dim StringTemp As String = ""
        Dim CsvNewLineOk As Boolean

        'Check first if we have a CSV file or a file containing no comma delimited data
        Filename = CheckFileTypeValidation(Filename)


        FixColumn = False

        ' Filename now holds the path returned by CheckFileTypeValidation, which renames the file
        ' on disk and may differ from the one passed in.
        LoadPathandFilename = Filename
        Progress_Bar.Visible = True 'Set progress bar visible 
        Cursor.Current = Cursors.WaitCursor 'set the cursor to beach on form
        ' Progress budget: one unit per character for reading, one per character for building the
        ' matrix, and 32 for filling the grid. A 1,000-byte file gives 2,032, so reading ends near
        ' 49%.
        ProgDiv = FileLen(Filename) * 2 + 32

        WarningsOn = False

        ' An earlier load may have shrunk the grid to fit a small file. The saved sizes restore
        ' the full grid before this file is measured.
        If Not Prev_intNumberRows = -1 Then intNumberRows = Prev_intNumberRows
        If Not Prev_intNumberCols = -1 Then intNumberCols = Prev_intNumberCols

        Dim MyReader As StreamReader = File.OpenText(Filename) 'setup a streamreader varible

        I3 = 1 'I3 is used to count the number of lines we are reading in from the file. Initialized to 1
        I1 = 0 ' This I1 value will count the number of books based on 0 to length of the file 
        I6 = 1 'Page counter
        I7 = 0 'Page length found before the last page line
        StringTemp = ""
        LongestColumn = 0 'Initialize longest column varible to zero.  Increment later to determine longest column
        I13 = 1
        Dim FileLenght As Integer = FileLen(Filename)

        ' A file is already loaded, so copies of its line arrays are kept. They are put back if
        ' this file is rejected for line length.
        If Not IsNothing(Lines) Then
            StartPoint = UBound(Lines)
            ReDim Temp_lines(StartPoint)
            ReDim Temp_lines_key(StartPoint)
            ReDim Temp_lines_sorted(StartPoint)
            Array.Copy(Lines, Temp_lines, StartPoint + 1)
            Array.Copy(LinesSortKey, Temp_lines_key, StartPoint + 1)
            Array.Copy(LinesSorted, Temp_lines_sorted, StartPoint + 1)

            ReDim FileChars(FileLenght)
            ReDim Lines(FileLenght)

            ReDim LinesSortKey(FileLenght)
            ReDim LineEndPos(FileLenght)
            ReDim LinesSorted(FileLenght)

            I4 = 1

            Do While MyReader.Peek() <> -1

                ' Reads one character at a time. I1 is the position in the current line and I4 the
                ' position in the whole file, both 1-based.
                I5 = MyReader.Read(CurrentRead, 0, 1) 'Read the file in 1 Column at a time.

                I1 = I1 + 1 'I1 will keep track of the number of chars per row. When 

                If LongestColumn < I1 Then
                    LongestColumn = I1
                    ' LongestColumn counts the line ending too, so 1,999 visible characters plus
                    ' CR and LF is already rejected.
                    If LongestColumn > 2000 Then
                        MsgBox("The File " & Filename & " you are trying to open exceeded the maximum column length of 2,000", MsgBoxStyle.Critical, "Column Length Exceeded 2,000")
                        ' Restores the previously loaded lines, so the earlier file stays usable
                        ' after the rejection.
                        ReDim Lines(StartPoint)
                        ReDim LinesSortKey(StartPoint)
                        ReDim LinesSorted(StartPoint)
                        Array.Copy(Temp_lines, Lines, StartPoint + 1)
                        Array.Copy(Temp_lines_key, LinesSortKey, StartPoint + 1)
                        Array.Copy(Temp_lines_sorted, LinesSorted, StartPoint + 1)
                        ThrowOpenFileError = True
                        MyReader.Close()
                        Exit Sub
                    End If
                End If

                StringTemp = StringTemp & CurrentRead(0)
                FileChars(I4) = CurrentRead(0)

                'Detect Null
                'Here we detect if the last 2 characters in the string are the
                'right values to indicate a new row line.  Asc(10)=LF and Asc(13)=CR
                If Not InStr(Filename, ".csv", CompareMethod.Binary) = 0 Then
                    ' In a .csv file a line feed only ends a row when the row text, line feed
                    ' included, is longer than 2 characters. A row such as CR LF alone is
                    ' therefore dropped from Lines.
                    CsvNewLineOk = False
                    If Asc(CurrentRead(0)) = 10 Then
                        If Len(StringTemp) > 2 Then
                            CsvNewLineOk = True
                        End If
                    End If
                Else 'Used for txt files
                    CsvNewLineOk = True
                End If

                'If row is complete in streamreader then execute this block
                If Asc(CurrentRead(0)) = 10 And CsvNewLineOk = True Then 'Get new line of data when we find it is
                    ' LineEndPos records the file position of each row's line feed. The matrix
                    ' pass below uses it to split FileChars back into rows.
                    LineEndPos(I3) = I4
                    Lines(I3) = StringTemp
                    LinesSorted(I3) = StringTemp
                    LinesSortKey(I3) = I3
                    If Not InStr(UCase(StringTemp), "PAGE") = 0 Then
                        If Not I6 = 1 Then
                            If I6 = 2 Then
                                TotalPageLen = I3 - StartPageRow
                            Else
                                ' I7 keeps the page length as it stood before this marker, and
                                ' that value is what SetDocumentValues receives.
                                I7 = TotalPageLen
                                If Not I3 - StartPageRow = (I6 - 1) * TotalPageLen Then
                                    TotalPageLen = -1
                                End If
                            End If
                        Else

                            StartPageRow = I3

                        End If
                        I6 = I6 + 1
                    End If
                    StringTemp = "" 'Once found copy over to array then flush varible back to null
                    I3 = I3 + 1 'If a new line is read then and this is the longest so far then increment.
                    I1 = 0
                ElseIf Asc(CurrentRead(0)) = 10 And CsvNewLineOk = False Then
                    ' A dropped short CSV row only resets the line buffer, and I3 does not
                    ' advance.
                    StringTemp = ""
                    I1 = 0
                End If
                Progress_Bar.Value = ((I4 / ProgDiv) * 100)

                I4 = I4 + 1
            Loop
        Else

            ReDim FileChars(FileLenght)
            ReDim Lines(FileLenght)

            ReDim LinesSortKey(FileLenght)
            ReDim LineEndPos(FileLenght)
            ReDim LinesSorted(FileLenght)

            I4 = 1


            Do While MyReader.Peek() <> -1

                I5 = MyReader.Read(CurrentRead, 0, 1) 'Read the file in 1 Column at a time.

                I1 = I1 + 1 'I1 will keep track of the number of chars per row. When 

                If LongestColumn < I1 Then
                    LongestColumn = I1
                    If LongestColumn > 2000 Then
                        MsgBox("The File " & Filename & " you are trying to open exceeded the maximum column length of 2,000", MsgBoxStyle.Critical, "Column Length Exceeded 2,000")
                        ThrowOpenFileError = True
                        MyReader.Close()
                        Exit Sub
                    End If
                End If

                StringTemp = StringTemp & CurrentRead(0)
                FileChars(I4) = CurrentRead(0)

                'Detect Null
                'Here we detect if the last 2 characters in the string are the
                'right values to indicate a new row line.  Asc(10)=LF and Asc(13)=CR
                If Not InStr(Filename, ".csv", CompareMethod.Binary) = 0 Then
                    CsvNewLineOk = False
                    If Asc(CurrentRead(0)) = 10 Then
                        If Len(StringTemp) > 2 Then
                            CsvNewLineOk = True
                        End If
                    End If
                Else 'Used for txt files
                    CsvNewLineOk = True
                End If

                'If row is complete in streamreader then execute this block
                If Asc(CurrentRead(0)) = 10 And CsvNewLineOk = True Then 'Get new line of data when we find it is
                    LineEndPos(I3) = I4
                    Lines(I3) = StringTemp
                    LinesSorted(I3) = StringTemp
                    LinesSortKey(I3) = I3
                    If Not InStr(UCase(StringTemp), "PAGE") = 0 Then
                        If Not I6 = 1 Then
                            If I6 = 2 Then
                                TotalPageLen = I3 - StartPageRow
                            Else
                                I7 = TotalPageLen
                                If Not I3 - StartPageRow = (I6 - 1) * TotalPageLen Then
                                    TotalPageLen = -1
                                End If
                            End If
                        Else

                            StartPageRow = I3

                        End If
                        I6 = I6 + 1
                    End If
                    StringTemp = "" 'Once found copy over to array then flush varible back to null
                    I3 = I3 + 1 'If a new line is read then and this is the longest so far then increment.
                    I1 = 0
                ElseIf Asc(CurrentRead(0)) = 10 And CsvNewLineOk = False Then
                    StringTemp = ""
                    I1 = 0
                End If
                Progress_Bar.Value = ((I4 / ProgDiv) * 100)

                I4 = I4 + 1
            Loop

        End If

        ' I3 ran one past the last complete row, so from here it holds the row count.
        I3 = I3 - 1

        'Now we know how many lines long then we redim the chartext to line number +
        'Once we have total lines found then we can start detecting the total lines array
        'total minus 10 old array.  This is needed because of warnings caused by preceding
        'HCR hi control rows.   Line= New read in row data. Chartext=outer array containing
        'each character in a seperate array
        ThrowOpenFileError = False

        ' The arrays were sized by file length as an upper bound; this cuts them to the row count.
        ReDim Preserve Lines(I3)
        ReDim Preserve LinesSortKey(I3)
        ReDim Preserve LineEndPos(I3)
        ReDim Preserve LinesSorted(I3)

        ' Text after the last line feed, or a whole file with none, is left in StringTemp and
        ' makes one more line.
        If Not StringTemp = "" Then
            I3 = I3 + 1
            ReDim Preserve Lines(I3)
            ReDim Preserve LineEndPos(I3)
            ReDim Preserve LinesSorted(I3)
            ReDim Preserve LinesSortKey(I3)

            LineEndPos(I3) = I4
            Lines(I3) = StringTemp
            LinesSorted(I3) = StringTemp
            LinesSortKey(I3) = I3
        End If
        LongestRow = I3

        ReDim CommaCount(LongestColumn - 1)
        ReDim CommaRowCount(LongestRow)
        ReDim CTRLCommaCount(LongestColumn - 1)
        ReDim CTRLCommaRowCount(LongestRow)
        'Setup text boxes based on cols and rows
        I3 = 1
        I1 = 1


        ' Row 0 and column 0 of both matrices are never written. Code that reads column 0 sees
        ' character code 0.
        ReDim CHAR_Matrix(LongestRow, LongestColumn)
        ReDim ASC_Matrix(LongestRow, LongestColumn)
        I10 = 0
        ' This Stream_Count is the local variable, which shadows the field of the same name. The
        ' matrix phase starts at half the progress budget.
        Stream_Count = ProgDiv / 2
        TcommaR = 0
        InQuotes = False

        'Now rebuild the lines for all lines in the document
        If Not I7 = 0 Then
            ' I6 - 1 is the number of PAGE lines the read loop counted. When I7 is 0 no page length
            ' was measured, and -1 is passed instead.
            Document.SetDocumentValues(LongestRow, LongestColumn, I6 - 1, I7, Lines)
        Else
            Document.SetDocumentValues(LongestRow, LongestColumn, I6 - 1, -1, Lines)
        End If

        ' The document summary is written with SoapFormatter to SpaceIT.xml in the IPR folder on
        ' every load. FileMode.Create replaces any earlier file.
        Dim ms As IO.Stream = File.Open(prog_global_values.g_clsAppInfo.IPR & "SpaceIT.xml", FileMode.Create)
        Dim sf As New SoapFormatter()
        sf.Serialize(ms, Document)
        ms.Close()


        I2 = 0

        ' I12 stays True unless some row holds both tabs and more than one comma. Such a mixed row
        ' rules out both delimiter layouts below.
        I12 = True 'Make sure at least 2 commas are contained in each row, Counter turns If 2  or more commas are in one row
        For I8 = 1 To I4 - 1

            CHAR_Matrix(I3, I1) = FileChars(I8)
            ASC_Matrix(I3, I1) = Asc(FileChars(I8))

            ' The quote state toggles on every double quote and is not reset at row ends.
            ' Delimiters inside quotes are not counted, and an unbalanced quote hides the
            ' delimiters of the rows after it.
            If Asc(FileChars(I8)) = 34 Then
                If InQuotes = False Then InQuotes = True Else InQuotes = False
            End If

            If InQuotes = False Then
                If Asc(FileChars(I8)) = 44 Then
                    CommaCount(I1) += 1
                    TcommaR = TcommaR + 1
                End If
                If Asc(FileChars(I8)) = 9 Then
                    CTRLCommaCount(I1) += 1
                    I10 = I10 + 1
                End If
            End If


            ' Row boundaries are only taken for rows before the last, so the last row's entries in
            ' CommaRowCount and CTRLCommaRowCount stay 0. The layout test below compares row 1
            ' with row LongestRow - 1, the last row filled.
            If I3 <= UBound(LineEndPos) - 1 Then
                If I8 = LineEndPos(I3) Then
                    If Not TcommaR = 0 And Not I10 = 0 Then
                        If TcommaR > 1 Then
                            I12 = False
                        End If
                    End If
                    ' I2 ends as the largest number of commas or tabs found in any one row. It
                    ' sizes the comma position arrays below.
                    If Not TcommaR <= I2 Then I2 = TcommaR
                    If Not I10 <= I2 Then I2 = I10
                    CommaRowCount(I3) = TcommaR
                    CTRLCommaRowCount(I3) = I10
                    I3 = I3 + 1
                    I1 = 0
                    TcommaR = 0
                    I10 = 0
                End If
            End If

            I1 = I1 + 1

            Progress_Bar.Value = (((I8 + Stream_Count) / ProgDiv) * 100)

        Next

        'Close the file open used by streamreader object
        MyReader.Close()

        Stream_Count = ProgDiv - 32

        I6 = 0

        ' Comma layout: row 1 and the last counted row have the same nonzero comma count, and no
        ' row mixes delimiters. From here on I6 carries the delimiter's character code: 44 for
        ' comma, 9 for tab, 0 for none.
        If CommaRowCount(1) = CommaRowCount(LongestRow - 1) And Not CommaRowCount(1) = 0 And I12 = True Then
            I6 = 44
        End If
        ' A tab layout wins over commas. Its counts are copied over the comma arrays, so the code
        ' below reads a single set whichever delimiter was chosen.
        If CTRLCommaRowCount(1) = CTRLCommaRowCount(LongestRow - 1) And Not CTRLCommaRowCount(1) = 0 And I12 = True Then
            Array.Copy(CTRLCommaRowCount, CommaRowCount, CTRLCommaRowCount.Length)
            Array.Copy(CTRLCommaCount, CommaCount, CTRLCommaCount.Length)
            I6 = 9
        End If

        ReDim NonFixExct(0)

        ' After this sort, CommaRowCount is no longer indexed by row.
        Array.Sort(CommaRowCount)

        If Not I6 = 0 Then
            CSV_Flag = True
            FixColumn = True
            I13 = I2
            ReDim Comma_Positions(I13)
            CommaPosIndex = 1
            StartPoint = 1
            I9 = 0
            I10 = 1
            I12 = False

            'Make sure this column is fixed 
            For I8 = 1 To LongestColumn - 1
                ' FixColumn stays True only when every column holding a delimiter holds one in
                ' LongestRow - 1 rows. The first column that only some rows use clears FixColumn
                ' and stops the scan, leaving Comma_Positions partly filled.
                If Not CommaCount(I8) = 0 Then
                    If CommaCount(I8) = LongestRow - 1 Then
                        Comma_Positions(CommaPosIndex) = I8
                        CommaPosIndex = CommaPosIndex + 1
                        I9 = 0
                        ReDim Preserve NonFixExct(I10)
                        NonFixExct(I10) = I8
                    Else
                        FixColumn = False
                        Exit For
                    End If
                End If
            Next

            'If column is not fixed then we did not complete the loop code
            'and we need to score possible comma locations in the lines
            If Not FixColumn Then
                ' For a ragged file, CommaMatrix(row, k) gets the column of the kth delimiter in
                ' that row, and CommaGreatestColPos(k) gets the widest field k seen in any row.
                ' I13 is the first column of the current field, so "ab,cde,f" records delimiters
                ' at 3 and 7 with field widths 2 and 3.
                ReDim CommaMatrix(LongestRow, I2)
                ReDim CommaGreatestColPos(I2)
                InQuotes = False
                For I3 = 1 To LongestRow
                    I4 = 1
                    I13 = 1
                    For I1 = 1 To LongestColumn

                        If ASC_Matrix(I3, I1) = 34 Then
                            If InQuotes = False Then InQuotes = True Else InQuotes = False
                        End If

                        If InQuotes = False Then

                            ' I6 is the chosen delimiter's code, so tab files are split here the
                            ' same way as comma files.
                            If ASC_Matrix(I3, I1) = I6 Then
                                CommaMatrix(I3, I4) = I1
                                If CommaGreatestColPos(I4) < I1 - I13 Then
                                    CommaGreatestColPos(I4) = I1 - I13
                                End If
                                I4 = I4 + 1
                                I13 = I1 + 1
                            End If

                        End If

                    Next
                Next
            End If
        Else
            CSV_Flag = False
        End If

        ' The flags are read from prog_global_values.g_clstxtboxes rather than from this object.
        ' The rebuild only runs when that instance holds the delimited layout with FixColumn
        ' False.
        If prog_global_values.g_clstxtboxes.CSV_Flag And Not prog_global_values.g_clstxtboxes.FixColumn Then
            I5 = LongestColumn
            For I8 = 1 To LongestRow
                StringTemp = ""
                RowFiller = Lines(I8)
                ' Each row is rebuilt with every field padded to its widest width, so the
                ' delimiters line up across rows. Rows "ab,c" and "abcd,e" both get their comma in
                ' column 5. This relies on every row holding I2 delimiters outside quotes.
                For I1 = 1 To I2
                    If I1 = 1 Then
                        ValTempB = Mid(RowFiller, 1, CommaMatrix(I8, I1) - 1)
                    Else
                        ValTempB = Mid(RowFiller, CommaMatrix(I8, I1 - 1) + 1, CommaMatrix(I8, I1) - 1 - CommaMatrix(I8, I1 - 1))
                    End If
                    ValTemp = CommaGreatestColPos(I1)
                    ValTempB = ValTempB.PadRight(ValTemp)
                    If I1 = 1 Then StringTemp = StringTemp & ValTempB Else StringTemp = StringTemp & Chr(I6).ToString & ValTempB

                    ' After the I2th delimiter, the rest of the row, line ending included, is
                    ' appended as the last field.
                    If I1 = I2 Then
                        ValTempB = Mid(RowFiller, CommaMatrix(I8, I1) + 1)
                        ValTemp = CommaGreatestColPos(I1)
                        ValTempB = ValTempB.PadRight(ValTemp)
                        StringTemp = StringTemp & Chr(I6).ToString & ValTempB
                    End If


                Next
                ' I5 tracks the widest rebuilt row, since padding can make rows longer than any
                ' original line.
                If StringTemp.Length > I5 Then I5 = StringTemp.Length
                Lines(I8) = StringTemp
            Next

            ' The matrices are reallocated only when padding widened the rows; otherwise the old
            ' cells are overwritten in place.
            If Not I5 = LongestColumn Then
                LongestColumn = I5
                ReDim CHAR_Matrix(LongestRow, LongestColumn)
                ReDim ASC_Matrix(LongestRow, LongestColumn)
            End If

            For I8 = 1 To LongestRow

                CommaPosIndex = 1

                ' LinesSortKey is still the identity here because the sort comes later. This line
                ' just refreshes LinesSorted with the padded text.
                LinesSorted(I8) = Lines(LinesSortKey(I8))
                For I1 = 1 To LongestColumn
                    If I1 < Lines(I8).Length Then
                        CHAR_Matrix(I8, I1) = Lines(I8).Chars(I1 - 1)
                        ASC_Matrix(I8, I1) = Asc(Lines(I8).Chars(I1 - 1))
                        ' Comma_Positions is overwritten row by row and ends up holding the
                        ' delimiter columns of the last row.
                        If Asc(Lines(I8).Chars(I1 - 1)) = I6 And CommaPosIndex < Comma_Positions.Length Then
                            Comma_Positions(CommaPosIndex) = I1
                            CommaPosIndex = CommaPosIndex + 1
                        End If
                    End If
                Next
            Next
        End If

        V_Bar.Visible = False
        H_Bar.Visible = False

        'If this is the first file being open and longest is greater than
        'intNumberRows then execute code below
        If LongestRow < intNumberRows Or LongestColumn < intNumberCols Then
            'Dim durring the maga dim though line will go until intNumber of rows
            'Stop displaying vbar at base
            If LongestRow < intNumberRows Then
                ' The grid is larger than the file, so the unused boxes are hidden and
                ' intNumberRows and intNumberCols shrink to the file. The full sizes are kept in
                ' Prev_intNumberRows and Prev_intNumberCols and restored by the next LoadFile.
                V_Bar.Visible = False
                I9 = LongestRow
            Else
                ' The file fills the grid in this direction, so there is nothing to restore next
                ' time.
                Prev_intNumberRows = -1
                V_Bar.Visible = True
                I9 = intNumberRows
            End If

            If LongestColumn < intNumberCols Then
                H_Bar.Visible = False
                I8 = LongestColumn
            Else
                Prev_intNumberCols = -1
                H_Bar.Visible = True
                I8 = intNumberCols
            End If


            'Do the intnumrows we display
            'Dim att the visible of this box and turn false
            'This is the first show me tops
            For I3 = 1 To I9

                For I1 = 1 To I8
                    Char_TextBox(I3, I1).Text = CHAR_Matrix(I3, I1)
                Next
                Progress_Bar.Value = (((I3 + Stream_Count) / ProgDiv) * 100)
            Next

            If I9 < intNumberRows Then
                For I3 = 1 To intNumberRows
                    If I3 >= I9 + 1 Then
                        'Do the intnumrows we do not display
                        If Char_TextBox(I3, 1).Visible = True Then
                            For I2 = 1 To intNumberCols
                                Char_TextBox(I3, I2).Visible = False
                            Next
                        End If

                    Else
                        If Char_TextBox(I3, intNumberCols).Visible = False Then
                            For I2 = 1 To intNumberCols
                                Char_TextBox(I3, I2).Visible = True
                            Next
                        End If

                    End If


                Next
                Prev_intNumberRows = intNumberRows
                ' From here intNumberRows is the file's row count, and every loop over visible
                ' rows stops there.
                intNumberRows = LongestRow

            End If

            If I9 = intNumberRows Then
                For I3 = 1 To intNumberRows
                    If I3 >= I9 + 1 Then
                        'Do the intnumrows we do not display
                        If Char_TextBox(I3, 1).Visible = True Then
                            For I2 = 1 To intNumberCols
                                Char_TextBox(I3, I2).Visible = False
                            Next
                        End If

                    Else
                        If Char_TextBox(I3, intNumberCols).Visible = False Then
                            For I2 = 1 To intNumberCols
                                Char_TextBox(I3, I2).Visible = True
                            Next
                        End If

                    End If
                Next
            End If

            If I8 < intNumberCols Then
                For I3 = 1 To intNumberRows
                    For I2 = I8 + 1 To intNumberCols
                        Char_TextBox(I3, I2).Visible = False
                    Next
                Next

                Prev_intNumberCols = intNumberCols
                intNumberCols = LongestColumn
            End If

            'Set the Scroll bars min and max values so each char is accounted for on screen
            If LongestColumn - intNumberCols + 9 > 0 Then
                ' The +9 pairs with the scrollbar's default LargeChange of 10. The highest value a
                ' user can scroll to is Maximum - 9, which is LongestColumn - intNumberCols, and
                ' that puts the last column at the right edge. When the file fits, Maximum is left
                ' as it was.
                H_Bar.Maximum = LongestColumn - intNumberCols + 9
            End If
            If LongestRow - intNumberRows + 9 > 0 Then
                V_Bar.Maximum = LongestRow - intNumberRows + 9
            End If

            'Set the Scroll bars min and max values so each char is accounted for on screen
        Else
            ' The file is at least as large as the grid in both directions: every box is shown and
            ' the first screen is filled.
            If LongestColumn - intNumberCols + 9 > 0 Then
                H_Bar.Maximum = LongestColumn - intNumberCols + 9
                H_Bar.Visible = True
            End If
            If LongestRow - intNumberRows + 9 > 0 Then
                V_Bar.Maximum = LongestRow - intNumberRows + 9
                V_Bar.Visible = True
            End If
            For I3 = 1 To intNumberRows
                For I2 = 1 To intNumberCols
                    Char_TextBox(I3, I2).Visible = True
                    Char_TextBox(I3, I2).Text = CHAR_Matrix(I3, I2)
                Next
                Progress_Bar.Value = (((I3 + Stream_Count) / ProgDiv) * 100)
            Next

        End If
        ' Sorts the line text and carries each original line number along with it, so
        ' LinesSortKey(i) is always the file line behind LinesSorted(i). The order comes from the
        ' .NET default comparer, not from Option Compare Text. Slot 0 holds Nothing, which sorts
        ' first, so the 1-based ranges used elsewhere still line up.
        System.Array.Sort(LinesSorted, LinesSortKey)

        'Setup the pointers used to go to next postion
        RowCurr = 1
        ColCurr = 1
        Pos_X = 1
        Pos_Y = 1
        'Setup the pointers used to go to next postion
        H_Bar.Value = 0
        V_Bar.Value = 0
        'If a V or H Bar displaes and user goes to bottem rows or end of columns, then we must back
        'up and shift the array so the last column and or row field is at the bottem
        Cursor.Current = Cursors.Default 'Reset cursor pointer

        ' A new file starts with no warnings and no built fields.
        WarningCount = 0
        FieldsHaveBeenBuilt = False
        Progress_Bar.Visible = False

    End Sub

    ''' <summary>
    ''' Guesses the field columns from space counts. The space count shared by the most columns is
    ''' taken as the blank level, and columns clearly below it are marked as fields. Row marks must
    ''' be set first, because FindSpaces only counts unmarked rows.
    ''' </summary>
    Public Sub AutoFindColumnsAutoRC()
        Dim I1, I2, I3 As Integer
        Dim I4 As Integer

        Dim indexSpace() As Integer 'Hold locations of all spaces
        Dim indexRealLoc() As Integer 'Hold all
        Dim ShowMe As Boolean

        Dim FoundIndex As Integer = -1
        Dim Numer_Columns As Integer = 1

        Dim BreakPt As Boolean
        Dim ColumnMarker As Integer = 1

        'Run the find spaces sub to gather all data need for this function
        FindSpaces()

        ' Each pass records one distinct space count above 10 in indexSpace, and in indexRealLoc
        ' how many columns share it. ColumnMarker walks the columns, and the outer loop ends after
        ' the last one.
        Do

            ReDim Preserve indexSpace(Numer_Columns)
            ReDim Preserve indexRealLoc(Numer_Columns)

            If Numer_Columns = 1 Then
                For I2 = 1 To LongestColumn
                    ' Counts of 10 or less are ignored. FindSpaces seeds the last column with 10,
                    ' so that column qualifies once any counted row is blank there.
                    If SpaceCount(I2) > 10 Then
                        indexSpace(Numer_Columns) = SpaceCount(I2)
                        Exit For
                    Else
                        ColumnMarker = ColumnMarker + 1
                    End If
                Next
            Else
                BreakPt = False
                Do
                    I2 = ColumnMarker
                    I4 = 1
                    ShowMe = False
                    For I4 = 1 To Numer_Columns
                        ' Skips a column whose count is already recorded or too low. The slot for
                        ' the current pass is still 0, so it never matches a count above 10.
                        If indexSpace(I4) = SpaceCount(I2) Or SpaceCount(I2) <= 10 Then
                            ShowMe = True
                        End If
                    Next
                    If ShowMe Then
                        ColumnMarker = ColumnMarker + 1
                    Else
                        indexSpace(Numer_Columns) = SpaceCount(I2) 'Get the postion of coumn that we seleceted space to fo with
                        BreakPt = True
                    End If
                    If I2 = LongestColumn Then BreakPt = True

                Loop Until BreakPt = True
            End If

            I4 = 0
            If indexSpace(Numer_Columns) > 10 Then
                'do the original find locations
                Do
                    ' FoundIndex ends each search at -1, so the next search starts again at index
                    ' 0.
                    FoundIndex = Array.IndexOf(SpaceCount, indexSpace(Numer_Columns), FoundIndex + 1)
                    If Not FoundIndex = -1 Then I4 = I4 + 1
                Loop Until FoundIndex = -1

                indexRealLoc(Numer_Columns) = I4
                Numer_Columns = Numer_Columns + 1
            End If

        Loop Until ColumnMarker > LongestColumn ' At the end of lines
        ' Picks the recorded count shared by the most columns. On a tie, the lower space count
        ' wins.
        I3 = 0
        For I1 = 1 To Numer_Columns - 1
            If indexRealLoc(I1) > I3 Then
                I3 = indexRealLoc(I1)
                I4 = I1

            ElseIf indexRealLoc(I1) = I3 Then
                If indexSpace(I4) > indexSpace(I1) Then
                    I3 = indexRealLoc(I1)
                    I4 = I1
                End If
            End If
        Next

        For I2 = 1 To LongestColumn
            ' A column counts as a field when it has under 90% of the blank level in spaces and
            ' under 10% in nulls. With a level of 200, that means fewer than 180 spaces and fewer
            ' than 20 nulls. If no column passed the > 10 filter, I4 is 0, the level is 0 and
            ' nothing is marked.
            If SpaceCount(I2) < indexSpace(I4) - (indexSpace(I4) * 0.1) And NULLCount(I2) < indexSpace(I4) * 0.1 Then
                Over_Lay_Columns_Pos(I2) = 1
                Over_Lay_Columns_Char(I2) = "_"
            Else
                Over_Lay_Columns_Pos(I2) = 0
            End If
        Next

        BuildFieldsNames()

        Refresh_Colors()

    End Sub

    ''' <summary>
    ''' Uses the same search for the blank level as AutoFindColumnsAutoRC, with a looser marking
    ''' threshold.
    ''' </summary>
    Public Sub AutoFindColumns()
        Dim I1, I2, I3 As Integer
        Dim I4 As Integer

        Dim indexSpace() As Integer 'Hold locations of all spaces
        Dim indexRealLoc() As Integer 'Hold all
        Dim ShowMe As Boolean

        Dim FoundIndex As Integer = -1
        Dim Numer_Columns As Integer = 1

        Dim BreakPt As Boolean
        Dim ColumnMarker As Integer = 1

        'Run the find spaces sub to gather all data need for this function
        FindSpaces()

        Do

            ReDim Preserve indexSpace(Numer_Columns)
            ReDim Preserve indexRealLoc(Numer_Columns)

            If Numer_Columns = 1 Then
                For I2 = 1 To LongestColumn
                    If SpaceCount(I2) > 10 Then
                        indexSpace(Numer_Columns) = SpaceCount(I2)
                        Exit For
                    Else
                        ColumnMarker = ColumnMarker + 1
                    End If
                Next
            Else
                BreakPt = False
                Do
                    I2 = ColumnMarker
                    I4 = 1
                    ShowMe = False
                    For I4 = 1 To Numer_Columns
                        If indexSpace(I4) = SpaceCount(I2) Or SpaceCount(I2) <= 10 Then
                            ShowMe = True
                        End If
                    Next
                    If ShowMe Then
                        ColumnMarker = ColumnMarker + 1
                    Else
                        indexSpace(Numer_Columns) = SpaceCount(I2) 'Get the postion of coumn that we seleceted space to fo with
                        BreakPt = True
                    End If
                    If I2 = LongestColumn Then BreakPt = True

                Loop Until BreakPt = True
            End If

            I4 = 0
            If indexSpace(Numer_Columns) > 10 Then
                'do the original find locations
                Do
                    FoundIndex = Array.IndexOf(SpaceCount, indexSpace(Numer_Columns), FoundIndex + 1)
                    If Not FoundIndex = -1 Then I4 = I4 + 1
                Loop Until FoundIndex = -1

                indexRealLoc(Numer_Columns) = I4
                Numer_Columns = Numer_Columns + 1
            End If

        Loop Until ColumnMarker > LongestColumn ' At the end of lines
        I3 = 0
        For I1 = 1 To Numer_Columns - 1
            If indexRealLoc(I1) > I3 Then
                I3 = indexRealLoc(I1)
                I4 = I1

            ElseIf indexRealLoc(I1) = I3 Then
                If indexSpace(I4) > indexSpace(I1) Then
                    I3 = indexRealLoc(I1)
                    I4 = I1
                End If
            End If
        Next

        For I2 = 1 To LongestColumn
            ' Any column with fewer spaces and fewer nulls than the blank level is marked.
            If SpaceCount(I2) < indexSpace(I4) And NULLCount(I2) < indexSpace(I4) Then
                Over_Lay_Columns_Pos(I2) = 1
                Over_Lay_Columns_Char(I2) = "_"
            Else
                Over_Lay_Columns_Pos(I2) = 0
            End If
        Next

        BuildFieldsNames()

        Refresh_Colors()

    End Sub

    ''' <summary>
    ''' Marks as fields the columns that hold a non-blank character in at least one unmarked row.
    ''' </summary>
    Public Sub AutoFindColumnsManuelData()

        Dim I1 As Integer

        Dim num_blank_rows As Int64 = 0 'Number of rows that contain all blanks

        'Run the find spaces sub to gather all data need for this function
        FindSpaces()

        'Find number of blank spaces
        num_blank_rows = 0

        ' num_blank_rows ends up as the number of rows without a row mark, which are the same rows
        ' FindSpaces counted.
        For I1 = 1 To Over_Lay_Row_Pos.Length - 1
            If Over_Lay_Row_Pos(I1) = 0 Then num_blank_rows += 1
        Next

        For I1 = 1 To Over_Lay_Columns_Pos.Length - 1
            ' A column that is blank (space, CR, LF or null) in every counted row has a count
            ' equal to num_blank_rows and stays unmarked. With 40 counted rows, 39 blanks are
            ' enough to mark it.
            If SpaceNullCount(I1) < num_blank_rows Then
                Over_Lay_Columns_Pos(I1) = 1
                Over_Lay_Columns_Char(I1) = "_"
            Else
                Over_Lay_Columns_Pos(I1) = 0
            End If
        Next

        BuildFieldsNames()

        Refresh_Colors()


    End Sub

    ''' <summary>
    ''' Turns a detected delimited file into field marks. When FixColumn is False, every column
    ''' except the delimiter columns is marked. Row marks are then cleared, field names are rebuilt,
    ''' and LinesData is created if it does not exist.
    ''' </summary>
    Public Sub BuildCSVData()

        Dim IHold As Integer = 1
        Dim I1 As Integer = 1
        Dim [continue] As Boolean


        If Not FixColumn Then
            'Dim Over lay cols and pos
            [continue] = RedimOverlayCol(LongestColumn)
            'Put positive negitive numbers in the pos location for csv variuables.
            'This will be used by the string search code vb to find out where a line lenght took in 

            For I1 = 1 To LongestColumn
                ' IHold only advances while it is below CommaPosIndex - 1, so it stops on the last
                ' recorded delimiter.
                If Not I1 = Comma_Positions(IHold) Then
                    Over_Lay_Columns_Pos(I1) = 1
                    Over_Lay_Columns_Char(I1) = "_"
                Else
                    Over_Lay_Columns_Pos(I1) = 0
                    If IHold < CommaPosIndex - 1 Then
                        IHold = IHold + 1
                    End If

                End If

            Next
        End If

        ' ReDim without Preserve zeroes Over_Lay_Row_Pos, which clears every row mark.
        [continue] = RedimOverlayRow(LongestRow)

        BuildFieldsNames()

        prog_global_values.g_blnDataUpdatedForCols = True
        'Build the Linedata array so we can see updated relults
        If IsNothing(LinesDataSortKey) Then
            ReDim Preserve LinesData(UBound(LinesSorted))
            ReDim Preserve LinesDataSortKey(UBound(LinesSortKey))
            Array.Copy(LinesSorted, 1, LinesData, 1, UBound(LinesSorted))
            Array.Copy(LinesSortKey, 1, LinesDataSortKey, 1, UBound(LinesSorted))
        End If

        Refresh_Colors()

    End Sub

    ''' <summary>
    ''' Turns each run of marked columns into a field. Fielddatapos(1, n) is the field's first
    ''' column and Fielddatapos(2, n) the column after its last, so marks on columns 3 to 6 give (3,
    ''' 7). The names are placeholders: XXX1, XXX2 and so on.
    ''' </summary>
    Public Sub BuildFieldsNames()

        Dim CounterIncr As Integer
        Dim I As Integer
        FieldsHaveBeenBuilt = True
        'Rebuild the field array now

        'Count each time we have a change in the lines that indicates a break in each field
        'Also have an adjustment if there is no data under the field name so we can skip 
        'fields with no data 
        CounterIncr = 1
        Dim [continue] As Boolean

        Dim boolfound As Boolean = False

        For I = 1 To LongestColumn
            If Over_Lay_Columns_Pos(I) = 1 And Not boolfound Then
                'Staart a new field
                ReDim Preserve Fieldnames(CounterIncr)
                ' ReDim Preserve can only resize the last dimension, which is why the field index
                ' is the second one.
                ReDim Preserve Fielddatapos(2, CounterIncr)
                Fielddatapos(1, CounterIncr) = I
                boolfound = True
            ElseIf Over_Lay_Columns_Pos(I) = 0 And boolfound Then
                'Close the diff field will need to find out if there is data under the field
                'need to investigate how we will so this
                Fielddatapos(2, CounterIncr) = I
                Fieldnames(CounterIncr) = "XXX" & Trim(CounterIncr) 'Temp store file in variable
                CounterIncr = CounterIncr + 1
                boolfound = False
            End If
        Next
        If boolfound Then
            Fielddatapos(2, CounterIncr) = I
            Fieldnames(CounterIncr) = "XXX" & Trim(CounterIncr) 'Temp store file in variable

        End If
        [continue] = True
        For I = 1 To LongestColumn
            If Over_Lay_Columns_Pos(I) = 1 Then
                [continue] = False
            End If
        Next
        ' With no column marked, Fieldnames becomes Nothing and Fielddatapos is left as it was.
        If [continue] Then Fieldnames = Nothing

    End Sub

    ''' <summary>
    ''' Marks repeated lines and short lines as non-data, and copies the remaining lines into
    ''' LinesData in sorted order. Working on the sorted lines makes repeats neighbours.
    ''' </summary>
    Public Sub AutoFindRows()

        ReDim Preserve LinesData(UBound(LinesSorted))
        ReDim Preserve LinesDataSortKey(UBound(LinesSortKey))

        Dim I1, I2 As Integer
        Dim LoopFALSE As Boolean

        I1 = 1
        LoopFALSE = False

        For I2 = 1 To UBound(LinesSorted) - 1

            ' Lines no longer than a quarter of LongestColumn after trimming spaces are marked.
            ' With LongestColumn 84, a line needs at least 22 characters, line ending included,
            ' because Trim removes only spaces.
            If Len(Trim(LinesSorted(I2))) > LongestColumn / 2 / 2 Then
                ' StrComp and InStr follow Option Compare Text here, so these matches ignore case.
                If StrComp(LinesSorted(I2), LinesSorted(I2 + 1)) = 0 Then
                    'Mark both rows as they are the same line
                    Over_Lay_Row_Pos(LinesSortKey(I2)) = 1
                    Over_Lay_Row_Pos(LinesSortKey(I2 + 1)) = 1
                    LoopFALSE = True
                ElseIf Not InStr(LinesSorted(I2), "Page") = 0 And Not InStr(LinesSorted(I2 + 1), "Page") = 0 Then
                    ' Lines that agree up to and including the P of Page also count as repeats,
                    ' for example "Report  Page 1" and "Report  Page 2".
                    If StrComp(Mid(LinesSorted(I2), 1, InStr(LinesSorted(I2), "Page")), Mid(LinesSorted(I2 + 1), 1, InStr(LinesSorted(I2 + 1), "Page"))) = 0 Then
                        Over_Lay_Row_Pos(LinesSortKey(I2)) = 1
                        Over_Lay_Row_Pos(LinesSortKey(I2 + 1)) = 1
                        LoopFALSE = True
                    Else
                        Array.Copy(LinesSorted, I2, LinesData, I1, 1)
                        Array.Copy(LinesSortKey, I2, LinesDataSortKey, I1, 1)
                        I1 = I1 + 1

                    End If
                Else
                    ' LoopFALSE is set after a matched pair. The next line is the second half of
                    ' that pair, so it is not copied as data.
                    If Not LoopFALSE Then
                        Array.Copy(LinesSorted, I2, LinesData, I1, 1)
                        Array.Copy(LinesSortKey, I2, LinesDataSortKey, I1, 1)
                        I1 = I1 + 1
                    Else
                        LoopFALSE = False
                    End If
                End If
            Else
                Over_Lay_Row_Pos(LinesSortKey(I2)) = 1
            End If
        Next

        ' After the loop, I2 is UBound(LinesSorted). That last sorted line had no neighbour after
        ' it to compare with.
        If Not LoopFALSE Then
            Array.Copy(LinesSorted, I2, LinesData, I1, 1)
            Array.Copy(LinesSortKey, I2, LinesDataSortKey, I1, 1)
            I1 = I1 + 1
        End If


        ' I1 is one past the last copied line, so this cuts the arrays to the lines kept.
        ReDim Preserve LinesData(I1 - 1)
        ReDim Preserve LinesDataSortKey(I1 - 1)

        Refresh_Colors()

    End Sub

    ''' <summary>
    ''' Copies all sorted lines into LinesData from index 1, but only when LinesData does not exist
    ''' yet, so an existing selection is never replaced.
    ''' </summary>
    Public Sub BuildLineData()

        'Build the Linedata array from the orignal
        If IsNothing(LinesDataSortKey) Then
            ReDim Preserve LinesData(UBound(LinesSorted))
            ReDim Preserve LinesDataSortKey(UBound(LinesSortKey))
            Array.Copy(LinesSorted, 1, LinesData, 1, UBound(LinesSorted))
            Array.Copy(LinesSortKey, 1, LinesDataSortKey, 1, UBound(LinesSorted))
        End If

    End Sub

    ''' <summary>
    ''' Builds per-column counts over rows without a row mark: blanks, nulls and line ends, plus the
    ''' characters used to spot decimal, date and currency columns. The AutoFind and
    ''' BuildManualChars routines read these counts.
    ''' </summary>
    Public Sub FindSpaces()
        Dim I1 As Integer 'used to keep track of 
        Dim I2 As Integer

        ReDim SpaceCount(LongestColumn)
        ReDim SpaceNullCount(LongestColumn)
        ReDim LFCount(LongestColumn)
        ReDim CRCount(LongestColumn)
        ReDim NULLCount(LongestColumn)
        ReDim PeriodCount(LongestColumn)
        ReDim DateDashCount(LongestColumn)
        ReDim DateSlashCount(LongestColumn)
        ReDim DollarSignCount(LongestColumn)
        ' This replaces the delimiter counts that LoadFile stored in CommaCount with plain comma
        ' counts over unmarked rows.
        ReDim CommaCount(LongestColumn)

        'Start by zeroing out values in array using an array copy sub
        Array.Clear(SpaceNullCount, 1, LongestColumn)
        Array.Clear(SpaceCount, 1, LongestColumn)
        Array.Clear(LFCount, 1, LongestColumn)
        Array.Clear(CRCount, 1, LongestColumn)
        Array.Clear(NULLCount, 1, LongestColumn)
        Array.Clear(NULLCount, 1, LongestColumn)
        Array.Clear(NULLCount, 1, LongestColumn)
        Array.Clear(NULLCount, 1, LongestColumn)
        Array.Clear(NULLCount, 1, LongestColumn)
        Array.Clear(NULLCount, 1, LongestColumn)

        ' The seed of 10 sits right at the > 10 cutoff the column finders use, so the last column
        ' qualifies as soon as one counted row is blank there.
        SpaceCount(LongestColumn) = 10 'Set last column to a value of 10 so we know space finder routine will see last column

        'Start cycling throught the array and set any value found to zero to a one
        'This weeds out any blank lines in the file
        BlankLineCount = 0
        DataLineCount = 0
        For I1 = 1 To LongestRow
            If Over_Lay_Row_Pos(I1) = 0 Then
                ' A row starting with CR LF counts as blank; any other row counts as a data line.
                If ASC_Matrix(I1, 1) = 13 And ASC_Matrix(I1, 2) = 10 Then
                    BlankLineCount = BlankLineCount + 1
                Else
                    DataLineCount = DataLineCount + 1
                End If
                For I2 = 1 To LongestColumn
                    ' Line feeds and carriage returns count as spaces here. Cells past a line's
                    ' end hold 0, so they only count in SpaceNullCount and NULLCount.
                    If ASC_Matrix(I1, I2) = 32 Or ASC_Matrix(I1, I2) = 10 Or ASC_Matrix(I1, I2) = 13 Then
                        SpaceCount(I2) = SpaceCount(I2) + 1
                    End If
                    If ASC_Matrix(I1, I2) = 32 Or ASC_Matrix(I1, I2) = 10 Or ASC_Matrix(I1, I2) = 13 Or ASC_Matrix(I1, I2) = 0 Then
                        SpaceNullCount(I2) = SpaceNullCount(I2) + 1
                    End If

                    If ASC_Matrix(I1, I2) = 10 Then
                        LFCount(I2) = LFCount(I2) + 1
                    End If

                    If ASC_Matrix(I1, I2) = 13 Then
                        CRCount(I2) = CRCount(I2) + 1
                    End If

                    If ASC_Matrix(I1, I2) = 0 Then
                        NULLCount(I2) = NULLCount(I2) + 1
                    End If


                    ' A period, slash or dash only counts between two digits, as in 3.50, 12/04 or
                    ' 12-04. Column 0 reads as 0, so one of these in column 1 never counts.
                    If ASC_Matrix(I1, I2) = 46 Then
                        If ASC_Matrix(I1, I2 - 1) >= 48 And ASC_Matrix(I1, I2 - 1) <= 57 Then
                            If ASC_Matrix(I1, I2 + 1) >= 48 And ASC_Matrix(I1, I2 + 1) <= 57 Then
                                PeriodCount(I2) = PeriodCount(I2) + 1
                            End If
                        End If
                    End If

                    If ASC_Matrix(I1, I2) = 47 Then
                        If ASC_Matrix(I1, I2 - 1) >= 48 And ASC_Matrix(I1, I2 - 1) <= 57 Then
                            If ASC_Matrix(I1, I2 + 1) >= 48 And ASC_Matrix(I1, I2 + 1) <= 57 Then
                                DateSlashCount(I2) = DateSlashCount(I2) + 1
                            End If
                        End If
                    End If

                    If ASC_Matrix(I1, I2) = 36 Then
                        DollarSignCount(I2) = DollarSignCount(I2) + 1
                    End If

                    If ASC_Matrix(I1, I2) = 44 Then
                        CommaCount(I2) = CommaCount(I2) + 1
                    End If


                    If ASC_Matrix(I1, I2) = 45 Then
                        If ASC_Matrix(I1, I2 - 1) >= 48 And ASC_Matrix(I1, I2 - 1) <= 57 Then
                            If ASC_Matrix(I1, I2 + 1) >= 48 And ASC_Matrix(I1, I2 + 1) <= 57 Then
                                DateDashCount(I2) = DateDashCount(I2) + 1
                            End If
                        End If
                    End If

                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the visible grid: Rows x Columns one-character TextBoxes on Frm, laid out with the
    ''' given box size and gaps. The box count is set here; later loads only hide boxes or change
    ''' their text.
    ''' </summary>
    Public Sub Set_TextBoxes_By_Char(ByVal progbar As ProgressBar, ByVal Frm As Form, ByVal Rows As Integer, ByVal Columns As Integer, ByVal Box_Height As Integer, ByVal Box_Width As Integer, ByVal X_Pos As Integer, ByVal Y_Pos As Integer, ByVal SpaceC As Integer, ByVal SpaceR As Integer)
        Dim J_Col As Integer 'Incrments with For Loop one x add different textbox location
        Dim K_Row As Integer 'increments with For Loop one y
        Dim Pos_Y1 As Integer 'initialized to the start y point.  Incremented by each row
        Dim Pos_X1 As Integer 'initialized to the start x point.  Incremented by each col

        intNumberCols = Columns 'Number of Text Boxes per Row
        intNumberRows = Rows 'Number of Rows
        intHeight = Box_Height 'Box Height
        Width = Box_Width 'Box width
        Space_between_boxes_col = SpaceC 'The virtual spaces before and after box
        Space_between_boxes_row = SpaceR 'The virtual spaces before and after box

        Start_X = X_Pos 'Uper Left Corner of Top Left box 
        Start_Y = Y_Pos 'Upper Left Corner of Top Left box 

        Display_Frm = Frm 'This is the active form to show the TextBoxes On

        'Set the progress bar
        Progress_Bar = progbar

        ReDim Char_TextBox(intNumberRows, intNumberCols) 'Setup dynamic table of columns and rows

        ' Frame sits 2 pixels up and left of the first box, behind all the boxes. Its back colour
        ' shows through the gaps as grid lines, and the cursor outlines are drawn on it.
        Frame.Top = Start_Y - 2 'setup panal to same postion as grid
        Frame.Left = Start_X - 2 'setup panal to same postion as grid
        FrameHideDisplay.Top = 0 'setup panal to same postion as grid
        FrameHideDisplay.Left = 0 'setup panal to same postion as grid
        FrameHideDisplay.Width = Display_Frm.Width + 100
        FrameHideDisplay.Height = Display_Frm.Height

        FrameHideDisplay.BringToFront()
        Display_Frm.Controls.Add(FrameHideDisplay) 'add the frame to the form

        'Set the initial value and top left position of table
        Pos_Y1 = Start_Y 'setup y part of grid
        Pos_X1 = Start_X 'Start top left corner of first box in col set to this value
        Frame.BackColor = DColors.MainGridLines 'color of the background

        For K_Row = 1 To intNumberRows
            For J_Col = 1 To intNumberCols
                Char_TextBox(K_Row, J_Col) = New TextBox
                Char_TextBox(K_Row, J_Col).Top = Pos_Y1
                Char_TextBox(K_Row, J_Col).Left = Pos_X1
                Char_TextBox(K_Row, J_Col).Height = intHeight
                Char_TextBox(K_Row, J_Col).Width = Width
                ' The row_col name is how CharTextEnter finds a box's position.
                Char_TextBox(K_Row, J_Col).Name = CStr(K_Row) & "_" & CStr(J_Col)
                Char_TextBox(K_Row, J_Col).MaxLength = 1
                Char_TextBox(K_Row, J_Col).BackColor = DColors.MainGrid
                Char_TextBox(K_Row, J_Col).ForeColor = DColors.MainFont
                Char_TextBox(K_Row, J_Col).HideSelection = True
                Pos_X1 = Pos_X1 + Space_between_boxes_col + Width
                Char_TextBox(K_Row, J_Col).BorderStyle = BorderStyle.None
                Char_TextBox(K_Row, J_Col).TextAlign = HorizontalAlignment.Center
                Display_Frm.Controls.Add(Char_TextBox(K_Row, J_Col)) 'add the frame to the form
                AddHandler Char_TextBox(K_Row, J_Col).Enter, AddressOf CharTextEnter
                AddHandler Char_TextBox(K_Row, J_Col).KeyDown, AddressOf CharTextKeyDown
                AddHandler Char_TextBox(K_Row, J_Col).MouseUp, AddressOf CharTextMouseUp

            Next

            'Make sure to increment the y value an dreset the line postion pos x1
            Pos_Y1 = Pos_Y1 + intHeight + Space_between_boxes_row 'Move down a row between box spacing is 5 & (intheight) is length of each box
            Pos_X1 = Start_X

        Next

        ' Frame covers all the boxes plus 2 pixels. For example, 45 columns of width 12 with a
        ' 2-pixel gap give 632.
        Frame.Width = ((Space_between_boxes_col + Width) * intNumberCols) + 2
        Frame.Height = ((intHeight + Space_between_boxes_row) * intNumberRows) + 2
        Frame.SendToBack()
        Display_Frm.Controls.Add(Frame) 'add the frame to the form

    End Sub

    Public Sub CharMainTopPos()
        ColCurr = 1
        RowCurr = 1
        RaiseEvent Ev_Event()

        Refresh_Cursor(True)
        Char_TextBox(RowCurr, ColCurr).Focus()
    End Sub

    'Generic Key down event
    Public Sub CharTextKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Arrow keys move within the visible grid and wrap at its edges without scrolling. Focus
        ' raises Enter, where CharTextEnter recomputes Pos_X and Pos_Y.
        Dim TurnOffMove As Boolean = False

        ' if arrow move then move selection
        If e.KeyValue = Keys.Right Then 'Move Right
            TurnOffMove = True
            prevRowCurr = RowCurr
            prevColCurr = ColCurr
            ' if we are at a savedbox then save data then move
            If ColCurr = intNumberCols Then 'If at the end, move to begining in current row
                ColCurr = 1
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            Else
                ColCurr = ColCurr + 1
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            End If
            Char_TextBox(RowCurr, ColCurr).Focus()

        End If
        If e.KeyValue = Keys.Left Then 'Move Left
            TurnOffMove = True
            prevRowCurr = RowCurr
            prevColCurr = ColCurr
            ' if we are at a savedbox then save data then move
            If ColCurr = 1 Then 'If at the end, move to begining in current row
                ColCurr = intNumberCols
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            Else
                ColCurr = ColCurr - 1
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            End If
            Char_TextBox(RowCurr, ColCurr).Focus()
        End If
        If e.KeyValue = Keys.Up Then 'Move Up
            TurnOffMove = True
            prevRowCurr = RowCurr
            prevColCurr = ColCurr
            ' if we are at a savedbox then save data then move
            If RowCurr = 1 Then 'If at the end, move to begining in current row
                RowCurr = intNumberRows
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            Else
                RowCurr = RowCurr - 1
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            End If
            Char_TextBox(RowCurr, ColCurr).Focus()

        End If

        If e.KeyValue = Keys.Down Then 'Move Down
            TurnOffMove = True
            prevRowCurr = RowCurr
            prevColCurr = ColCurr
            ' if we are at a savedbox then save data then move
            If RowCurr = intNumberRows Then 'If at the end, move to begining in current row
                RowCurr = 1
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            Else
                RowCurr = RowCurr + 1
                RaiseEvent Ev_Event() 'Update some info at the bottem of screen
                Refresh_Cursor(True)
            End If
            Char_TextBox(RowCurr, ColCurr).Focus()
            'Call function to increment to next box
        End If
        ' In read-only mode every key other than the arrows is suppressed, so no character
        ' reaches the box.
        If Read_Only And Not TurnOffMove Then
            e.SuppressKeyPress = True
        Else
            e.Handled = False
        End If

    End Sub

    ' Generic Mouse up event
    Public Sub CharTextMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A click can leave Mono's caret past the box's one character, and the box then throws
        ' when its ForeColor changes, so the caret goes back before the character.
        CType(sender, TextBox).SelectionStart = 0
    End Sub

    ' Generic Enter event
    Public Sub CharTextEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Search_Name As String
        ' With CursorOff set, entering a box changes no position and draws nothing.
        If Not CursorOff Then 'Allow mouse to turn off keydown event so double clicks dont take screen off
            flag_cursor_pos = 1 'This tells the refresh info is on top of model
            ' A box named 12_7 yields RowCurr 12 and ColCurr 7; the string pieces convert to
            ' Integer implicitly.
            Search_Name = CType(sender, TextBox).Name
            prevRowCurr = RowCurr 'Set Previous value
            prevColCurr = ColCurr 'Set Previous value
            'Ex: if box name is 56_45  then I need to know what row col cell is opposite of
            'This function strips this out of the textbox name given 56_45.  Value 56 to row
            'this bottem section sets the screen to that postion
            RowCurr = Mid(Search_Name, 1, InStr(Search_Name, "_") - 1)
            Pos_X = V_Bar.Value + RowCurr
            ColCurr = Mid(Search_Name, InStr(Search_Name, "_") + 1)
            Pos_Y = H_Bar.Value + ColCurr
            RaiseEvent Ev_Event() 'Update some info at the bottem of screen
            ' The column and row cursors are cleared before the cell cursor is drawn, so the cell
            ' outline ends up on top.
            Refresh_Cursor_Top(False)
            Refresh_Cursor_Left(False)
            Refresh_Cursor(True)
        End If

    End Sub

    ''' <summary>
    ''' Puts H_Bar directly under the grid, 2 pixels lower for the frame border, and makes it as
    ''' wide as the columns.
    ''' </summary>
    Public Sub Add_H_Bar(ByVal Bar_Width As Integer)
        Dim Form_Bar_Height As Integer
        'Find the total height of the form based on number of boxes rows * boxheight 
        Form_Bar_Height = ((intHeight + Space_between_boxes_row) * intNumberRows) + Start_Y + 2

        'Set the scroll bar postion
        H_Bar.Top = Form_Bar_Height
        H_Bar.Left = Start_X
        H_Bar.Width = (Space_between_boxes_col + Width) * intNumberCols
        H_Bar.Height = Bar_Width
        Display_Frm.Controls.Add(H_Bar)

    End Sub

    ''' <summary>
    ''' Puts V_Bar at the right edge of the grid and makes it as tall as the rows.
    ''' </summary>
    Public Sub Add_V_Bar(ByVal Bar_Width As Integer)
        Dim Form_Bar_Height As Integer
        'Find the total height of the form based on number of boxes rows * boxheight 
        Form_Bar_Height = ((intHeight + Space_between_boxes_row) * intNumberRows) + Start_Y

        'Set the scroll bar postion
        V_Bar.Top = Start_Y
        V_Bar.Left = ((Space_between_boxes_col + Width) * intNumberCols) + Start_X
        V_Bar.Height = Form_Bar_Height - Start_Y
        V_Bar.Width = Bar_Width
        Display_Frm.Controls.Add(V_Bar)

    End Sub

    ''' <summary>
    ''' Refills every visible box from CHAR_Matrix at the new offset and renumbers the column
    ''' headers. This runs on every Scroll event, thumb drags included.
    ''' </summary>
    Private Sub H_Bar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles H_Bar.Scroll
        Dim I1 As Integer
        Dim I2 As Integer
        ' Will take the scroll bar value and copy data points from

        For I1 = 1 To intNumberRows 'I1 gets set to diff vals based on what column its on
            For I2 = 1 To intNumberCols

                'I1 will check the row and I2 will search across the array and get proper values
                Char_TextBox(I1, I2).Text = CHAR_Matrix(V_Bar.Value + I1, I2 + H_Bar.Value)

            Next
        Next
        For I2 = 1 To intNumberCols
            Over_Lay_Columns(I2).Text = I2 + H_Bar.Value 'Set the overlay row vals to match what they point to
        Next

        'Set the column
        Pos_Y = H_Bar.Value + ColCurr ' Set the row postion value
        RaiseEvent Ev_Event() 'Update some info at the bottem of screen
        Refresh_Colors() 'Set up the colors need for the page

    End Sub

    ''' <summary>
    ''' Refills every visible box at the new row offset and renumbers the row headers.
    ''' </summary>
    Private Sub V_Bar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles V_Bar.Scroll
        Dim I1 As Integer
        Dim I2 As Integer

        ' Will take the scroll bar value and copy data points from

        For I1 = 1 To intNumberRows 'I1 gets set to diff vals based on what column its on
            For I2 = 1 To intNumberCols

                'I1 will check the row and I2 will search across the array and get proper values
                Char_TextBox(I1, I2).Text = CHAR_Matrix(I1 + V_Bar.Value, I2 + H_Bar.Value)

            Next
            Over_Lay_Row(I1).Text = I1 + V_Bar.Value 'Set the overlay row vals to match what they point to
        Next

        Pos_X = V_Bar.Value + RowCurr
        RaiseEvent Ev_Event() 'Update some info at the bottem of screen
        Refresh_Colors() 'Set up the colors need for the page

    End Sub

    ''' <summary>
    ''' Draws the red cell outline on Frame behind the boxes, so it only shows in the gap around the
    ''' box. Coordinates are relative to Frame, which starts at Start_X - 2, hence the - Start_X +
    ''' 1. Outlines drawn this way are not kept; Display_Frm_Paint redraws them after a repaint.
    ''' </summary>
    Public Sub Refresh_Cursor(ByVal Turn_On As Boolean)
        'Setup the Drawing platform and the color pallete
        Dim myGraphics As System.Drawing.Graphics = Frame.CreateGraphics
        Dim myPen As New Pen(DColors.MainGridLines, 3)
        Dim myPenX As New Pen(Color.Red, 3)

        If Turn_On Then
            ' A previous position of 0 means there is none; Nothing compares as 0 for an Integer.
            ' The old outline is erased by drawing it again in the grid-line colour.
            If Not prevRowCurr = Nothing Or Not prevColCurr = Nothing Then
                'if prev color x =-1 then not intilaized if locked cant live outside of array 
                myGraphics.DrawRectangle(myPen, Char_TextBox(prevRowCurr, prevColCurr).Left + 1 - Start_X, Char_TextBox(prevRowCurr, prevColCurr).Top + 1 - Start_Y, Width + 1, intHeight - 1)

            End If
            myGraphics.DrawRectangle(myPenX, Char_TextBox(RowCurr, ColCurr).Left + 1 - Start_X, Char_TextBox(RowCurr, ColCurr).Top + 1 - Start_Y, Width + 1, intHeight - 1)

        Else
            myGraphics.DrawRectangle(myPen, Char_TextBox(RowCurr, ColCurr).Left + 1 - Start_X, Char_TextBox(RowCurr, ColCurr).Top + 1 - Start_Y, Width + 1, intHeight - 1)
        End If
        myPen.Dispose() 'remove the memory for the pen
        myPenX.Dispose() 'remove the memory for the pen
        myGraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the column cursor: an outline round the header box on the form, whose headers sit 25
    ''' pixels above the grid, and one round the whole column on Frame. Passing False erases it
    ''' using the background colours.
    ''' </summary>
    Public Sub Refresh_Cursor_Top(ByVal Turn_On As Boolean)
        'Setup the Drawing platform and the color pallete
        Dim myGraphics As System.Drawing.Graphics = Frame.CreateGraphics
        Dim myPen As New Pen(DColors.MainGridLines, 3)
        Dim myPenX As New Pen(Color.Red, 2)
        Dim dispBoxClear As New Pen(Display_Frm.BackColor, 2)
        Dim GoColOverLay As New Pen(Color.LightBlue, 4)
        Dim myGraphicsDisp As System.Drawing.Graphics = Display_Frm.CreateGraphics ' draw and clear the overlay cursor
        Dim GoCursorPointer As Integer

        If Turn_On Then
            myGraphics.DrawRectangle(myPen, Char_TextBox(RowCurr, ColCurr).Left + 1 - Start_X, Char_TextBox(RowCurr, ColCurr).Top + 1 - Start_Y, Width + 1, intHeight - 1)

            If Not prevOverlay_Col_Pos = Nothing Then 'this if is for the main data box cursor placement
                myGraphicsDisp.DrawRectangle(dispBoxClear, Over_Lay_Columns(prevOverlay_Col_Pos).Left - 1, Start_Y - 26, Width + 2, intHeight - 2)
                myGraphics.DrawRectangle(myPen, Char_TextBox(1, prevOverlay_Col_Pos).Left + 1 - Start_X, Char_TextBox(1, prevOverlay_Col_Pos).Top + 1 - Start_Y, Width + 2, ((intHeight + Space_between_boxes_row) * intNumberRows) + 1)
            End If

            ' With Turn_On_Go set, a single cell at Overlay_Row_Pos, Overlay_Col_Pos is outlined
            ' in light blue and filled fuchsia instead of the whole column.
            If Turn_On_Go Then ' This code is used when the user is in executive mode
                GoCursorPointer = Char_TextBox(Overlay_Row_Pos, Overlay_Col_Pos).Top + 1 - Start_Y
                myGraphics.DrawRectangle(GoColOverLay, Char_TextBox(1, Overlay_Col_Pos).Left + 1 - Start_X, GoCursorPointer, Width + 2, ((intHeight + Space_between_boxes_row) * 1) + 1)
                Char_TextBox(Overlay_Row_Pos, Overlay_Col_Pos).BackColor = Color.Fuchsia
            Else
                myGraphicsDisp.DrawRectangle(myPenX, Over_Lay_Columns(Overlay_Col_Pos).Left - 1, Start_Y - 26, Width + 2, intHeight - 2)
                myGraphics.DrawRectangle(myPenX, Char_TextBox(1, Overlay_Col_Pos).Left + 1 - Start_X, Char_TextBox(1, Overlay_Col_Pos).Top + 1 - Start_Y, Width + 2, ((intHeight + Space_between_boxes_row) * intNumberRows) + 1)
            End If

        Else
            myGraphicsDisp.DrawRectangle(dispBoxClear, Over_Lay_Columns(Overlay_Col_Pos).Left - 1, Start_Y - 26, Width + 2, intHeight - 2)
            myGraphics.DrawRectangle(myPen, Char_TextBox(1, Overlay_Col_Pos).Left + 1 - Start_X, Char_TextBox(1, Overlay_Col_Pos).Top + 1 - Start_Y, Width + 2, ((intHeight + Space_between_boxes_row) * intNumberRows) + 1)

        End If
        myPen.Dispose() 'remove the memory for the pen
        dispBoxClear.Dispose()
        myPenX.Dispose() 'remove the memory for the pen
        myGraphics.Dispose()
        myGraphicsDisp.Dispose()
    End Sub

    ''' <summary>
    ''' Redraws the cursor named by flag_cursor_pos (1 is the cell, 2 the column, 3 the row) after
    ''' erasing the other two, so the active cursor is painted last. Nothing is drawn while
    ''' g_blnResultsDisplayed is set.
    ''' </summary>
    Private Sub Display_Frm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Display_Frm.Paint
        If Not prog_global_values.g_blnResultsDisplayed Then

            If flag_cursor_pos = 1 Then 'if on top then refresh top
                Refresh_Cursor_Left(False)
                Refresh_Cursor_Top(False)
                Refresh_Cursor(True)
            End If
            If flag_cursor_pos = 2 Then 'if in the column refresh column
                Refresh_Cursor_Left(False)
                Refresh_Cursor(False)
                Refresh_Cursor_Top(True)
            End If
            If flag_cursor_pos = 3 Then 'if in the left of lines refresh left only
                Refresh_Cursor(False)
                Refresh_Cursor_Top(False)
                Refresh_Cursor_Left(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the column header boxes. Over_Lay_Columns has slots 1 to 45, so intNumberCols must
    ''' not exceed 45. Over_Lay_Columns_Pos is resized to LongestColumn and cleared, so this call
    ''' belongs after a load and drops every column mark.
    ''' </summary>
    Public Sub Add_Columns()

        Dim J_Col As Integer 'Incrments with For Loop one x add different textbox location
        Dim Pos_Y1 As Integer 'initialized to the start y point.  Incremented by each row
        Dim Pos_X1 As Integer 'initialized to the start x point.  Incremented by each col

        ReDim Over_Lay_Columns_Pos(LongestColumn)
        ReDim Over_Lay_Columns_Char(LongestColumn)


        Dim HeaderFont As New Drawing.Font("Arial", 7, FontStyle.Bold)

        'Make sure to increment the y value an dreset the line postion pos x1
        Pos_Y1 = Pos_Y1 + (Start_Y - 25)
        Pos_X1 = Start_X

        For J_Col = 1 To intNumberCols
            Over_Lay_Columns(J_Col) = New TextBox
            Over_Lay_Columns_Pos(J_Col) = 0
            Over_Lay_Columns(J_Col).Top = Pos_Y1
            Over_Lay_Columns(J_Col).Left = Pos_X1
            Over_Lay_Columns(J_Col).Height = intHeight
            Over_Lay_Columns(J_Col).Width = Width
            ' The name is the visible column index, which OverlayColEnter reads back.
            Over_Lay_Columns(J_Col).Name = CStr(J_Col)
            Over_Lay_Columns(J_Col).MaxLength = 1
            Over_Lay_Columns(J_Col).BackColor = DColors.ColGrid
            Over_Lay_Columns(J_Col).Text = J_Col
            Over_Lay_Columns(J_Col).HideSelection = True
            Pos_X1 = Pos_X1 + Space_between_boxes_col + Width
            Over_Lay_Columns(J_Col).Font = HeaderFont
            Over_Lay_Columns(J_Col).BorderStyle = BorderStyle.None
            Over_Lay_Columns(J_Col).TextAlign = HorizontalAlignment.Center
            Display_Frm.Controls.Add(Over_Lay_Columns(J_Col))
            AddHandler Over_Lay_Columns(J_Col).Enter, AddressOf OverlayColEnter
            AddHandler Over_Lay_Columns(J_Col).KeyDown, AddressOf OverlayColKeyDown
        Next
        Overlay_Col_Pos = 1
    End Sub

    'Generic Enter event
    Public Sub OverlayColEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim search_name As String
        flag_cursor_pos = 2 'This tells the refresh info is on top of model

        search_name = CType(sender, TextBox).Name
        ' Overlay_Col_Pos then takes the box name, which is a visible index, not an absolute
        ' column.
        prevOverlay_Col_Pos = Overlay_Col_Pos
        Overlay_Col_Pos = search_name

        Refresh_Cursor_Left(False)
        Refresh_Cursor_Top(True)

        RaiseEvent Ev_Event() 'Update some info at the bottem of screen

    End Sub

    'Generic Key down event
    Public Sub OverlayColKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Header keys: the arrows move along the headers and wrap, Backspace clears the mark and
        ' steps left, Delete clears it in place, and Space toggles it and steps right. Marks are
        ' stored at the absolute column, Overlay_Col_Pos + H_Bar.Value.
        Dim TurnOffMove As Boolean = False


        Over_Lay_Columns(Overlay_Col_Pos).SelectionLength = 0
        Over_Lay_Columns(Overlay_Col_Pos).SelectionStart = 0

        ' if arrow move then move selection
        If e.KeyValue = Keys.Right Then 'Move Right
            TurnOffMove = True

            'Store the current pos value
            prevOverlay_Col_Pos = Overlay_Col_Pos

            ' if we are at a savedbox then save data then move
            If Overlay_Col_Pos = intNumberCols Then 'If at the end, move to begining in current row
                Overlay_Col_Pos = 1
                Refresh_Cursor_Top(True)
            Else
                Overlay_Col_Pos = Overlay_Col_Pos + 1
                Refresh_Cursor_Top(True)
            End If


            'Put the focus on the new current text box
            Over_Lay_Columns(Overlay_Col_Pos).Focus()

        End If
        If e.KeyValue = Keys.Left Then 'Move Left
            TurnOffMove = True

            prevOverlay_Col_Pos = Overlay_Col_Pos

            ' if we are at a savedbox then save data then move
            If Overlay_Col_Pos = 1 Then 'If at the end, move to begining in current row
                Overlay_Col_Pos = intNumberCols
                Refresh_Cursor_Top(True)
            Else
                Overlay_Col_Pos = Overlay_Col_Pos - 1
                Refresh_Cursor_Top(True)
            End If

            'Put the focus on the new current text box
            Over_Lay_Columns(Overlay_Col_Pos).Focus()

        End If

        ' delete key pressed
        If e.KeyValue = Keys.Back Then 'Backspace
            ' At the first visible column, Backspace clears the mark without moving.
            If Overlay_Col_Pos = 1 Then
                TurnOffMove = True
                Over_Lay_Columns_Char(Overlay_Col_Pos + H_Bar.Value) = vbNullChar
                Over_Lay_Columns_Pos(Overlay_Col_Pos + H_Bar.Value) = 0
                Refresh_Colors()
            Else
                TurnOffMove = True
                Over_Lay_Columns_Pos(Overlay_Col_Pos + H_Bar.Value) = 0
                Over_Lay_Columns_Char(Overlay_Col_Pos + H_Bar.Value) = vbNullChar


                'Store the current pos value
                prevOverlay_Col_Pos = Overlay_Col_Pos

                ' if we are at a savedbox then save data then move
                If Overlay_Col_Pos = 1 Then 'If at the end, move to begining in current row
                    Overlay_Col_Pos = intNumberCols
                    Refresh_Cursor_Top(True)
                Else
                    Overlay_Col_Pos = Overlay_Col_Pos - 1
                    Refresh_Cursor_Top(True)
                End If

                'Put the focus on the new current text box
                Over_Lay_Columns(Overlay_Col_Pos).Focus()

                Refresh_Colors()

            End If
            If FieldsHaveBeenBuilt Then BuildFieldsNames()
            e.Handled = True
        End If
        If e.KeyValue = Keys.Delete Then 'Delete
            TurnOffMove = True
            Over_Lay_Columns_Char(Overlay_Col_Pos + H_Bar.Value) = vbNullChar
            Over_Lay_Columns_Pos(Overlay_Col_Pos + H_Bar.Value) = 0
            Refresh_Colors()
            If FieldsHaveBeenBuilt Then BuildFieldsNames()
            e.Handled = True
        End If

        If Not TurnOffMove Then 'capture space key and upadate
            If e.KeyValue = Keys.Space Then
                ' The stored character is always a space, whether the toggle sets or clears the
                ' mark.
                Over_Lay_Columns_Char(Overlay_Col_Pos + H_Bar.Value) = ChrW(e.KeyValue)
                If Over_Lay_Columns_Pos(Overlay_Col_Pos + H_Bar.Value) = 1 Then
                    Over_Lay_Columns_Pos(Overlay_Col_Pos + H_Bar.Value) = 0
                Else
                    Over_Lay_Columns_Pos(Overlay_Col_Pos + H_Bar.Value) = 1
                End If

                'Store the current pos value
                prevOverlay_Col_Pos = Overlay_Col_Pos
                Overlay_Col_Pos = Overlay_Col_Pos + 1
                If Overlay_Col_Pos > intNumberCols Then Overlay_Col_Pos = 1 'reset to column 1 if user held down arrow key while at last column
                Refresh_Cursor_Top(True)

                'Put the focus on the new current text box
                Over_Lay_Columns(Overlay_Col_Pos).Focus()

                ' Before any fields exist, the first toggle also creates LinesData from all the
                ' sorted lines.
                If Not FieldsHaveBeenBuilt Then
                    prog_global_values.g_blnDataUpdatedForCols = True
                    'Build the Linedata array from the orignal
                    If IsNothing(LinesDataSortKey) Then
                        ReDim Preserve LinesData(UBound(LinesSorted))
                        ReDim Preserve LinesDataSortKey(UBound(LinesSortKey))
                        Array.Copy(LinesSorted, LinesData, UBound(LinesSorted) + 1)
                        Array.Copy(LinesSortKey, LinesDataSortKey, UBound(LinesSorted) + 1)
                    End If
                End If


                BuildFieldsNames()

                Rebuildwarnings()
                Refresh_Colors()

                RaiseEvent Ev_UpdateBottomStatusBar()
                RaiseEvent EV_UpdateForSelectedColumn()
            Else
                e.Handled = False
            End If
        End If

        ' indexval is Short so it matches the Int16 marks. An Integer value would go to the Object
        ' overload of IndexOf, never equal an Int16 element, and the switch below would fire every
        ' time.
        Dim indexval As Short

        indexval = 1
        'Call a diff sub if all columns are empty.  I dont thin I need this in the new version.
        If Array.IndexOf(Over_Lay_Columns_Pos, indexval) = -1 And Not IsNothing(LinesData) Then
            ' With no column marked, the data view switches back to whole rows.
            prog_global_values.g_blnDataUpdatedForCols = False
            prog_global_values.g_blnDataUpdatedForRows = True
            RaiseEvent Ev_RefreshRowsGrid()
        End If

    End Sub

    ''' <summary>
    ''' Creates the row header boxes. Over_Lay_Row has slots 1 to 33, so intNumberRows must not
    ''' exceed 33. Over_Lay_Row_Pos is resized to LongestRow and cleared, which drops every row
    ''' mark.
    ''' </summary>
    Public Sub Add_Rows()

        Dim K_Row As Integer 'increments with For Loop one y
        Dim Pos_Y1 As Integer 'initialized to the start y point.  Incremented by each row
        Dim Pos_X1 As Integer 'initialized to the start x point.  Incremented by each col

        ReDim Over_Lay_Row_Pos(LongestRow)
        ReDim Over_Lay_Row_Char(LongestRow)
        'Make sure to increment the y value an dreset the line postion pos x1
        Pos_Y1 = Pos_Y1 + Start_Y
        ' Row headers sit 85 pixels left of the grid and are 25 pixels wider than a cell.
        Pos_X1 = Start_X - 85

        For K_Row = 1 To intNumberRows
            Over_Lay_Row(K_Row) = New TextBox
            Over_Lay_Row_Pos(K_Row) = 0
            Over_Lay_Row(K_Row).Top = Pos_Y1
            Over_Lay_Row(K_Row).Left = Pos_X1
            Over_Lay_Row(K_Row).Height = intHeight
            Over_Lay_Row(K_Row).Width = Width + 25
            Over_Lay_Row(K_Row).Name = CStr(K_Row)
            Over_Lay_Row(K_Row).MaxLength = 1
            Over_Lay_Row(K_Row).BackColor = DColors.RowGrid
            Over_Lay_Row(K_Row).HideSelection = True
            Over_Lay_Row(K_Row).Text = K_Row
            Pos_Y1 = Pos_Y1 + Space_between_boxes_row + Width
            Over_Lay_Row(K_Row).BorderStyle = BorderStyle.None
            Over_Lay_Row(K_Row).TextAlign = HorizontalAlignment.Center

            Display_Frm.Controls.Add(Over_Lay_Row(K_Row))

            AddHandler Over_Lay_Row(K_Row).Enter, AddressOf OverlayRowEnter
            AddHandler Over_Lay_Row(K_Row).KeyDown, AddressOf OverlayRowKeyDown

        Next
        Overlay_Row_Pos = 1


        ' Sets V_Bar to constant pixel bounds. Whichever of this and Add_V_Bar runs last decides
        ' where the bar sits.
        V_Bar.Top = 75
        V_Bar.Left = 52
        V_Bar.Height = 480
        V_Bar.Width = 20
        Display_Frm.Controls.Add(V_Bar)
    End Sub

    'Generic Enter event
    Public Sub OverlayRowEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim search_name As String
        flag_cursor_pos = 3  'This tells the refresh info is on top of model

        search_name = CType(sender, TextBox).Name
        ' prevOverlay_Row_Pos only changes when a different row is entered, so re-entering the
        ' current row keeps the earlier previous position.
        If Not Overlay_Row_Pos = CInt(search_name) Then prevOverlay_Row_Pos = Overlay_Row_Pos
        Overlay_Row_Pos = search_name

        Refresh_Cursor(False)
        Refresh_Cursor_Top(False)
        Refresh_Cursor_Left(True)

        RaiseEvent Ev_Event() 'Update some info at the bottem of screen

    End Sub

    'Generic Key down event
    Public Sub OverlayRowKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Row header keys: Up and Down move and wrap. Space toggles the row mark at V_Bar.Value +
        ' Overlay_Row_Pos and keeps LinesData in step, removing a newly marked row and putting
        ' back an unmarked one.
        Dim I1 As Integer
        Dim TurnOffMove As Boolean = False

        Over_Lay_Row(Overlay_Row_Pos).SelectionLength = 0
        Over_Lay_Row(Overlay_Row_Pos).SelectionStart = 0

        ' if arrow move then move selection

        If e.KeyValue = Keys.Down Then 'Move Down
            TurnOffMove = True

            prevOverlay_Row_Pos = Overlay_Row_Pos
            ' if we are at a savedbox then save data then move
            If Overlay_Row_Pos = intNumberRows Then 'If at the end, move to begining in current row
                Overlay_Row_Pos = 1
                Refresh_Cursor_Left(True)
            Else
                Overlay_Row_Pos = Overlay_Row_Pos + 1
                Refresh_Cursor_Left(True)
            End If
            'Put the focus on the new current text box
            Over_Lay_Row(Overlay_Row_Pos).Focus()

        End If

        If e.KeyValue = Keys.Up Then 'Move Up
            TurnOffMove = True

            prevOverlay_Row_Pos = Overlay_Row_Pos
            ' if we are at a savedbox then save data then move
            If Overlay_Row_Pos = 1 Then 'If at the end, move to begining in current row
                Overlay_Row_Pos = intNumberRows
                Refresh_Cursor_Left(True)
            Else
                Overlay_Row_Pos = Overlay_Row_Pos - 1
                Refresh_Cursor_Left(True)
            End If


            'Put the focus on the new current text box
            Over_Lay_Row(Overlay_Row_Pos).Focus()

        End If

        If Not TurnOffMove Then 'capture space key and upadate
            If e.KeyValue = Keys.Space Then
                If e.KeyValue = Keys.Space Then
                    If Over_Lay_Row_Pos(Overlay_Row_Pos + V_Bar.Value) = 0 Then
                        'empty so we will add the row to the line to display
                        Over_Lay_Row_Pos(Overlay_Row_Pos + V_Bar.Value) = 1

                        'Build the Linedata array from the orignal
                        If IsNothing(LinesDataSortKey) Then
                            ' LinesData may not exist yet, so it is built from all the sorted
                            ' lines before the row is taken out.
                            ReDim Preserve LinesData(UBound(LinesSorted))
                            ReDim Preserve LinesDataSortKey(UBound(LinesSortKey))
                            Array.Copy(LinesSorted, LinesData, UBound(LinesSorted) + 1)
                            Array.Copy(LinesSortKey, LinesDataSortKey, UBound(LinesSorted) + 1)
                        End If
                        ' The removal below relies on the row's file line number being present in
                        ' LinesDataSortKey.
                        I1 = Array.IndexOf(LinesDataSortKey, Overlay_Row_Pos + V_Bar.Value)

                        'Get the index for the copy array lookup
                        ReDim holdcopydata(UBound(LinesData))
                        ReDim holdcopydatakey(UBound(LinesDataSortKey))

                        Array.Copy(LinesData, 0, holdcopydata, 0, I1)
                        Array.Copy(LinesData, I1 + 1, holdcopydata, I1, UBound(LinesData) - I1)
                        ReDim Preserve LinesData(UBound(LinesData) - 1)
                        Array.Copy(holdcopydata, LinesData, UBound(LinesData) + 1)

                        Array.Copy(LinesDataSortKey, 0, holdcopydatakey, 0, I1)
                        Array.Copy(LinesDataSortKey, I1 + 1, holdcopydatakey, I1, UBound(LinesDataSortKey) - I1)
                        ReDim Preserve LinesDataSortKey(UBound(LinesDataSortKey) - 1)
                        Array.Copy(holdcopydatakey, LinesDataSortKey, UBound(LinesDataSortKey) + 1)

                        prog_global_values.g_blnSaveAutoCol = True

                        RaiseEvent Ev_Event()
                        RaiseEvent Ev_RemoveRowGridEvent()
                    Else
                        'Uncheked so we add a line to the linedata
                        'Make the array one line larger
                        ReDim Preserve LinesData(UBound(LinesData) + 1)
                        ReDim Preserve LinesDataSortKey(UBound(LinesDataSortKey) + 1)


                        'Set the overlay = 0
                        Over_Lay_Row_Pos(Overlay_Row_Pos + V_Bar.Value) = 0


                        'Now we need to see if the row last added to the grid
                        I1 = Array.IndexOf(LinesSortKey, Overlay_Row_Pos + V_Bar.Value)

                        'Now we need to see if the row last added to the grid
                        'Add the data to the last slot in array then sort the whole array
                        'add it to the end of the array then sort
                        LinesData(UBound(LinesData)) = LinesSorted(I1)
                        ' The line's text is taken from LinesSorted at its position in
                        ' LinesSortKey, appended to LinesData, and LinesData is sorted again.
                        Dim AddedLine As String
                        AddedLine = LinesSorted(I1)
                        System.Array.Sort(LinesData)
                        ' Find the Line just added to reflect the updated sort.
                        I1 = Array.IndexOf(LinesData, AddedLine)
                        ' Keys after the new text's position move right by one to open its slot.
                        ' Text and key only stay aligned because LinesData was already sorted
                        ' before the insert. With duplicate line text, IndexOf returns the first
                        ' copy and the key goes there.
                        Array.Copy(LinesDataSortKey, I1, LinesDataSortKey, I1 + 1, UBound(LinesDataSortKey) - I1)
                        'Change the value of the added value to reflect its new data postion
                        LinesDataSortKey(I1) = Overlay_Row_Pos + V_Bar.Value

                        RaiseEvent Ev_AddRowGridEvent()
                    End If
                End If
                Refresh_Cursor_Left(True)
                e.Handled = False

                Rebuildwarnings()
                Refresh_Colors()


            Else
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Draws the row cursor: an outline round the row header, 85 pixels left of the grid, and one
    ''' round the whole grid row on Frame.
    ''' </summary>
    Public Sub Refresh_Cursor_Left(ByVal Turn_On As Boolean)
        'Setup the Drawing platform and the color pallete
        Dim myGraphics As System.Drawing.Graphics = Frame.CreateGraphics
        Dim myGraphicsDisp As System.Drawing.Graphics = Display_Frm.CreateGraphics
        Dim myPen As New Pen(DColors.MainGridLines, 3)
        Dim myPenX As New Pen(Color.Red, 2)
        Dim dispBoxClear As New Pen(Display_Frm.BackColor, 2)

        If Turn_On Then

            myGraphics.DrawRectangle(myPen, Char_TextBox(RowCurr, ColCurr).Left + 1 - Start_X, Char_TextBox(RowCurr, ColCurr).Top + 1 - Start_Y, Width + 1, intHeight - 1)

            If Not prevOverlay_Row_Pos = Nothing Then
                myGraphicsDisp.DrawRectangle(dispBoxClear, Start_X - 85, Over_Lay_Row(prevOverlay_Row_Pos).Top, Width + 26, intHeight - 1)
                myGraphics.DrawRectangle(myPen, Char_TextBox(prevOverlay_Row_Pos, 1).Left + 1 - Start_X, Char_TextBox(prevOverlay_Row_Pos, 1).Top + 1 - Start_Y, (Width + Space_between_boxes_col) * intNumberCols, intHeight)
            End If

            If Not Turn_On_Go Then
                myGraphicsDisp.DrawRectangle(myPenX, Start_X - 85, Over_Lay_Row(Overlay_Row_Pos).Top, Width + 26, intHeight - 1)
                myGraphics.DrawRectangle(myPenX, Char_TextBox(Overlay_Row_Pos, 1).Left + 1 - Start_X, Char_TextBox(Overlay_Row_Pos, 1).Top + 1 - Start_Y, (Width + Space_between_boxes_col) * intNumberCols, intHeight)
            End If
        Else
            myGraphicsDisp.DrawRectangle(dispBoxClear, Start_X - 85, Over_Lay_Row(Overlay_Row_Pos).Top, Width + 26, intHeight - 1)
            myGraphics.DrawRectangle(myPen, Char_TextBox(Overlay_Row_Pos, 1).Left + 1 - Start_X, Char_TextBox(Overlay_Row_Pos, 1).Top + 1 - Start_Y, (Width + Space_between_boxes_col) * intNumberCols, intHeight)
        End If

        myPen.Dispose() 'remove the memory for the pen
        dispBoxClear.Dispose()
        myPenX.Dispose() 'remove the memory for the pen
        myGraphics.Dispose()
        myGraphicsDisp.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the colour of one absolute cell (rowx is the row, rowy the column) as RGB parts. A
    ''' row mark overrides a column mark. The warning colour only applies to unmarked cells holding
    ''' something other than null, space, CR or LF. mandata reports whether the cell matches a
    ''' manual pair.
    ''' </summary>
    Public Sub Return_Color_Info(ByVal rowx As Integer, ByVal rowy As Integer, ByRef FCr As Integer, ByRef FCg As Integer, ByRef FCb As Integer, ByRef mandata As Boolean)
        Dim ColumnMarked As Boolean
        Dim RowMarked As Boolean
        Dim I1 As Integer

        mandata = False

        If Over_Lay_Columns_Pos(rowy) = 1 Then
            FCr = DColors.HighlightCol.R
            FCg = DColors.HighlightCol.G
            FCb = DColors.HighlightCol.B

            ColumnMarked = True
        Else
            FCr = DColors.MainGrid.R
            FCg = DColors.MainGrid.G
            FCb = DColors.MainGrid.B
            ColumnMarked = False
        End If
        If Over_Lay_Row_Pos(rowx) = 1 Then
            FCr = DColors.HighlightRow.R
            FCg = DColors.HighlightRow.G
            FCb = DColors.HighlightRow.B
            RowMarked = True
        Else
            RowMarked = False
        End If


        If WarningsOn Then
            If Not RowMarked And Not ColumnMarked Then
                If Not ASC_Matrix(rowx, rowy) = 0 Then
                    If Not ASC_Matrix(rowx, rowy) = 10 And Not ASC_Matrix(rowx, rowy) = 32 And Not ASC_Matrix(rowx, rowy) = 13 Then
                        FCr = DColors.WarningColor.R
                        FCg = DColors.WarningColor.G
                        FCb = DColors.WarningColor.B
                    End If
                End If
            End If
        End If
        If Not indexcount = 0 Then
            ' The loop runs to the arrays' upper bound rather than to indexcount. Spare slots hold
            ' column 0, which no cell has.
            For I1 = 0 To ManualDataMaxCount
                If rowy = PosManualData(I1) Then
                    If Not ASC_Matrix(rowx, rowy) = 0 Then
                        If Asc(CharManualData(I1)) = ASC_Matrix(rowx, rowy) Then
                            mandata = True
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Recolours the visible boxes with the same precedence as Return_Color_Info, using the box
    ''' text for the warning test. Manual-pair matches are painted last in white on black, over any
    ''' other colour. The marker arrays must reach the last visible absolute column and row.
    ''' </summary>
    Public Sub Refresh_Colors()
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer

        Dim ColumnMarked As Boolean
        Dim RowMarked As Boolean

        For I2 = 1 To intNumberRows
            For I1 = 1 To intNumberCols

                If Over_Lay_Columns_Pos(I1 + H_Bar.Value) = 1 Then
                    Char_TextBox(I2, I1).BackColor = DColors.HighlightCol
                    ColumnMarked = True
                Else
                    ColumnMarked = False
                    Char_TextBox(I2, I1).BackColor = DColors.MainGrid
                End If
                If Over_Lay_Row_Pos(I2 + V_Bar.Value) = 1 Then
                    Char_TextBox(I2, I1).BackColor = DColors.HighlightRow
                    RowMarked = True
                Else
                    RowMarked = False
                End If

                Char_TextBox(I2, I1).ForeColor = DColors.MainFont
                If WarningsOn Then
                    If Not RowMarked And Not ColumnMarked Then
                        If Not Len(Char_TextBox(I2, I1).Text) = 0 Then
                            If Not Asc(Char_TextBox(I2, I1).Text) = 10 And Not Asc(Char_TextBox(I2, I1).Text) = 32 And Not Asc(Char_TextBox(I2, I1).Text) = 13 And Not Asc(Char_TextBox(I2, I1).Text) = 0 Then
                                Char_TextBox(I2, I1).BackColor = DColors.WarningColor
                            End If
                        End If
                    End If
                End If

                If Not indexcount = 0 Then
                    For I3 = 0 To ManualDataMaxCount
                        If I1 + H_Bar.Value = PosManualData(I3) Then
                            If Len(Char_TextBox(I2, I1).Text) Then
                                If Asc(CharManualData(I3)) = Asc(Char_TextBox(I2, I1).Text) Then
                                    Char_TextBox(I2, I1).BackColor = Color.Black
                                    Char_TextBox(I2, I1).ForeColor = Color.White
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Next
    End Sub

    Public Sub Set_From_Backgroud(ByVal bkcolor As Color)
        Display_Frm.BackColor = bkcolor
    End Sub

    Public Sub Set_Row_Highlight_Color(ByVal RH_Col As Color)
        DColors.HighlightRow = RH_Col
        Refresh_Colors()
    End Sub

    Public Sub Set_Col_Highlight_Color(ByVal RC_Col As Color)
        DColors.HighlightCol = RC_Col
        Refresh_Colors()
    End Sub

    Public Sub Set_Main_Grid_Background_Color(ByVal Main_GColor As Color)
        DColors.MainGrid = Main_GColor
        Refresh_Colors()
    End Sub

    ''' <summary>
    ''' Only Frame's back colour changes. The cursor outlines pick up the new colour the next time
    ''' they are drawn.
    ''' </summary>
    Public Sub Set_Main_Line_Grid_Background_Color(ByVal Main_LColor As Color)
        DColors.MainGridLines = Main_LColor
        Frame.BackColor = DColors.MainGridLines
    End Sub

    Public Sub Set_Col_Grid_Background_Color(ByVal Col_Bk_Color As Color)
        DColors.ColGrid = Col_Bk_Color
        Dim J_Col As Integer
        For J_Col = 1 To intNumberCols
            Over_Lay_Columns(J_Col).BackColor = DColors.ColGrid
        Next
    End Sub

    Public Sub Set_Row_Grid_Background_Color(ByVal Row_Bk_Color As Color)
        DColors.RowGrid = Row_Bk_Color
        Dim K_Row As Integer
        For K_Row = 1 To intNumberRows
            Over_Lay_Row(K_Row).BackColor = DColors.RowGrid
        Next
    End Sub

    Public Sub Set_Font_Color(ByVal frcolor As Color)
        DColors.MainFont = frcolor 'MyFrontColor
        Refresh_Colors()
    End Sub

    Public Sub Set_Warning_Color(ByVal frcolor As Color)
        DColors.WarningColor = frcolor
        Refresh_Colors()
    End Sub


    Public Sub Get_From_Backgroud(ByRef bkcolor As Color, ByRef Highrowcolor As Color, ByRef Highcolcolor As Color, ByRef MGridcolor As Color, ByRef bkMGridcolor As Color, ByRef CGridcolor As Color, ByRef RGridcolor As Color, ByRef FColor As Color, ByRef Warning As Color)
        bkcolor = Display_Frm.BackColor
        Highrowcolor = DColors.HighlightRow 'RH_Col
        Highcolcolor = DColors.HighlightCol 'RC_Col
        MGridcolor = DColors.MainGrid 'Main_GColor
        bkMGridcolor = DColors.MainGridLines
        CGridcolor = DColors.ColGrid
        RGridcolor = DColors.RowGrid
        FColor = DColors.MainFont 'MyFrontColor
        Warning = DColors.WarningColor
    End Sub

    ''' <summary>
    ''' Clears marks, manual pairs, fields and LinesData without touching any box. The overlay
    ''' marker arrays must already exist.
    ''' </summary>
    Public Sub Reset_Values_LoadFile()
        'This was addedd to make sure values were fully reset before we process a file
        'This code was duplicated fromt his subs original code from orignal module
        Dim I1 As Integer

        For I1 = 1 To UBound(Over_Lay_Columns_Pos)
            Over_Lay_Columns_Pos(I1) = 0
        Next

        For I1 = 1 To UBound(Over_Lay_Columns_Char)
            Over_Lay_Columns_Char(I1) = vbNullChar
        Next

        'Reset Over_Lay_Row values
        For I1 = 1 To UBound(Over_Lay_Row_Pos)
            Over_Lay_Row_Pos(I1) = 0
        Next
        For I1 = 1 To UBound(Over_Lay_Row_Char)
            Over_Lay_Row_Char(I1) = vbNullChar
        Next

        ReDim CharManualData(0)
        ReDim PosManualData(0)
        indexcount = 0

        'Reset the fieldnames 
        FieldsHaveBeenBuilt = False
        Erase Fieldnames
        Erase Fielddatapos

        Erase LinesDataSortKey
        Erase LinesData

        WarningsOn = False
    End Sub

    ''' <summary>
    ''' Also resets the header numbers to 1..n and repaints the grid.
    ''' </summary>
    Public Sub Reset_Values_Clear_Fields()
        Dim I1 As Integer

        'Reset Over_Lay_Row values
        'This will reset all rows from the original 1 to max value of I2
        For I1 = 1 To intNumberRows
            Over_Lay_Row(I1).Text = CStr(I1)
        Next
        For I1 = 1 To intNumberCols
            Over_Lay_Columns(I1).Text = CStr(I1)
        Next

        'Reset Over_Lay_columns values
        For I1 = 1 To UBound(Over_Lay_Columns_Pos)
            Over_Lay_Columns_Pos(I1) = 0
        Next

        For I1 = 1 To UBound(Over_Lay_Columns_Char)
            Over_Lay_Columns_Char(I1) = vbNullChar
        Next

        'Reset Over_Lay_Row values
        For I1 = 1 To UBound(Over_Lay_Row_Pos)
            Over_Lay_Row_Pos(I1) = 0
        Next
        For I1 = 1 To UBound(Over_Lay_Row_Char)
            Over_Lay_Row_Char(I1) = vbNullChar
        Next

        ReDim CharManualData(0)
        ReDim PosManualData(0)
        indexcount = 0

        'Reset the fieldnames 
        FieldsHaveBeenBuilt = False
        Erase Fieldnames
        Erase Fielddatapos

        Erase LinesDataSortKey
        Erase LinesData

        WarningsOn = False

        Refresh_Colors()

    End Sub

    ''' <summary>
    ''' Same as Reset_Values_Clear_Fields, but the manual pairs are kept.
    ''' </summary>
    Public Sub Reset_Values_Clear_Fields_Not_ManualData()
        Dim I1 As Integer

        'Reset Over_Lay_Row values
        'This will reset all rows from the original 1 to max value of I2
        For I1 = 1 To intNumberRows
            Over_Lay_Row(I1).Text = CStr(I1)
        Next
        For I1 = 1 To intNumberCols
            Over_Lay_Columns(I1).Text = CStr(I1)
        Next

        'Reset Over_Lay_columns values
        For I1 = 1 To UBound(Over_Lay_Columns_Pos)
            Over_Lay_Columns_Pos(I1) = 0
        Next

        For I1 = 1 To UBound(Over_Lay_Columns_Char)
            Over_Lay_Columns_Char(I1) = vbNullChar
        Next

        'Reset Over_Lay_Row values
        For I1 = 1 To UBound(Over_Lay_Row_Pos)
            Over_Lay_Row_Pos(I1) = 0
        Next
        For I1 = 1 To UBound(Over_Lay_Row_Char)
            Over_Lay_Row_Char(I1) = vbNullChar
        Next

        'Reset the fieldnames 
        FieldsHaveBeenBuilt = False
        Erase Fieldnames
        Erase Fielddatapos

        Erase LinesDataSortKey
        Erase LinesData

        Refresh_Colors()

    End Sub

    ''' <summary>
    ''' Clears the marks and drops LinesData but keeps the fields and manual pairs.
    ''' </summary>
    Public Sub Reset_Values_Execute_Mode()
        Dim I1 As Integer

        'Reset Over_Lay_Row values
        'This will reset all rows from the original 1 to max value of I2
        For I1 = 1 To intNumberRows
            Over_Lay_Row(I1).Text = CStr(I1)
        Next
        For I1 = 1 To intNumberCols
            Over_Lay_Columns(I1).Text = CStr(I1)
        Next

        'Reset Over_Lay_columns values
        For I1 = 1 To UBound(Over_Lay_Columns_Pos)
            Over_Lay_Columns_Pos(I1) = 0
        Next

        For I1 = 1 To UBound(Over_Lay_Columns_Char)
            Over_Lay_Columns_Char(I1) = vbNullChar
        Next

        'Reset Over_Lay_Row values
        For I1 = 1 To UBound(Over_Lay_Row_Pos)
            Over_Lay_Row_Pos(I1) = 0
        Next
        For I1 = 1 To UBound(Over_Lay_Row_Char)
            Over_Lay_Row_Char(I1) = vbNullChar
        Next

        Refresh_Colors()
        LinesData = Nothing
        LinesDataSortKey = Nothing

    End Sub

    ''' <summary>
    ''' Recreates the header boxes. Add_Rows and Add_Columns also resize and clear the marker arrays
    ''' for the current file, so this must follow a load.
    ''' </summary>
    Public Sub Reset_Values()

        Dim I1 As Integer

        If UBound(Over_Lay_Row) < intNumberRows Then
            For I1 = 1 To UBound(Over_Lay_Row)
                Display_Frm.Controls.Remove(Over_Lay_Row(I1))
                Over_Lay_Row(I1)?.Dispose()
            Next
            Add_Rows()
        Else
            For I1 = 1 To intNumberRows
                Display_Frm.Controls.Remove(Over_Lay_Row(I1))
                Over_Lay_Row(I1)?.Dispose()
            Next
            Add_Rows()
        End If

        If UBound(Over_Lay_Columns) < intNumberCols Then
            For I1 = 1 To UBound(Over_Lay_Columns)
                Display_Frm.Controls.Remove(Over_Lay_Columns(I1))
                Over_Lay_Columns(I1)?.Dispose()
            Next
            Add_Columns()
        Else
            For I1 = 1 To intNumberCols
                Display_Frm.Controls.Remove(Over_Lay_Columns(I1))
                Over_Lay_Columns(I1)?.Dispose()
            Next
            Add_Columns()
        End If

        'Reset Over_Lay_Row values
        'This will reset all rows from the original 1 to max value of I2
        For I1 = 1 To intNumberRows
            Over_Lay_Row(I1).Text = CStr(I1)
        Next
        For I1 = 1 To intNumberCols
            Over_Lay_Columns(I1).Text = CStr(I1)
        Next

        'Reset Over_Lay_columns values
        For I1 = 1 To UBound(Over_Lay_Columns_Pos)
            Over_Lay_Columns_Pos(I1) = 0
        Next

        For I1 = 1 To UBound(Over_Lay_Columns_Char)
            Over_Lay_Columns_Char(I1) = vbNullChar
        Next

        'Reset Over_Lay_Row values
        For I1 = 1 To UBound(Over_Lay_Row_Pos)
            Over_Lay_Row_Pos(I1) = 0
        Next
        For I1 = 1 To UBound(Over_Lay_Row_Char)
            Over_Lay_Row_Char(I1) = vbNullChar
        Next

        'Fill in the array based on the size of the last column line length
        'Now rerun all code as if 1 row third row deleted
        Refresh_Colors()
        Refresh_Cursor_Top(False)
        Refresh_Cursor_Left(False)
        Refresh_Cursor(True)

    End Sub

    ''' <summary>
    ''' Lists every cell outside column and row marks that holds something other than null, space,
    ''' CR or LF. Warninglistloc(1, n) is the row and (2, n) the column, with n starting at 1. It
    ''' only runs while warnings are on; otherwise WarningCount is just set to 0.
    ''' </summary>
    Public Sub Rebuildwarnings()
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer
        Dim I4 As Integer

        I4 = 1
        WarningCount = 0

        If WarningsOn Then
            For I2 = 1 To LongestRow
                For I1 = 1 To LongestColumn
                    'Find a 0  find a 32=space if not 0 or 32 then a warning
                    If Over_Lay_Columns_Pos(I1) = 0 And Over_Lay_Row_Pos(I2) = 0 Then
                        If Not ASC_Matrix(I2, I1) = 0 Then
                            If Not ASC_Matrix(I2, I1) = 32 And Not ASC_Matrix(I2, I1) = 10 And Not ASC_Matrix(I2, I1) = 13 Then

                                WarningCount = WarningCount + 1
                                ' Preserve can only resize the last dimension, which is why the
                                ' warning index is the second one.
                                ReDim Preserve Warninglistloc(2, WarningCount)
                                Warninglistloc(1, WarningCount) = I2
                                Warninglistloc(2, WarningCount) = I1
                            End If
                        End If
                        ' Asks the user every 1,000 warnings. No leaves the partial list and count
                        ' in place. I4 moves on after each prompt, so the same total is not asked
                        ' about twice.
                        If WarningCount = 1000 * I4 Then
                            I3 = MsgBox("The warning count exceded " & WarningCount.ToString & " Would you like to continue building this rebuilding the warnings?", MsgBoxStyle.YesNo, "Warnings exceeded " & Str(1000 * I4))
                            If I3 = vbNo Then Exit Sub
                            I4 = I4 + 1
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Toggles warnings. Turning them off shrinks the list to a single entry. Turning them on
    ''' builds the list like Rebuildwarnings, but without the 1,000-warning prompt.
    ''' </summary>
    Public Sub FindWarnings()
        Dim I1, I2 As Integer
        WarningCount = 0
        If WarningsOn Then
            WarningsOn = False
            ReDim Warninglistloc(2, 1)
        Else
            WarningsOn = True
            For I2 = 1 To LongestRow
                For I1 = 1 To LongestColumn
                    If Over_Lay_Columns_Pos(I1) = 0 And Over_Lay_Row_Pos(I2) = 0 Then
                        If Not ASC_Matrix(I2, I1) = 0 Then
                            If Not ASC_Matrix(I2, I1) = 32 And Not ASC_Matrix(I2, I1) = 10 And Not ASC_Matrix(I2, I1) = 13 Then
                                WarningCount = WarningCount + 1
                                ReDim Preserve Warninglistloc(2, WarningCount)
                                Warninglistloc(1, WarningCount) = I2
                                Warninglistloc(2, WarningCount) = I1

                            End If
                        End If
                    End If
                Next
            Next
        End If

        'Find warnings using other subroutinesso we dont waste too much time or space
        Refresh_Colors()
    End Sub

    Public Sub GotoRowColumnWarn(ByVal row As Integer, ByVal col As Integer)

        prevOverlay_Row_Pos = Overlay_Row_Pos
        ' SetHVScroll takes the column before the row.
        prevOverlay_Col_Pos = Overlay_Col_Pos
        'Set the H & V values
        SetHVScroll(col, row)

    End Sub

    'Sub that takes screen to a row and column postion in the grid
    'pageup1 use to position if warining is more than 10 cols from left to goto column -see help
    Public Sub GotoRowColumn(ByVal Row As Integer, ByVal Col As Integer)

        prevOverlay_Row_Pos = Overlay_Row_Pos
        ' Each setter refills the whole grid. The row pass runs second and reads the H_Bar.Value
        ' the column pass left, so the final screen matches both targets.
        prevOverlay_Col_Pos = Overlay_Col_Pos
        'Set the H Values
        SetHScroll = Col

        'Set the V Values
        SetVScroll = Row

    End Sub

    ''' <summary>
    ''' Paints length + 1 boxes on the current overlay row, from Overlay_Col_Pos to Overlay_Col_Pos
    ''' + length; column 10 with length 3 paints 10 to 13. The end must stay within intNumberCols.
    ''' The next Refresh_Colors removes the highlight.
    ''' </summary>
    Public Sub HighlightFind(ByVal length As Integer)
        'This section is a sub call that is used to change the back of the find string
        'We take the current overlay postion and look right from it until we find all
        'occurances of the length and for every char go down it's column until we find
        'the row location
        Dim I1 As Integer
        Dim I2 As Integer

        'this entire function is effected by a change in the overlay
        'incase only 1 row we find and col wont need  to go down entire column just the length 
        'of the length.  
        ' I2 is used to determine the last colum postion we need to find
        I2 = Overlay_Col_Pos + length
        For I1 = Overlay_Col_Pos To I2
            Char_TextBox(Overlay_Row_Pos, I1).BackColor = Color.Black
            Char_TextBox(Overlay_Row_Pos, I1).ForeColor = Color.Gold
        Next
    End Sub

    ''' <summary>
    ''' Unlike GotoColumn, this leaves prevOverlay_Col_Pos as it was.
    ''' </summary>
    Public Sub GotoColumnNoPrev(ByVal column As Integer)
        'This sub takes screen to a column postion in the grid for results display
        'No page up 1 value lost

        SetHScroll = column

    End Sub

    'This sub takes screen to a column postion in the grid
    Public Sub GotoColumn(ByVal Column As Integer)

        prevOverlay_Col_Pos = Overlay_Col_Pos
        'Set the H Values
        SetHScroll = Column

    End Sub

    'This sub takes screen to a row postion in the grid
    Public Sub GotoRow(ByVal Row As Integer)

        prevOverlay_Row_Pos = Overlay_Row_Pos
        SetVScroll = Row 'must be first

    End Sub

    ''' <summary>
    ''' Builds a 3-row strip of boxes, one per visible column, on the warning form. WarnStart_X and
    ''' WarnStart_Y are shared with the manual-data strip.
    ''' </summary>
    Public Sub Set_Display_Warn_By_Char(ByVal Frm As Form, ByVal X_Pos As Integer, ByVal Y_Pos As Integer)
        Dim J_Col As Integer 'Incrments with For Loop one x add different textbox location
        Dim K_Row As Integer 'increments with For Loop one y
        Dim Pos_Y1 As Integer 'initialized to the start y point.  Incremented by each row
        Dim Pos_X1 As Integer 'initialized to the start x point.  Incremented by each col

        WarnStart_X = X_Pos 'Uper Left Corner of Top Left box 
        WarnStart_Y = Y_Pos 'Upper Left Corner of Top Left box 
        ' Set_Display_Data_Settings_By_Char also sets Warn_Display_Frm, so the last call decides
        ' which form it holds.
        Warn_Display_Frm = Frm 'This is the active form to show the TextBoxes On

        ReDim CharWarnTextBox(3, intNumberCols)

        'Set the initial value and top left position of table
        Pos_Y1 = WarnStart_Y 'setup y part of grid
        Pos_X1 = WarnStart_X 'Start top left corner of first box in col set to this value

        For K_Row = 1 To 3
            For J_Col = 1 To intNumberCols
                CharWarnTextBox(K_Row, J_Col) = New TextBox
                CharWarnTextBox(K_Row, J_Col).Top = Pos_Y1
                CharWarnTextBox(K_Row, J_Col).Left = Pos_X1
                CharWarnTextBox(K_Row, J_Col).Height = intHeight
                CharWarnTextBox(K_Row, J_Col).Width = Width
                CharWarnTextBox(K_Row, J_Col).Name = CStr(K_Row) & "_" & CStr(J_Col)
                CharWarnTextBox(K_Row, J_Col).MaxLength = 1
                CharWarnTextBox(K_Row, J_Col).BackColor = DColors.MainGrid
                CharWarnTextBox(K_Row, J_Col).ForeColor = DColors.MainFont
                CharWarnTextBox(K_Row, J_Col).HideSelection = True
                Pos_X1 = Pos_X1 + Space_between_boxes_col + Width
                CharWarnTextBox(K_Row, J_Col).BorderStyle = BorderStyle.None
                CharWarnTextBox(K_Row, J_Col).TextAlign = HorizontalAlignment.Center
                Warn_Display_Frm.Controls.Add(CharWarnTextBox(K_Row, J_Col)) 'add the frame to the form
            Next

            'Make sure to increment the y value an dreset the line postion pos x1
            Pos_Y1 = Pos_Y1 + intHeight + Space_between_boxes_row 'Move down a row between box spacing is 5 & (intheight) is length of each box
            Pos_X1 = WarnStart_X

        Next
    End Sub

    Public Sub Set_Display_ManualData_By_Char(ByVal Frm As Form, ByVal X_Pos As Integer, ByVal Y_Pos As Integer)

        'Set up the Maual textboxes to edit the field data
        Dim J_Col As Integer 'Incrments with For Loop one x add different textbox location
        Dim K_Row As Integer 'increments with For Loop one y
        Dim Pos_Y1 As Integer 'initialized to the start y point.  Incremented by each row
        Dim Pos_X1 As Integer 'initialized to the start x point.  Incremented by each col

        WarnStart_X = X_Pos 'Uper Left Corner of Top Left box 
        WarnStart_Y = Y_Pos 'Upper Left Corner of Top Left box 
        ManualData_Display_Frm = Frm 'This is the active form to show the TextBoxes On

        ReDim CharManualDataTextBox(3, intNumberCols)

        'Set the initial value and top left position of table
        Pos_Y1 = WarnStart_Y 'setup y part of grid
        Pos_X1 = WarnStart_X 'Start top left corner of first box in col set to this value

        For K_Row = 1 To 3
            For J_Col = 1 To intNumberCols
                CharManualDataTextBox(K_Row, J_Col) = New TextBox
                CharManualDataTextBox(K_Row, J_Col).Top = Pos_Y1
                CharManualDataTextBox(K_Row, J_Col).Left = Pos_X1
                CharManualDataTextBox(K_Row, J_Col).Height = intHeight
                CharManualDataTextBox(K_Row, J_Col).Width = Width
                CharManualDataTextBox(K_Row, J_Col).Name = CStr(K_Row) & "_" & CStr(J_Col)
                CharManualDataTextBox(K_Row, J_Col).MaxLength = 1
                CharManualDataTextBox(K_Row, J_Col).BackColor = DColors.MainGrid
                CharManualDataTextBox(K_Row, J_Col).ForeColor = DColors.MainFont
                CharManualDataTextBox(K_Row, J_Col).HideSelection = True
                Pos_X1 = Pos_X1 + Space_between_boxes_col + Width
                CharManualDataTextBox(K_Row, J_Col).BorderStyle = BorderStyle.None
                CharManualDataTextBox(K_Row, J_Col).TextAlign = HorizontalAlignment.Center
                ManualData_Display_Frm.Controls.Add(CharManualDataTextBox(K_Row, J_Col)) 'add the frame to the form
            Next

            'Make sure to increment the y value an dreset the line postion pos x1
            Pos_Y1 = Pos_Y1 + intHeight + Space_between_boxes_row 'Move down a row between box spacing is 5 & (intheight) is length of each box
            Pos_X1 = WarnStart_X

        Next
    End Sub
    'Update dispalyed data based on certain chars found on screen


    Public Sub UpdateDisplayManualData(ByVal ArrayIndex As Integer)

        ' For pair ArrayIndex, shows the first three rows whose character at the pair's column
        ' equals the pair's character. An ArrayIndex of -1 shows nothing.
        Dim I2 As Integer = 0
        Dim I4 As Integer
        Dim TMPR, TMPC As Integer
        Dim K As Integer = 1

        If Not ArrayIndex = -1 Then
            TMPC = PosManualData(ArrayIndex)

            ' The strip starts 10 columns left of the pair, clamped at 0 and at LongestColumn -
            ' intNumberCols. A pair at column 25 gives 15, so the strip shows columns 16 onward and
            ' the pair's cell is strip column 10.
            If TMPC - 10 < 0 Then
                TMPR = 0
            ElseIf TMPC - 10 > LongestColumn - intNumberCols Then
                TMPR = LongestColumn - intNumberCols
            Else
                TMPR = TMPC - 10
            End If

            K = 1

            ' The scan starts at row 0 and stops after three matching rows or past the last row.
            Do
                If Asc(CHAR_Matrix(I4, PosManualData(ArrayIndex))) = Asc(CharManualData(ArrayIndex)) Then

                    For I2 = 1 To intNumberCols
                        CharManualDataTextBox(K, I2).Text = CHAR_Matrix(I4, TMPR + I2)
                        CharManualDataTextBox(K, I2).BackColor = DColors.MainGrid
                        CharManualDataTextBox(K, I2).ForeColor = DColors.MainFont
                    Next
                    CharManualDataTextBox(K, PosManualData(ArrayIndex) - TMPR).BackColor = Color.Black
                    CharManualDataTextBox(K, PosManualData(ArrayIndex) - TMPR).ForeColor = Color.White

                    K = K + 1
                End If

                I4 = I4 + 1
            Loop Until K > 3 Or I4 > LongestRow
        End If
    End Sub

    ''' <summary>
    ''' Shows three rows around a warning in the warning strip, coloured by column mark, row mark
    ''' and the warning list.
    ''' </summary>
    Public Sub UpdateDisplayWarning(ByVal RowPos As Integer, ByVal ColPos As Integer)
        Dim I1, I2, I3, TMPC As Integer

        ' The window starts 10 columns left of ColPos, clamped to 0 and to LongestColumn -
        ' intNumberCols so it never runs past the last column.
        If ColPos - 10 < 0 Then
            TMPC = 0
        Else
            If ColPos > prog_global_values.g_clstxtboxes.LongestColumn - intNumberCols Then
                TMPC = prog_global_values.g_clstxtboxes.LongestColumn - intNumberCols
            Else
                TMPC = ColPos - 10
            End If
        End If

        ' Row clamps: with LongestRow 100, a RowPos of 96 or 97 shows rows 96 to 98, and 98 or
        ' more shows rows 97 to 99. The strip never reaches the last row.
        If Not RowPos + 3 <= prog_global_values.g_clstxtboxes.LongestRow Then
            RowPos = prog_global_values.g_clstxtboxes.LongestRow - 2
        End If

        If RowPos + 3 > prog_global_values.g_clstxtboxes.LongestRow - 1 Then
            RowPos = RowPos - 1
        End If

        'Here we must find out if the row we past contains an overlay of some kind
        'if yes then we need to change colors for the row we are going to display.

        For I3 = 1 To 3
            For I1 = 1 To intNumberCols
                CharWarnTextBox(I3, I1).Text = CHAR_Matrix(RowPos, TMPC + I1)
                CharWarnTextBox(I3, I1).BackColor = DColors.ColGrid
                If Over_Lay_Columns_Pos(TMPC + I1) = 1 Then
                    CharWarnTextBox(I3, I1).BackColor = DColors.HighlightCol
                End If
                If Over_Lay_Row_Pos(RowPos) = 1 Then
                    CharWarnTextBox(I3, I1).BackColor = DColors.HighlightRow
                End If
                For I2 = 1 To WarningCount
                    If Warninglistloc(1, I2) = RowPos And Warninglistloc(2, I2) = TMPC + I1 Then
                        CharWarnTextBox(I3, I1).BackColor = DColors.WarningColor
                    End If
                Next
            Next
            RowPos = RowPos + 1
        Next
        ' I3 is 4 after the loop, so this targets the top strip row at column 10, the cell ColPos
        ' falls on when the window is not clamped.
        CharWarnTextBox(I3 - 3, 10).ForeColor = Color.White

    End Sub

    ''parm used for numcross is -1 is to seek up the lines and 1 to seek down the line
    Public Sub FindColRowOfString(ByRef row As Integer, ByRef col As Integer, ByVal substring As String, ByRef totfound As Integer)
        ' Searches Lines after row for substring, ignoring case. The first hit sets row and col
        ' (1-based), and totfound counts every hit, including several on one line. With no hit,
        ' row and col are left as they were.
        Dim i2 As Integer
        Dim i3 As Integer
        Dim strcount As Integer

        strcount = 1
        For i3 = row + 1 To UBound(Lines)
            i2 = InStr(Lines(i3), substring, CompareMethod.Text)
            If i2 Then
                If strcount = 1 Then
                    col = i2
                    row = i3
                End If
                strcount = strcount + 1
                Do
                    ' The next search starts one past the last hit, so overlapping hits count:
                    ' "aa" occurs twice in "aaa".
                    i2 = InStr(i2 + 1, Lines(i3), substring, CompareMethod.Text)
                    If Not i2 = 0 Then
                        strcount = strcount + 1
                    End If
                Loop Until i2 = 0
            End If
        Next

        If Not strcount = 0 Then
            totfound = strcount - 1
        Else
            totfound = 0
        End If
    End Sub

    ''' <summary>
    ''' Marks every line, then clears the mark on lines that hold substring, so only the matches
    ''' stay unshaded. totfound is the number of matching lines.
    ''' </summary>
    Public Sub MarkFindColRowOfString(ByVal substring As String, ByRef totfound As Integer)
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer

        I1 = 1
        For I3 = 1 To UBound(Lines)
            Over_Lay_Row_Pos(I3) = 1
            I2 = InStr(Lines(I3), substring, CompareMethod.Text)
            If Not I2 = 0 Then
                Over_Lay_Row_Pos(I3) = 0
                I1 = I1 + 1
            End If
        Next

        If Not I1 = 0 Then
            totfound = I1 - 1
        Else
            totfound = 0
        End If
    End Sub

    'Coded this CompareLogic concept as we need to be able to
    ''parm used for numcross is -1 is to seek up the lines and 1 to seek down the line
    Public Sub FindColRowOfValue(ByRef row As Integer, ByRef col As Integer, ByVal substring As String, ByRef totfound As Integer, ByVal CompareLogic As Integer, ByVal startcol As Integer, ByVal endcol As Integer, ByRef foundtext As String)
        ' Numeric search in columns startcol to endcol of each line after row. CompareLogic is 0
        ' for greater, 1 less, 2 greater or equal, 3 less or equal and 4 equal, always against
        ' Val(substring); any other value matches nothing. The first hit sets row, col (always
        ' startcol) and foundtext, and totfound counts all hits. endcol must be at least startcol
        ' - 1.
        Dim i3 As Integer
        Dim i5 As Integer
        Dim strcount As Integer
        Dim TempFound As String
        Dim OtherTemp As Double
        Dim ValTemp As String

        strcount = 1 'Init the found string count to 1
        For i3 = row + 1 To UBound(Lines) 'Step down the lines


            ' Slices that IsNumeric rejects are skipped entirely.
            If IsNumeric(Mid(Lines(i3), startcol, endcol - startcol + 1)) Then
                OtherTemp = Val(Trim(Mid(Lines(i3), startcol, endcol - startcol + 1)))
                ' Val stops at the first character it cannot read, so $12.50 gives 0. Such slices
                ' are stripped of control and non-ASCII characters and converted again as a whole
                ' string.
                If OtherTemp = 0 Then 'If false is 0
                    'Read in str and strip out all charcater fillers and empty chars
                    'also strip out nulls found in line strings
                    TempFound = Trim(Mid(Lines(i3), startcol, endcol - startcol + 1))
                    i5 = 0
                    Do
                        If Asc(TempFound(i5)) <= 31 Or Asc(TempFound(i5)) >= 128 Then
                            ValTemp = Mid(TempFound, 1, i5) & Mid(TempFound, i5 + 2)
                            TempFound = ValTemp
                        Else
                            i5 = i5 + 1
                        End If
                    Loop Until i5 >= TempFound.Length
                    OtherTemp = TempFound
                End If

                Select Case CompareLogic
                    Case 0 'greater then
                        If OtherTemp > Val(substring) Then
                            If strcount = 1 Then
                                col = startcol
                                row = i3
                                foundtext = OtherTemp.ToString
                            End If
                            strcount = strcount + 1
                        End If
                    Case 1 'less then
                        If OtherTemp < Val(substring) Then
                            If strcount = 1 Then
                                col = startcol
                                row = i3
                                foundtext = OtherTemp.ToString
                            End If
                            strcount = strcount + 1
                        End If
                    Case 2 'greater then and equal to
                        If OtherTemp >= Val(substring) Then
                            If strcount = 1 Then
                                col = startcol
                                row = i3
                                foundtext = OtherTemp.ToString
                            End If
                            strcount = strcount + 1
                        End If
                    Case 3 'less then and equal to
                        If OtherTemp <= Val(substring) Then
                            If strcount = 1 Then
                                col = startcol
                                row = i3
                                foundtext = OtherTemp.ToString
                            End If
                            strcount = strcount + 1
                        End If
                    Case 4 'equal to
                        If OtherTemp = Val(substring) Then
                            If strcount = 1 Then
                                col = startcol
                                row = i3
                                foundtext = OtherTemp.ToString
                            End If
                            strcount = strcount + 1
                        End If
                End Select
            End If

        Next

        If Not strcount = 0 Then
            totfound = strcount - 1
        Else
            totfound = 0
        End If
    End Sub
    'Coded this CompareLogic concept as we need to be able to
    ''parm used for numcross is -1 is to seek up the lines and 1 to seek down the line
    Public Sub MarkFindColRowOfValue(ByVal substring As String, ByRef totfound As Integer, ByVal CompareLogic As Integer, ByVal startcol As Integer, ByVal endcol As Integer)
        ' Marks every line, then clears the mark on lines whose slice passes the comparison.
        ' Non-numeric slices stay marked, and totfound is the number of matching lines.
        Dim i3 As Integer
        Dim i5 As Integer
        Dim strcount As Integer
        Dim TempFound As String
        Dim OtherTemp As Double
        Dim ValTemp As String

        strcount = 1
        For i3 = 1 To UBound(Lines)
            Over_Lay_Row_Pos(i3) = 1
            'If mark column when mark we cant mark only specific column like when we mark rows 
            If IsNumeric(Mid(Lines(i3), startcol, endcol - startcol + 1)) Then
                OtherTemp = Val(Trim(Mid(Lines(i3), startcol, endcol - startcol + 1)))
                If OtherTemp = 0 Then 'If false is 0
                    'Read in str and strip out all charcater fillers and empty chars
                    'also strip out nulls found in line strings
                    TempFound = Trim(Mid(Lines(i3), startcol, endcol - startcol + 1))
                    i5 = 0
                    Do
                        If Asc(TempFound(i5)) <= 31 Or Asc(TempFound(i5)) >= 128 Then
                            ValTemp = Mid(TempFound, 1, i5) & Mid(TempFound, i5 + 2)
                            TempFound = ValTemp
                        Else
                            i5 = i5 + 1
                        End If
                    Loop Until i5 >= TempFound.Length
                    OtherTemp = TempFound
                End If

                Select Case CompareLogic
                    Case 0 'greater then
                        If OtherTemp > Val(substring) Then
                            Over_Lay_Row_Pos(i3) = 0
                            strcount = strcount + 1
                        End If
                    Case 1 'less then
                        If OtherTemp < Val(substring) Then
                            Over_Lay_Row_Pos(i3) = 0
                            strcount = strcount + 1
                        End If
                    Case 2 'greater then and equal to
                        If OtherTemp >= Val(substring) Then
                            Over_Lay_Row_Pos(i3) = 0
                            strcount = strcount + 1
                        End If
                    Case 3 'less then and equal to
                        If OtherTemp <= Val(substring) Then
                            Over_Lay_Row_Pos(i3) = 0
                            strcount = strcount + 1
                        End If
                    Case 4 'equal to
                        If OtherTemp = Val(substring) Then
                            Over_Lay_Row_Pos(i3) = 0
                            strcount = strcount + 1
                        End If
                End Select
            End If

        Next

        If Not strcount = 0 Then
            totfound = strcount - 1
        Else
            totfound = 0
        End If
    End Sub
    ''parm used for numcross is -1 is to seek up the lines and 1 to seek down the line

    Public Sub FindNextColRowOfValue(ByRef row As Integer, ByRef col As Integer, ByVal substring As String, ByRef curpos As Integer, ByVal CompareLogic As Integer, ByVal startcol As Integer, ByVal endcol As Integer, ByRef foundtext As String)
        ' Moves to the next matching line after row and adds 1 to curpos. With no further match,
        ' nothing changes.
        Dim i3 As Integer
        Dim i5 As Integer
        Dim TempFound As String
        Dim OtherTemp As Double
        Dim ValTemp As String

        For i3 = row + 1 To UBound(Lines)
            If IsNumeric(Mid(Lines(i3), startcol, endcol - startcol + 1)) Then
                OtherTemp = Val(Trim(Mid(Lines(i3), startcol, endcol - startcol + 1)))

                If OtherTemp = 0 Then 'If false is 0
                    'Read in str and strip out all charcater fillers and empty chars
                    'also strip out nulls found in line strings
                    TempFound = Trim(Mid(Lines(i3), startcol, endcol - startcol + 1))
                    i5 = 0
                    Do
                        If Asc(TempFound(i5)) <= 31 Or Asc(TempFound(i5)) >= 128 Then
                            ValTemp = Mid(TempFound, 1, i5) & Mid(TempFound, i5 + 2)
                            TempFound = ValTemp
                        Else
                            i5 = i5 + 1
                        End If
                    Loop Until i5 >= TempFound.Length
                    OtherTemp = TempFound
                End If

                Select Case CompareLogic
                    Case 0 'greater then
                        If OtherTemp > Val(substring) Then
                            foundtext = OtherTemp.ToString
                            col = startcol
                            row = i3
                            curpos = curpos + 1
                            Exit For
                        End If
                    Case 1 'less then
                        If OtherTemp < Val(substring) Then
                            foundtext = OtherTemp.ToString
                            col = startcol
                            row = i3
                            curpos = curpos + 1
                            Exit For
                        End If
                    Case 2 'greater then and equal to
                        If OtherTemp >= Val(substring) Then
                            foundtext = OtherTemp.ToString
                            col = startcol
                            row = i3
                            curpos = curpos + 1
                            Exit For
                        End If
                    Case 3 'less then and equal to
                        If OtherTemp <= Val(substring) Then
                            foundtext = OtherTemp.ToString
                            col = startcol
                            row = i3
                            curpos = curpos + 1
                            Exit For
                        End If
                    Case 4 'equal to
                        If OtherTemp = Val(substring) Then
                            foundtext = OtherTemp.ToString
                            col = startcol
                            row = i3
                            curpos = curpos + 1
                            Exit For
                        End If
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Continues the search in row itself from col + 1, then in later rows from their start. col is
    ''' reset to 0 after each row without a hit, so with no hit row is unchanged and col ends at 0.
    ''' </summary>
    Public Sub FindNextColRowOfString(ByRef row As Integer, ByRef col As Integer, ByVal substring As String, ByRef curpos As Integer)
        Dim i2 As Integer
        Dim i3 As Integer


        For i3 = row To UBound(Lines)
            i2 = InStr(col + 1, Lines(i3), substring, CompareMethod.Text)
            If Not i2 = 0 Then
                col = i2
                row = i3
                curpos = curpos + 1
                Exit Sub
            Else
                col = 0
            End If
        Next
        'row will still increment to the last row but will be process validated at display
    End Sub

    ''' <summary>
    ''' Removes pair index and shifts the later pairs down. When only one pair is left, the arrays
    ''' are cleared to Nothing instead.
    ''' </summary>
    Public Sub Remove_Manual_Data_Row(ByVal index As Integer)
        'Called when a update to data msut be made on the arrays
        Dim endpoint As Integer
        If indexcount = 1 Then
            Clear_ManuelData()
        Else
            Dim CharManualDataTemp(indexcount - 1) As Char
            Dim PosManualDataTemp(indexcount - 1) As Integer
            For endpoint = index To UBound(CharManualData) - 1
                CharManualData(endpoint) = CharManualData(endpoint + 1)
            Next
            For endpoint = index To UBound(PosManualData) - 1
                PosManualData(endpoint) = PosManualData(endpoint + 1)
            Next
            Array.Copy(CharManualData, CharManualDataTemp, indexcount - 1) 'put original values in array temp
            Array.Copy(PosManualData, PosManualDataTemp, indexcount - 1) 'put original values in array temp
            indexcount = indexcount - 1
            ' ReDim(indexcount) keeps one spare slot beyond the pairs; its column 0 matches no
            ' cell.
            ReDim CharManualData(indexcount) 'Grow the array of data found as we cycled through rows
            ReDim PosManualData(indexcount) 'Grow the array of data found as we cycled through rows
            Array.Copy(CharManualDataTemp, CharManualData, indexcount) 'put original values in array temp
            Array.Copy(PosManualDataTemp, PosManualData, indexcount) 'put original values in array temp
        End If
    End Sub
    ''' <summary>
    ''' Removes the boxes from the form held in Warn_Display_Frm, using intNumberRows and the column
    ''' count of the last Set_Display_Data_Settings_By_Char call.
    ''' </summary>
    Public Sub Remove_Display_Data_Settings_By_Char(ByVal Frm As Form, ByVal Max_Col As Integer)
        Dim i2 As Integer
        Dim i1 As Integer

        'Remove the textboxes if they already exists
        For i2 = 1 To intNumberRows
            For i1 = 1 To DataSettingsMaxCol
                Warn_Display_Frm.Controls.Remove(CharDataSettingsTextBox(i2, i1))
            Next i1
        Next i2

    End Sub

    ''' <summary>
    ''' Builds an intNumberRows x Max_Col strip for previewing one field's data.
    ''' </summary>
    Public Sub Set_Display_Data_Settings_By_Char(ByVal Frm As Form, ByVal X_Pos As Integer, ByVal Y_Pos As Integer, ByVal Max_Col As Integer)
        Dim J_Col As Integer 'Incrments with For Loop one x add different textbox location
        Dim K_Row As Integer 'increments with For Loop one y
        Dim Pos_Y1 As Integer 'initialized to the start y point.  Incremented by each row
        Dim Pos_X1 As Integer 'initialized to the start x point.  Incremented by each col

        DataSettingsStartX = X_Pos 'Uper Left Corner of Top Left box 
        DataSettingsStartY = Y_Pos 'Upper Left Corner of Top Left box 
        DataSettingsMaxCol = Max_Col
        Warn_Display_Frm = Frm 'This is the active form to show the TextBoxes On

        ReDim CharDataSettingsTextBox(intNumberRows, DataSettingsMaxCol)

        'Set the initial value and top left position of table
        Pos_Y1 = DataSettingsStartY 'setup y part of grid
        Pos_X1 = DataSettingsStartX 'Start top left corner of first box in col set to this value

        For K_Row = 1 To intNumberRows
            For J_Col = 1 To DataSettingsMaxCol
                CharDataSettingsTextBox(K_Row, J_Col) = New TextBox
                CharDataSettingsTextBox(K_Row, J_Col).Top = Pos_Y1
                CharDataSettingsTextBox(K_Row, J_Col).Left = Pos_X1
                CharDataSettingsTextBox(K_Row, J_Col).Height = intHeight
                CharDataSettingsTextBox(K_Row, J_Col).Width = Width
                CharDataSettingsTextBox(K_Row, J_Col).Name = CStr(K_Row) & "_" & CStr(J_Col)
                CharDataSettingsTextBox(K_Row, J_Col).MaxLength = 1
                CharDataSettingsTextBox(K_Row, J_Col).BackColor = DColors.MainGrid
                CharDataSettingsTextBox(K_Row, J_Col).ForeColor = DColors.MainFont
                CharDataSettingsTextBox(K_Row, J_Col).HideSelection = True
                Pos_X1 = Pos_X1 + Space_between_boxes_col + Width
                CharDataSettingsTextBox(K_Row, J_Col).BorderStyle = BorderStyle.None
                CharDataSettingsTextBox(K_Row, J_Col).TextAlign = HorizontalAlignment.Center
                Warn_Display_Frm.Controls.Add(CharDataSettingsTextBox(K_Row, J_Col)) 'add the frame to the form
            Next

            'Make sure to increment the y value an dreset the line postion pos x1
            Pos_Y1 = Pos_Y1 + intHeight + Space_between_boxes_row 'Move down a row between box spacing is 5 & (intheight) is length of each box
            Pos_X1 = DataSettingsStartX

        Next
    End Sub

    ''' <summary>
    ''' Fills the strip with ColLength characters of field ColPos from successive rows without a row
    ''' mark, until intNumberRows rows are filled or the file's last row is passed. Fielddatapos is
    ''' read through prog_global_values.g_clstxtboxes.
    ''' </summary>
    Public Sub UpdateDisplayDataSettings(ByVal ColPos As Integer, ByVal ColLength As Integer)
        Dim I1 As Integer
        Dim I2 As Integer = 0
        Dim TMPR As Integer
        Dim L As Integer = 1

        I1 = 1
        L = 1 'Counter
        Do

            TMPR = prog_global_values.g_clstxtboxes.Fielddatapos(1, ColPos)

            'Update colors for row pattern here
            If Over_Lay_Row_Pos(I1) <> 1 Then
                For I2 = 1 To ColLength
                    CharDataSettingsTextBox(L, I2).Text = CHAR_Matrix(I1, TMPR)
                    CharDataSettingsTextBox(L, I2).BackColor = DColors.HighlightCol
                    TMPR = TMPR + 1
                Next
                L = L + 1
            End If

            I1 = I1 + 1
        Loop Until L > intNumberRows Or I1 > LongestRow

    End Sub

    ''' <summary>
    ''' Builds LinesDataSorted in file-line order. The keys are sorted numerically, and each key's
    ''' text is found by its position in LinesDataSortKey.
    ''' </summary>
    Public Sub LineSortData()
        Dim I1 As Integer

        ReDim Preserve LinesDataSorted(UBound(LinesDataSortKey))
        ReDim Preserve LinesDataSortedSortKey(UBound(LinesDataSortKey))
        Array.Copy(LinesDataSortKey, LinesDataSortedSortKey, UBound(LinesDataSortKey) + 1)
        System.Array.Sort(LinesDataSortedSortKey)
        For I1 = 1 To UBound(LinesDataSortKey)
            LinesDataSorted(I1) = LinesData(Array.IndexOf(LinesDataSortKey, LinesDataSortedSortKey(I1)))
        Next
    End Sub

    'This sub was created to manage the user when the user used the cursor keys instead
    'of the mouse to move up and down the page space it.
    Public Sub Clear_ManuelData()
        ' Unlike ClearManualDataChar, this leaves both arrays as Nothing. Afterwards, only the add
        ' methods that ReDim Preserve can add pairs.
        Erase CharManualData
        Erase PosManualData
        indexcount = 0
    End Sub

    'This sub was created to manage the user when the user used the cursor keys instead
    'of the mouse to move up and down the page space it.
    Public Sub BuildManualCharsforAutorowcolFindSpacesonly()
        ' Treats every column whose space count equals the highest count as a separator: it
        ' becomes a space pair and stays unmarked, while every other column is marked.
        ' ExecuteDataChar then keeps only rows with a space in all those columns. FindSpaces must
        ' have run first, and new pairs are added after any existing ones.
        Dim I1 As Integer
        Dim IValue As Integer

        'If this function gets called we will need to check if manual chars are already
        'setup or not

        'Find the highest value of times the SPACE char showed in lines
        IValue = Array_Largest_Value(SpaceCount)
        For I1 = 1 To LongestColumn
            If Not SpaceCount(I1) = IValue Then
                Over_Lay_Columns_Pos(I1) = 1
                Over_Lay_Columns_Char(I1) = "_"
            Else
                ReDim Preserve PosManualData(indexcount)
                ReDim Preserve CharManualData(indexcount)
                PosManualData(indexcount) = I1
                CharManualData(indexcount) = " "
                indexcount = indexcount + 1
                Over_Lay_Columns_Pos(I1) = 0
            End If
        Next

        'Now we can start the findindg routings as needed and posibly save this info
        'In the menu pick dialog for user to decide.
        ExecuteDataChar()
        BuildFieldsNames()
        Refresh_Colors()

    End Sub

    ''' <summary>
    ''' Picks the separator type with the highest single-column count among period, dollar sign,
    ''' slash and dash, using the FindSpaces counts. It adds a pair for every column that shares
    ''' that count, and tied types are all added. With all counts at 0 nothing is added and
    ''' ContinueWithAutoRowCols stays False.
    ''' </summary>
    Public Sub BuildManualCharsforAutorowcol()
        Dim I1 As Integer
        Dim MaxVal1 As Integer
        Dim MaxVal2 As Integer
        Dim MaxVal3 As Integer
        Dim MaxVal4 As Integer
        Dim ShowMe As Boolean
        Dim ShowMePeriod As Boolean
        Dim ShowMeDateSlash As Boolean

        ' Find largest vaues in each found char array.  We will use this to try and find 
        ' which char is the most promising candiate for a delimeter in this file
        MaxVal1 = Array_Largest_Value(PeriodCount)
        MaxVal4 = Array_Largest_Value(DollarSignCount)
        MaxVal3 = Array_Largest_Value(DateSlashCount)
        MaxVal2 = Array_Largest_Value(DateDashCount)

        ' Will be True if no further opton Data in file chars searches needed
        ContinueWithAutoRowCols = False

        'If a large value is zero that means all values are zero then skip. If any probailties exists then we
        'want to look closer.
        If Not MaxVal1 = 0 Or Not MaxVal4 = 0 Or Not MaxVal3 = 0 Or Not MaxVal2 = 0 Then
            If MaxVal1 >= MaxVal4 And MaxVal1 >= MaxVal3 And MaxVal1 >= MaxVal2 Then
                'Set manual data arrays so we mask for need to find data good columns
                'Period is our first choice
                ReDim Preserve CharManualData(indexcount)
                ReDim Preserve PosManualData(indexcount)
                CharManualData(indexcount) = "."
                ' Array.IndexOf finds the first column with the top count, and each later search
                ' starts one past the previous hit.
                PosManualData(indexcount) = Array.IndexOf(PeriodCount, MaxVal1)
                'Now we need to look and see how many columns need to be dropped. Look for repeats of the max val
                Do
                    ' Inside the loop, indexcount is the index of the slot just written. The
                    ' increment after the loop turns it into a count.
                    ShowMePeriod = Not Array.IndexOf(PeriodCount, MaxVal1, PosManualData(indexcount) + 1) = -1
                    If ShowMePeriod Then
                        indexcount = indexcount + 1
                        ReDim Preserve CharManualData(indexcount)
                        ReDim Preserve PosManualData(indexcount)
                        CharManualData(indexcount) = "."
                        PosManualData(indexcount) = Array.IndexOf(PeriodCount, MaxVal1, PosManualData(indexcount - 1) + 1)
                    End If
                    ShowMePeriod = Not Array.IndexOf(PeriodCount, MaxVal1, PosManualData(indexcount) + 1) = -1
                Loop Until Not ShowMePeriod
                indexcount = indexcount + 1
                ContinueWithAutoRowCols = True
            End If

            If MaxVal4 >= MaxVal1 And MaxVal4 >= MaxVal3 And MaxVal4 >= MaxVal2 Then
                'Dollar sign
                'Set manual data arrays so we mask for need to find data good columns
                ReDim Preserve CharManualData(indexcount)
                ReDim Preserve PosManualData(indexcount)
                CharManualData(indexcount) = "$"
                PosManualData(indexcount) = Array.IndexOf(DollarSignCount, MaxVal4)
                'Now we need to look and see how many columns need to be dropped. Look for repeats of the max val
                Do
                    ShowMe = Not Array.IndexOf(DollarSignCount, MaxVal4, PosManualData(indexcount) + 1) = -1
                    If ShowMe Then
                        'Make sure to not redim preserve if the double value is found.
                        indexcount = indexcount + 1
                        ReDim Preserve CharManualData(indexcount)
                        ReDim Preserve PosManualData(indexcount)
                        CharManualData(indexcount) = "$"
                        PosManualData(indexcount) = Array.IndexOf(DollarSignCount, MaxVal4, PosManualData(indexcount - 1) + 1)
                    End If
                    ShowMe = Not Array.IndexOf(DollarSignCount, MaxVal4, PosManualData(indexcount) + 1) = -1
                Loop Until Not ShowMe
                indexcount = indexcount + 1
                ContinueWithAutoRowCols = True
            End If

            If MaxVal3 >= MaxVal1 And MaxVal3 >= MaxVal4 And MaxVal3 >= MaxVal2 Then
                'slash
                'Set manual data arrays so we mask for need to find data good columns
                ReDim Preserve CharManualData(indexcount)
                ReDim Preserve PosManualData(indexcount)
                CharManualData(indexcount) = "/"
                PosManualData(indexcount) = Array.IndexOf(DateSlashCount, MaxVal3)
                'Now we need to look and see how many columns need to be dropped. Look for repeats of the max val
                Do
                    ShowMeDateSlash = Not Array.IndexOf(DateSlashCount, MaxVal3, PosManualData(indexcount) + 1) = -1
                    If ShowMeDateSlash Then
                        indexcount = indexcount + 1
                        ReDim Preserve CharManualData(indexcount)
                        ReDim Preserve PosManualData(indexcount)
                        CharManualData(indexcount) = "/"
                        PosManualData(indexcount) = Array.IndexOf(DateSlashCount, MaxVal3, PosManualData(indexcount - 1) + 1)
                    End If
                    ShowMeDateSlash = Not Array.IndexOf(DateSlashCount, MaxVal3, PosManualData(indexcount) + 1) = -1
                Loop Until Not ShowMeDateSlash
                indexcount = indexcount + 1
                ContinueWithAutoRowCols = True
            End If

            If MaxVal2 >= MaxVal1 And MaxVal2 >= MaxVal4 And MaxVal2 >= MaxVal3 Then
                'Dash
                'Set manual data arrays so we mask for need to find data good columns
                ReDim Preserve CharManualData(indexcount)
                ReDim Preserve PosManualData(indexcount)
                CharManualData(indexcount) = "-"
                PosManualData(indexcount) = Array.IndexOf(DateDashCount, MaxVal2)
                'Now we need to look and see how many columns need to be dropped. Look for repeats of the max val
                Do
                    ShowMe = Not Array.IndexOf(DateDashCount, MaxVal2, PosManualData(indexcount) + 1) = -1
                    If ShowMe Then
                        indexcount = indexcount + 1
                        ReDim Preserve CharManualData(indexcount)
                        ReDim Preserve PosManualData(indexcount)
                        CharManualData(indexcount) = "-"
                        PosManualData(indexcount) = Array.IndexOf(DateDashCount, MaxVal2, PosManualData(indexcount - 1) + 1)
                    End If
                    ShowMe = Not Array.IndexOf(DateDashCount, MaxVal2, PosManualData(indexcount) + 1) = -1
                Loop Until Not ShowMe
                indexcount = indexcount + 1
                ContinueWithAutoRowCols = True
            End If

            'Ok if only 1 then thats it if more then 1 check last 2 chars each have to matc e.g 12-04 then dash 12/04 then ignore if different
            If Not ContinueWithAutoRowCols Then
                Dim Dash As Boolean = False
                Dim Slash As Boolean = False

                If Not MaxVal2 = 0 Then
                    ShowMe = False
                    Dim LastPtLocSpaceC As Integer = 0
                    Do
                        LastPtLocSpaceC = Array.IndexOf(DateDashCount, MaxVal2, LastPtLocSpaceC + 1) ' find next occ of space +1 prev pos as not valid
                        If Not LastPtLocSpaceC = -1 Then
                            'Check to see if postion var is greater then last 2 chars by comparing finalloc to the len of the line
                            If DateDashCount(LastPtLocSpaceC) = DateDashCount(LastPtLocSpaceC + 2) Then Dash = True
                        End If 'check to see if more then 2 chars next to final post if so add one as a new column
                        If LastPtLocSpaceC = -1 Then ShowMe = True
                    Loop Until ShowMe
                End If

                If Not MaxVal3 = 0 Then
                    ShowMe = False
                    Dim LastPtLocSpaceC As Integer = 0
                    Do
                        LastPtLocSpaceC = Array.IndexOf(DateSlashCount, MaxVal3, LastPtLocSpaceC + 1) ' find next occ of space +1 prev pos as not valid
                        If Not LastPtLocSpaceC = -1 Then
                            'Check to see if postion var is greater then last 2 chars by comparing finalloc to the len of the line
                            If DateSlashCount(LastPtLocSpaceC) = DateSlashCount(LastPtLocSpaceC + 2) Then Slash = True
                        End If 'check to see if more then 2 chars next to final post if so add one as a new column
                        If LastPtLocSpaceC = -1 Then ShowMe = True
                    Loop Until ShowMe
                End If

                'Ok lets see we flipped dash and slash out so clean if logic
                'Store the col
                If Dash Then
                    ReDim Preserve CharManualData(indexcount)
                    ReDim Preserve PosManualData(indexcount)
                    CharManualData(indexcount) = "-"
                    PosManualData(indexcount) = Array.IndexOf(DateDashCount, MaxVal2)
                    'Now we need to look and see how many columns need to be dropped. Look for repeats of the max val
                    Do
                        ShowMe = Not Array.IndexOf(DateDashCount, MaxVal2, PosManualData(indexcount) + 1) = -1
                        If ShowMe Then
                            indexcount = indexcount + 1
                            ReDim Preserve CharManualData(indexcount)
                            ReDim Preserve PosManualData(indexcount)
                            CharManualData(indexcount) = "-"
                            PosManualData(indexcount) = Array.IndexOf(DateDashCount, MaxVal2, PosManualData(indexcount - 1) + 1)
                        End If
                        ShowMe = Not Array.IndexOf(DateDashCount, MaxVal2, PosManualData(indexcount) + 1) = -1
                    Loop Until Not ShowMe
                    indexcount = indexcount + 1
                    ContinueWithAutoRowCols = True
                End If

                If Slash Then
                    ReDim Preserve CharManualData(indexcount)
                    ReDim Preserve PosManualData(indexcount)
                    CharManualData(indexcount) = "/"
                    PosManualData(indexcount) = Array.IndexOf(DateSlashCount, MaxVal3)
                    'Now we need to look and see how many columns need to be dropped. Look for repeats of the max val
                    Do
                        ShowMe = Not Array.IndexOf(DateSlashCount, MaxVal3, PosManualData(indexcount) + 1) = -1
                        If ShowMe Then
                            indexcount = indexcount + 1
                            ReDim Preserve CharManualData(indexcount)
                            ReDim Preserve PosManualData(indexcount)
                            CharManualData(indexcount) = "/"
                            PosManualData(indexcount) = Array.IndexOf(DateSlashCount, MaxVal3, PosManualData(indexcount - 1) + 1)
                        End If
                        ShowMe = Not Array.IndexOf(DateSlashCount, MaxVal3, PosManualData(indexcount) + 1) = -1
                    Loop Until Not ShowMe
                    indexcount = indexcount + 1
                    ContinueWithAutoRowCols = True
                End If

                'I1 used tp store the repeat num. Line like a1.23.4
                If Not ContinueWithAutoRowCols Then
                    I1 = 0
                    ShowMe = False
                    Dim LastPtLocSpaceC As Integer = 0

                    Do
                        LastPtLocSpaceC = Array.IndexOf(PeriodCount, MaxVal1, LastPtLocSpaceC + 1) ' find next occ of space +1 prev pos as not valid
                        If Not LastPtLocSpaceC = -1 Then
                            'Has to be repeated at least once
                            I1 = I1 + 1
                        End If 'check to see if more then 2 chars next to final post if so add one as a new column
                        If LastPtLocSpaceC = -1 Then ShowMe = True
                    Loop Until ShowMe
                    'Ok lets see the loop has found the last space pos if some exists
                    'if found at least once then we add to list
                    If I1 > 1 Then
                        ReDim Preserve CharManualData(indexcount)
                        ReDim Preserve PosManualData(indexcount)
                        CharManualData(indexcount) = "."
                        PosManualData(indexcount) = Array.IndexOf(PeriodCount, MaxVal1)
                        'Now we need to look and see how many columns need to be dropped. Look for repeats of the max val
                        Do
                            ShowMe = Not Array.IndexOf(PeriodCount, MaxVal1, PosManualData(indexcount) + 1) = -1
                            If ShowMe Then
                                indexcount = indexcount + 1
                                ReDim Preserve CharManualData(indexcount)
                                ReDim Preserve PosManualData(indexcount)
                                CharManualData(indexcount) = "."
                                PosManualData(indexcount) = Array.IndexOf(PeriodCount, MaxVal1, PosManualData(indexcount - 1) + 1)
                            End If
                            ShowMe = Not Array.IndexOf(PeriodCount, MaxVal1, PosManualData(indexcount) + 1) = -1
                        Loop Until Not ShowMe
                        indexcount = indexcount + 1
                        ContinueWithAutoRowCols = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passing an Integer array to the ParamArray hands over that array itself, and sorting a copy
    ''' keeps the caller's column order intact.
    ''' </summary>
    Public Function Array_Largest_Value(ByVal ParamArray args() As Integer) As Integer
        'Sort the passes array then return the last number in the array
        Dim argstemp(UBound(args)) As Integer
        Array.Copy(args, argstemp, UBound(args) + 1)
        Array.Sort(argstemp)
        Return argstemp(UBound(args))
    End Function

    ''' <summary>
    ''' VB checks integer arithmetic by default, so an overflowing sum raises an OverflowException.
    ''' </summary>
    Public Function Sum_Values(ByVal ParamArray args() As Integer) As Integer
        Dim I1 As Integer
        Dim I2 As Integer
        For I1 = 0 To UBound(args)
            I2 = I2 + args(I1)
        Next
        Return I2
    End Function

    ''' <summary>
    ''' Gives the printing code the first box's position, the box size, the gaps and the colours.
    ''' </summary>
    Public Sub Return_Print_Info(ByRef Top As Integer, ByRef Left As Integer, ByRef height As Integer, ByRef widthout As Integer, ByRef BkgColor As Color, ByRef FrgColor As Color, ByRef spaceC As Integer, ByRef spaceR As Integer)

        Top = Char_TextBox(1, 1).Top
        Left = Char_TextBox(1, 1).Left
        height = intHeight
        widthout = Width
        BkgColor = DColors.MainGrid
        FrgColor = DColors.MainFont
        spaceC = Space_between_boxes_col
        spaceR = Space_between_boxes_row

    End Sub


End Class
