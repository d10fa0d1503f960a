''' <summary>
''' Walks the user through the fixed-width fields one column at a time, using 1-based indexes into
''' the shared g_clstxtboxes and g_clsExcel arrays, and lets them set each column's heading, Excel
''' data type and decimal places. On first load it sizes and fills the heading, type and places
''' arrays from Fieldnames. Next and Prev each tear down the per-character textboxes for the current
''' column, move the index, and call UpdateDisplay to rebuild the controls for the new column. Edits
''' in the name box, type combo and places spinner write straight back into g_clsExcel for the
''' current column.
''' </summary>
Public Class frm_DataSettings
    Inherits System.Windows.Forms.Form
    ' set to first column
    Private m_intCurrentColumn As Int32 = 1
    ''' <summary>
    ''' Holds the displayed column's width so the next removal call is given the same length the
    ''' textboxes were created with.
    ''' </summary>
    Private m_intColumnLength As Int32

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frm_DataSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' wizard is turned on and is first time run
        If g_clsExcel.ColumnHeadingsCreated = False Then
            ' redim column headings
            ReDim g_clsExcel.ExcelColumnHeadings(UBound(g_clstxtboxes.Fieldnames))
            ' The arrays are sized to Fieldnames' upper bound, so column n lines up with
            ' Fieldnames(n).
            ReDim g_clsExcel.ExcelColumnDataTypes(UBound(g_clstxtboxes.Fieldnames))
            ReDim g_clsExcel.ExcelColumnDecimalPlacesTypes(UBound(g_clstxtboxes.Fieldnames))

            ' set first time run 
            g_clsExcel.ColumnHeadingsCreated = True
            ' copy over fieldnames to column headings
            System.Array.Copy(g_clstxtboxes.Fieldnames, g_clsExcel.ExcelColumnHeadings, UBound(g_clstxtboxes.Fieldnames) + 1)

            ' do for all colums, set data types to general
            For col As Int32 = 1 To UBound(g_clstxtboxes.Fieldnames)
                ' The loop starts at 1, so index 0 receives a copied heading but no type or
                ' places.
                g_clsExcel.ExcelColumnDataTypes(col) = "General"
                g_clsExcel.ExcelColumnDecimalPlacesTypes(col) = 2
            Next

        End If

        ' set mainform dimensions
        Me.Height = g_clstxtboxes.GetMainFormHeight

        UpdateDisplay()

        ' With a single field (upper bound 1), the first column is also the last, so Next starts
        ' disabled.
        If m_intCurrentColumn >= UBound(g_clsExcel.ExcelColumnHeadings) Then
            btnNext.Enabled = False
        End If

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The removal below still sees the previous column's width because UpdateDisplay
        ' recomputes m_intColumnLength only afterwards; reordering these calls would remove the
        ' wrong number of textboxes.
        m_intCurrentColumn = m_intCurrentColumn + 1

        ' remove the display recreate it
        g_clstxtboxes.Remove_Display_Data_Settings_By_Char(Me, m_intColumnLength)


        UpdateDisplay()

        If m_intCurrentColumn = UBound(g_clsExcel.ExcelColumnHeadings) Then
            btnNext.Enabled = False
        End If
        btnPrev.Enabled = True

    End Sub
    Public Sub UpdateDisplay()

        ' Width is end position minus start position; for example, start 5 and end 17 give 12.
        m_intColumnLength = g_clstxtboxes.Fielddatapos(2, m_intCurrentColumn) - g_clstxtboxes.Fielddatapos(1, m_intCurrentColumn)

        g_clstxtboxes.Set_Display_Data_Settings_By_Char(Me, 32, 112, m_intColumnLength)

        ' update the text within the txtboxes by fieldwidth
        g_clstxtboxes.UpdateDisplayDataSettings(m_intCurrentColumn, m_intColumnLength)

        ' column data type and heading; setting the type raises its change handler, which resets
        ' the places, so the column's own places are put back after it
        Dim places As Integer = g_clsExcel.ExcelColumnDecimalPlacesTypes(m_intCurrentColumn)
        cboDataType.Text = g_clsExcel.ExcelColumnDataTypes(m_intCurrentColumn)
        g_clsExcel.ExcelColumnDecimalPlacesTypes(m_intCurrentColumn) = places
        NumericUpDown1.Value = places
        txtFieldName.Text = g_clsExcel.ExcelColumnHeadings(m_intCurrentColumn)

        ' set column name
        lblColumnPos.Text = "Column Position " & Str(m_intCurrentColumn) & " of " & Str(UBound(g_clstxtboxes.Fieldnames))

        lblStartPos.Text = Str(g_clstxtboxes.Fielddatapos(1, m_intCurrentColumn))
        lblEndPos.Text = Str(g_clstxtboxes.Fielddatapos(2, m_intCurrentColumn))

        ' short columns use std width
        If m_intColumnLength <= 20 + 1 Then
            ' For example, a width of 30 gives a form width of GetLenghtandWidthOneCharTxtBox(30)
            ' plus 64.
            Me.Width = 432
        Else
            ' dynamic sizing
            Me.Width = g_clstxtboxes.GetLenghtandWidthOneCharTxtBox(m_intColumnLength) + 64
        End If

    End Sub

    ''' <summary>
    ''' Number, Currency, Percentage and Accounting show the places controls and reset the column to
    ''' 2 places. Any other type hides them and leaves the stored places unchanged.
    ''' </summary>
    Private Sub cboDataType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDataType.SelectedIndexChanged
        g_clsExcel.ExcelColumnDataTypes(m_intCurrentColumn) = cboDataType.Text

        ' set to off because checks if on then displays
        Label1.Visible = False
        NumericUpDown1.Visible = False

        ' if number or currency then add decimals otherwise remove
        If StrComp(cboDataType.Text, "Number", vbTextCompare) = 0 Then
            Label1.Visible = True
            NumericUpDown1.Visible = True
            g_clsExcel.ExcelColumnDecimalPlacesTypes(m_intCurrentColumn) = 2
            NumericUpDown1.Value = 2
        End If
        If StrComp(cboDataType.Text, "Currency", vbTextCompare) = 0 Then
            Label1.Visible = True
            NumericUpDown1.Visible = True
            g_clsExcel.ExcelColumnDecimalPlacesTypes(m_intCurrentColumn) = 2
            NumericUpDown1.Value = 2
        End If
        If StrComp(cboDataType.Text, "Percentage", vbTextCompare) = 0 Then
            Label1.Visible = True
            NumericUpDown1.Visible = True
            g_clsExcel.ExcelColumnDecimalPlacesTypes(m_intCurrentColumn) = 2
            NumericUpDown1.Value = 2
        End If
        If StrComp(cboDataType.Text, "Accounting", vbTextCompare) = 0 Then
            Label1.Visible = True
            NumericUpDown1.Visible = True
            g_clsExcel.ExcelColumnDecimalPlacesTypes(m_intCurrentColumn) = 2
            NumericUpDown1.Value = 2
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    Private Sub txtFieldName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFieldName.TextChanged
        ' This also fires when UpdateDisplay loads a heading, which simply writes the same value
        ' back.
        g_clsExcel.ExcelColumnHeadings(m_intCurrentColumn) = txtFieldName.Text
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' The same removal-then-rebuild order as Next applies, and Prev is disabled once column 1
        ' is reached.
        m_intCurrentColumn = m_intCurrentColumn - 1

        ' remove / recreate display
        g_clstxtboxes.Remove_Display_Data_Settings_By_Char(Me, m_intColumnLength)

        UpdateDisplay()


        If m_intCurrentColumn = 1 Then
            btnPrev.Enabled = False
        End If

        btnNext.Enabled = True

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' if not nothing
        If (IsNothing(g_clsExcel.ExcelColumnDecimalPlacesTypes) = False) Then
            ' Before Load's ReDim runs, the places array is Nothing, so a value change raised
            ' during form setup is skipped rather than indexed.
            g_clsExcel.ExcelColumnDecimalPlacesTypes(m_intCurrentColumn) = CInt(NumericUpDown1.Value)
        End If

    End Sub
End Class
