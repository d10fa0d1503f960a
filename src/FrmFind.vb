' Searches the lines held by g_clstxtboxes either for literal text or, in value mode, for values
' compared by the CboLogic choice within a column range, and lets the user step through the hits.
' Find stores the first hit's row, column and total in the fields below, Find Next hands those
' fields back to g_clstxtboxes as its start point, and Go moves the main view and MainGrid to the
' current hit. Mark Filter asks g_clstxtboxes to mark matches and then rebuilds rows according to
' the global auto row and column flags. FindValue picks the branch each handler takes, and any
' change to the search inputs calls ResetForm, so Find must run again before Find Next.
Option Strict On
Imports Import.prog_global_values
Public Class FrmFind

    ''' <summary>
    ''' Row and column of the current hit, read back after each g_clstxtboxes search call; the
    ''' column is 1-based, so the RichTextBox selections subtract 1 from it.
    ''' </summary>
    Private m_intRow As Integer
    Private m_intCol As Integer
    ''' <summary>
    ''' Hit count from the last Find; Find Next compares m_intCurrentPos against it to decide when
    ''' to wrap.
    ''' </summary>
    Private m_intTotalFound As Integer
    Private m_intSaveRow As Integer
    ''' <summary>
    ''' True in value mode (set by BtnValue), False in text mode (set on load and by BtnText).
    ''' </summary>
    Private FindValue As Boolean
    ''' <summary>
    ''' 1-based index of the hit now shown, out of m_intTotalFound; Find sets it to 1.
    ''' </summary>
    Private m_intCurrentPos As Integer
    ' Width of the value last found by a value search, which Go highlights.
    Private m_intFoundLength As Integer

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim strValue As String

        ' The results are zeroed first so a search that finds nothing leaves no coordinates from
        ' an earlier run.
        m_intRow = 0
        m_intCol = 0
        m_intTotalFound = 0
        If Not FindValue Then

            g_clstxtboxes.FindColRowOfString(m_intRow, m_intCol, cboFindText.Text, m_intTotalFound)
            If Not m_intTotalFound = 0 Then
                lblRow.Text = Str(m_intRow)
                lblCol.Text = Str(m_intCol)
                lblCount.Text = Str(m_intTotalFound)
                rtbLineData.Text = g_clstxtboxes.Lines(m_intRow)
                ' The column becomes a 0-based character index: a hit at column 5 is highlighted
                ' from index 4 for the length of the search text.
                rtbLineData.Select(m_intCol - 1, Len(cboFindText.Text))
                rtbLineData.SelectionColor = Color.Yellow
                btnFind.Enabled = False
                ' With several hits, Find Next is offered as well as Go and Mark Filter; with
                ' exactly one, only Go and Mark Filter.
                If m_intTotalFound > 1 Then
                    btnFindNext.Enabled = True
                    btnGo.Enabled = True
                    btnMarkFilter.Enabled = True
                End If
                If m_intTotalFound = 1 Then
                    btnGo.Enabled = True
                    btnMarkFilter.Enabled = True
                End If
                m_intSaveRow = m_intRow
                m_intCurrentPos = 1
                lblCurrentPos.Text = Str(m_intCurrentPos)
            Else
                rtbLineData.Text = ""
                lblCurrentPos.Text = "0"
                lblRow.Text = "0"
                lblCol.Text = "0"
                lblCount.Text = Str(m_intTotalFound)
                btnGo.Enabled = False
            End If
            ' The text is added to the dropdown history only when not already listed, and this
            ' happens whether or not anything was found.
            If cboFindText.Items.IndexOf(cboFindText.Text) = -1 Then
                cboFindText.Items.Add(cboFindText.Text)
            End If
        Else
            ' A range of 1 to LongestColumn is the full width that FrmFind_Load sets, so it is
            ' treated as no range chosen and the value search is refused.
            If Convert.ToInt32(NoUpDwnFrom.Value) = 1 And Convert.ToInt32(NoUpDwnTo.Value) = g_clstxtboxes.LongestColumn Then
                MsgBox("You need to select a column range to use this feature", MsgBoxStyle.Critical, "No range selected")
                Exit Sub
            Else
                ' strValue receives the text that actually matched; its length, not the typed
                ' value's, sets the highlight width, because a comparison can match text of
                ' another width.
                strValue = ""
                g_clstxtboxes.FindColRowOfValue(m_intRow, m_intCol, cboValue.Text, m_intTotalFound, CboLogic.SelectedIndex, Convert.ToInt32(NoUpDwnFrom.Value), Convert.ToInt32(NoUpDwnTo.Value), strValue)
                m_intFoundLength = Len(strValue)

                If Not m_intTotalFound = 0 Then
                    lblRow.Text = Str(m_intRow)
                    lblCol.Text = Str(m_intCol)
                    lblCount.Text = Str(m_intTotalFound)
                    rtbLineData.Text = g_clstxtboxes.Lines(m_intRow)
                    rtbLineData.Select(m_intCol - 1, Len(strValue))
                    rtbLineData.SelectionColor = Color.Yellow
                    btnFind.Enabled = False
                    If m_intTotalFound > 1 Then
                        btnFindNext.Enabled = True
                        btnMarkFilter.Enabled = True
                        btnGo.Enabled = True
                    End If
                    If m_intTotalFound = 1 Then
                        btnMarkFilter.Enabled = True
                        btnGo.Enabled = True
                    End If
                    m_intSaveRow = m_intRow
                    m_intCurrentPos = 1
                    lblCurrentPos.Text = Str(m_intCurrentPos)
                Else
                    rtbLineData.Text = ""
                    lblCurrentPos.Text = "0"
                    lblRow.Text = "0"
                    lblCol.Text = "0"
                    lblCount.Text = Str(m_intTotalFound)
                    btnGo.Enabled = False
                End If
                If cboValue.Items.IndexOf(cboValue.Text) = -1 Then
                    cboValue.Items.Add(cboValue.Text)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' The form sits 41 pixels above the stored warning-form position. Setting NoUpDwnTo.Value last
    ''' can fire NoUpDwnTo_ValueChanged, which lowers From's maximum to one below To.
    ''' </summary>
    Private Sub FrmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Left = g_intWarnFormX
        Me.Top = g_intWarnFormY - 41
        cboFindText.Focus()
        btnFindNext.Enabled = False
        NoUpDwnFrom.Value = 1
        NoUpDwnFrom.Maximum = g_clstxtboxes.LongestColumn
        NoUpDwnTo.Maximum = g_clstxtboxes.LongestColumn
        NoUpDwnTo.Value = g_clstxtboxes.LongestColumn
        FindValue = False
    End Sub

    ''' <summary>
    ''' Steps to the next hit in the current mode, then colours the line in three parts: black
    ''' before the hit, yellow over it, black after it.
    ''' </summary>
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Dim strFoundData As String

        strFoundData = ""

        If Not FindValue Then

            ' After the last hit (position equal to the total), the start moves back to row 1,
            ' column 1 with position 0, so the next search begins again from the top.
            If m_intCurrentPos = m_intTotalFound Then
                m_intRow = 1
                m_intCol = 1
                m_intCurrentPos = 0
            End If
            g_clstxtboxes.FindNextColRowOfString(m_intRow, m_intCol, cboFindText.Text, m_intCurrentPos)

            lblRow.Text = Str(m_intRow)
            lblCol.Text = Str(m_intCol)
            lblCurrentPos.Text = Str(m_intCurrentPos)

            rtbLineData.Text = g_clstxtboxes.Lines(m_intRow)

            If Not m_intCol = 1 Then
                rtbLineData.Select(0, m_intCol - 1)
                rtbLineData.SelectionColor = Color.Black
            End If

            rtbLineData.Select(m_intCol - 1, Len(cboFindText.Text))
            rtbLineData.SelectionColor = Color.Yellow

            rtbLineData.Select(m_intCol - 1 + Len(cboFindText.Text), Len(g_clstxtboxes.Lines(m_intRow)))
            rtbLineData.SelectionColor = Color.Black
        Else
            If m_intCurrentPos = m_intTotalFound Then
                m_intRow = 1
                m_intCol = 1
                m_intCurrentPos = 0
            End If
            ' strFoundData returns the matched text, whose length sizes both the highlight and the
            ' later Go highlight.
            g_clstxtboxes.FindNextColRowOfValue(m_intRow, m_intCol, cboValue.Text, m_intCurrentPos, CboLogic.SelectedIndex, Convert.ToInt32(NoUpDwnFrom.Value), Convert.ToInt32(NoUpDwnTo.Value), strFoundData)
            m_intFoundLength = Len(strFoundData)
            lblRow.Text = Str(m_intRow)
            lblCol.Text = Str(m_intCol)
            lblCurrentPos.Text = Str(m_intCurrentPos)
            rtbLineData.Text = g_clstxtboxes.Lines(m_intRow)
            If Not m_intCol = 1 Then
                rtbLineData.Select(0, m_intCol - 1)
                rtbLineData.SelectionColor = Color.Black
            End If
            rtbLineData.Select(m_intCol - 1, Len(strFoundData))
            rtbLineData.SelectionColor = Color.Yellow

            rtbLineData.Select(m_intCol - 1 + Len(strFoundData), Len(g_clstxtboxes.Lines(m_intRow)))
            rtbLineData.SelectionColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Moves the main view to the current hit and highlights it, using the stored match width in
    ''' value mode or the search text's length in text mode; then, if MainGrid is shown, it selects
    ''' the matching grid row.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Dim dstable As DataTable
        g_clstxtboxes.GotoRowColumn(m_intRow, m_intCol)
        g_clstxtboxes.HighlightFind(If(FindValue, m_intFoundLength, Len(cboFindText.Text)))
        If MainGrid.Visible Then
            MainGrid.UnSelect(MainGrid.CurrentRowIndex)
            ' Before Mark Filter has rebuilt the rows, grid rows line up with data rows, so
            ' subtracting 1 gives the 0-based grid index.
            If Not g_blnDataUpdatedForRows Then
                If g_clstxtboxes.ReturnCursorFlag = 3 Then
                    MainGrid.CurrentRowIndex = g_clstxtboxes.PositionRow - 1
                Else
                    MainGrid.CurrentRowIndex = g_clstxtboxes.Pos_X - 1
                End If

            Else
                ' After a rebuild the grid is bound to a DataTable whose default view may hold
                ' fewer rows, so the view index is looked up with GetRowNumber.
                dstable = CType(MainGrid.DataSource, DataTable)
                If g_clstxtboxes.ReturnCursorFlag = 3 Then
                    MainGrid.CurrentRowIndex = GetRowNumber(g_clstxtboxes.PositionRow, dstable.DefaultView)
                Else
                    MainGrid.CurrentRowIndex = GetRowNumber(g_clstxtboxes.Pos_X - 1, dstable.DefaultView)
                End If

            End If
            MainGrid.Select(MainGrid.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Tries each key from rowat up to LongestRow and returns the view index of the first one
    ''' DataView.Find locates; Find matches on the view's sort key, so the view must be sorted. For
    ''' example, if keys 10 and 11 are absent and 12 sits at view index 4, rowat 10 gives 4. If no
    ''' key is found, the default 0 (the first row) is returned.
    ''' </summary>
    Public Function GetRowNumber(ByVal rowat As Integer, ByVal dsource As DataView) As Integer

        Dim FoundRow As Integer
        Dim I As Integer

        For I = rowat To g_clstxtboxes.LongestRow
            If dsource.Find(I) <> -1 Then
                FoundRow = dsource.Find(I)
                Exit For
            End If
        Next

        Return FoundRow
    End Function

    ''' <summary>
    ''' Switches to value mode and fills cboFields from Fieldnames starting at index 1, so element 0
    ''' is never listed. Selecting index 0 then runs cboFields_SelectedIndexChanged, which sets the
    ''' column range for that field.
    ''' </summary>
    Private Sub BtnValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValue.Click
        Dim intX As Integer
        ResetForm()
        GBValue.Visible = True
        GBText.Visible = False
        BtnText.Visible = True
        BtnValue.Visible = False
        FindValue = True
        If Not IsNothing(g_clstxtboxes.Fieldnames) Then
            cboFields.Items.Clear()
            For intX = 1 To UBound(g_clstxtboxes.Fieldnames)
                cboFields.Items.Add(g_clstxtboxes.Fieldnames(intX))
            Next
            cboFields.Enabled = True
            cboFields.SelectedIndex = 0
        Else
            cboFields.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Switches back to text mode and clears any results shown.
    ''' </summary>
    Private Sub BtnText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnText.Click

        GBText.Visible = True
        GBValue.Visible = False
        BtnValue.Visible = True
        BtnText.Visible = False
        FindValue = False
        ResetForm()

    End Sub

    Private Sub NoUpDwnTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoUpDwnTo.ValueChanged
        ' Keeps From strictly below To: setting To to 20 caps From at 19.
        NoUpDwnFrom.Maximum = NoUpDwnTo.Value - 1
        ResetForm()
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' The trackbar value is read as a percentage: 75 gives an opacity of 0.75.
        Me.Opacity = (TrackBar1.Value / 100)
    End Sub

    Private Sub CboLogic_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboLogic.SelectedIndexChanged
        ResetForm()
    End Sub

    Private Sub NoUpDwnFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoUpDwnFrom.ValueChanged
        ResetForm()
    End Sub

    Private Sub cboValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboValue.KeyDown

        ' Key codes 46 to 57 (Delete and the top-row digits) and OemPeriod are allowed through.
        ' Right, Left and Backspace fall in the blocked range but are let through with the normal
        ' prompt; every other key is suppressed and the label turns red.
        If (e.KeyValue <= 45 And Not e.KeyValue = Keys.Delete) Or (e.KeyValue >= 58 And Not e.KeyValue = Keys.OemPeriod) Then
            If e.KeyValue = Keys.Right Or e.KeyValue = Keys.Left Or e.KeyValue = Keys.Back Then
                Label2.Text = "Type the value to find"
                Label2.BackColor = Color.LightCyan
                Label2.ForeColor = Color.Black
            Else
                e.SuppressKeyPress = True
                Label2.Text = "Numbers or a decimal only"
                Label2.BackColor = Color.Red
                Label2.ForeColor = Color.White
            End If
        Else
            Label2.Text = "Type the value to find"
            Label2.BackColor = Color.LightCyan
            Label2.ForeColor = Color.Black
        End If
    End Sub

    Private Sub cboValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboValue.SelectedIndexChanged
        ResetForm()
    End Sub
    ''' <summary>
    ''' Clears shown results and makes Find the only way forward, since Find Next and Mark Filter
    ''' rely on a fresh Find; btnGo is left as it is.
    ''' </summary>
    Public Sub ResetForm()
        btnFind.Enabled = True
        btnFindNext.Enabled = False
        btnMarkFilter.Enabled = False
        lblCount.Text = ""
        lblCurrentPos.Text = ""
        lblRow.Text = ""
        lblCol.Text = ""
        rtbLineData.Text = ""

    End Sub

    Private Sub cboFields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFields.SelectedIndexChanged
        Dim intNumcols As Integer
        ' Fielddatapos(1, n) and Fielddatapos(2, n) give the start and end columns of field n,
        ' which is 1-based, hence SelectedIndex + 1; their difference is the field's width.
        intNumcols = g_clstxtboxes.Fielddatapos(2, cboFields.SelectedIndex + 1) - g_clstxtboxes.Fielddatapos(1, cboFields.SelectedIndex + 1)
        If Not intNumcols = 1 Then
            NoUpDwnFrom.Enabled = True
            NoUpDwnTo.Enabled = True
            ' Limits are set before values because a NumericUpDown rejects a Value outside
            ' Minimum..Maximum. For a field from 10 to 18, From becomes 10 and To 17, and To's
            ' change handler then caps From at 16.
            NoUpDwnFrom.Minimum = g_clstxtboxes.Fielddatapos(1, cboFields.SelectedIndex + 1)
            NoUpDwnFrom.Maximum = g_clstxtboxes.Fielddatapos(2, cboFields.SelectedIndex + 1)
            NoUpDwnFrom.Value = g_clstxtboxes.Fielddatapos(1, cboFields.SelectedIndex + 1)
            NoUpDwnTo.Maximum = g_clstxtboxes.Fielddatapos(2, cboFields.SelectedIndex + 1)
            NoUpDwnTo.Value = g_clstxtboxes.Fielddatapos(2, cboFields.SelectedIndex + 1) - 1
        Else

            NoUpDwnFrom.Enabled = False
            NoUpDwnTo.Enabled = False
            ' The limits of a field chosen before are replaced first, as above.
            NoUpDwnFrom.Minimum = g_clstxtboxes.Fielddatapos(1, cboFields.SelectedIndex + 1)
            NoUpDwnFrom.Maximum = g_clstxtboxes.Fielddatapos(2, cboFields.SelectedIndex + 1)
            NoUpDwnTo.Maximum = g_clstxtboxes.Fielddatapos(2, cboFields.SelectedIndex + 1)
            NoUpDwnFrom.Value = g_clstxtboxes.Fielddatapos(1, cboFields.SelectedIndex + 1)
            NoUpDwnTo.Value = g_clstxtboxes.Fielddatapos(2, cboFields.SelectedIndex + 1)
        End If
        Form1.Refresh()
        ' The main view jumps to the field's first column, with Form1 repainted before and after
        ' the move.
        g_clstxtboxes.GotoColumn(Convert.ToInt32(NoUpDwnFrom.Value))
        Form1.Refresh()
    End Sub

    Private Sub btnMarkFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkFilter.Click

        Cursor = Cursors.WaitCursor
        ' Existing row and column state is reset before new matches are marked, and the count is
        ' zeroed before each call.
        Call Form1.ResetRowsandColumns()
        If Not FindValue Then
            m_intTotalFound = 0
            g_clstxtboxes.MarkFindColRowOfString(cboFindText.Text, m_intTotalFound)
        Else
            m_intTotalFound = 0
            g_clstxtboxes.MarkFindColRowOfValue(cboValue.Text, m_intTotalFound, CboLogic.SelectedIndex, Convert.ToInt32(NoUpDwnFrom.Value), Convert.ToInt32(NoUpDwnTo.Value))
        End If

        ' The rebuild branch runs in every case except when both auto flags are off. It rebuilds
        ' line data and dataset rows, sets g_blnDataUpdatedForRows so Go uses GetRowNumber, and
        ' leaves auto column on and auto row off.
        If g_blnSaveAutoRow And Not g_blnSaveAutoCol Then
            Call g_clstxtboxes.BuildLineData()
            Call Form1.UpdateDataSetRowOnly()
            g_blnDataUpdatedForRows = True
            g_blnSaveAutoRow = False
            g_blnSaveAutoCol = True
            g_clstxtboxes.Refresh_Colors()
            Form1.UpdateDisableMenuItems()
            Call Form1.RefreshToolbar()
            Form1.WriteDataFields("Mark Filter Line 848 in Procedure RefreshToolbar", Date.Now.ToString)

        Else
            ' With both flags off, only the grid is refreshed and the colours redrawn.
            If Not g_blnSaveAutoCol And Not g_blnSaveAutoRow Then
                Call Form1.RefreshAddRowGrid()
                g_clstxtboxes.Refresh_Colors()
            Else
                Call g_clstxtboxes.BuildLineData()
                Call Form1.UpdateDataSetRowOnly()
                g_blnDataUpdatedForRows = True
                g_blnSaveAutoRow = False
                g_blnSaveAutoCol = True
                g_clstxtboxes.Refresh_Colors()
                Form1.UpdateDisableMenuItems()
                Call Form1.RefreshToolbar()
                Form1.WriteDataFields("Mark Filter Line 861 in Procedure RefreshToolbar", Date.Now.ToString)
            End If
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub cboFindText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFindText.TextChanged
        ' Editing the search text makes earlier results stale, so they are cleared.
        ResetForm()
    End Sub
End Class
