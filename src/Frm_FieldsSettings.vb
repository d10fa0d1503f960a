' Shows and edits the settings of one fixed-width column at a time: field name, data type, and the
' start and end positions. On load it sizes the shared g_clsAccess heading, type and length arrays
' to match g_clstxtboxes.Fieldnames, rebuilding them only when the column count has changed. Next
' and Prev move m_intCurrentColumn, clear the character display and call UpdateDisplay to load the
' controls from the shared arrays. Type changes are written back at once; names are checked by
' Check_Field_Name on leaving the box or exiting, and a rejected name is put back to its shown
' value.
Option Strict Off
Option Explicit On
Public Class Frm_FieldsSettings
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Column indexes are 1-based; the loops and the navigation never visit index 0.
    ''' </summary>
    Private m_intCurrentColumn As Integer = 1
    ''' <summary>
    ''' Holds the length currently drawn, so the old display can be removed before the next column's
    ''' length replaces it.
    ''' </summary>
    Private m_intColumnLength As Integer
    ''' <summary>
    ''' The name shown when the current column was displayed, put back when a new name fails the
    ''' check.
    ''' </summary>
    Private m_txtBeginFieldName As String
    Private Sub Frm_FieldsSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intcolumn As Integer
        ' On first load, every column defaults to stringType, the index of "String" in
        ' cboDataType, and its length is taken from its positions.
        If g_clsAccess.ColumnHeadingsCreated = False Then
            ' ReDim without Preserve clears any earlier headings, types and lengths.
            ReDim g_clsAccess.AccessFieldHeadings(UBound(g_clstxtboxes.Fieldnames))
            ReDim g_clsAccess.AccessFieldDataTypes(UBound(g_clstxtboxes.Fieldnames))
            ReDim g_clsAccess.AccessFieldDataLenght(UBound(g_clstxtboxes.Fieldnames))

            ' A count of UBound + 1 also copies element 0, so headings line up index-for-index
            ' with Fieldnames.
            System.Array.Copy(g_clstxtboxes.Fieldnames, g_clsAccess.AccessFieldHeadings, UBound(g_clstxtboxes.Fieldnames) + 1)
            For intcolumn = 1 To UBound(g_clstxtboxes.Fieldnames)
                g_clsAccess.AccessFieldDataTypes(intcolumn) = cls_Access.ColumnTypes.stringType
                ' Length is end minus start, e.g. start 5 and end 12 give 7.
                g_clsAccess.AccessFieldDataLenght(intcolumn) = (g_clstxtboxes.Fielddatapos(2, intcolumn) - g_clstxtboxes.Fielddatapos(1, intcolumn))
            Next
        Else
            ' Settings are rebuilt only if the column count changed; otherwise earlier edits are
            ' kept.
            If UBound(g_clstxtboxes.Fieldnames) <> UBound(g_clsAccess.AccessFieldHeadings) Then
                ReDim g_clsAccess.AccessFieldHeadings(UBound(g_clstxtboxes.Fieldnames))
                ReDim g_clsAccess.AccessFieldDataTypes(UBound(g_clstxtboxes.Fieldnames))
                ReDim g_clsAccess.AccessFieldDataLenght(UBound(g_clstxtboxes.Fieldnames))
                System.Array.Copy(g_clstxtboxes.Fieldnames, g_clsAccess.AccessFieldHeadings, UBound(g_clstxtboxes.Fieldnames) + 1)
                For intcolumn = 1 To UBound(g_clstxtboxes.Fieldnames)
                    g_clsAccess.AccessFieldDataTypes(intcolumn) = cls_Access.ColumnTypes.stringType
                    g_clsAccess.AccessFieldDataLenght(intcolumn) = (g_clstxtboxes.Fielddatapos(2, intcolumn) - g_clstxtboxes.Fielddatapos(1, intcolumn))
                Next
            End If
        End If
        ' Marks the arrays as built, so a later load keeps the user's settings.
        g_clsAccess.ColumnHeadingsCreated = True
        Me.Height = g_clstxtboxes.GetMainFormHeight

        Call UpdateDisplay()
        m_txtBeginFieldName = txtFieldName.Text
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        m_intCurrentColumn = m_intCurrentColumn + 1
        ' Must run before UpdateDisplay, which overwrites m_intColumnLength with the new column's
        ' length.
        g_clstxtboxes.Remove_Display_Data_Settings_By_Char(Me, m_intColumnLength)
        Call UpdateDisplay()
        If m_intCurrentColumn = UBound(g_clsAccess.AccessFieldHeadings) Then
            btnNext.Enabled = False
        End If
        btnPrev.Enabled = True
        m_txtBeginFieldName = txtFieldName.Text

    End Sub
    Public Sub UpdateDisplay()
        m_intColumnLength = g_clstxtboxes.Fielddatapos(2, m_intCurrentColumn) - g_clstxtboxes.Fielddatapos(1, m_intCurrentColumn)
        g_clstxtboxes.Set_Display_Data_Settings_By_Char(Me, 32, 112, m_intColumnLength)
        g_clstxtboxes.UpdateDisplayDataSettings(m_intCurrentColumn, m_intColumnLength)

        ' Setting SelectedIndex raises SelectedIndexChanged, which writes the same type back for
        ' the already-updated column.
        cboDataType.SelectedIndex = g_clsAccess.AccessFieldDataTypes(m_intCurrentColumn)
        txtFieldName.Text = g_clsAccess.AccessFieldHeadings(m_intCurrentColumn)
        lblColumnPos.Text = "Column Position " & Str(m_intCurrentColumn) & " of " & Str(UBound(g_clstxtboxes.Fieldnames))
        txtStart.Text = Str(g_clstxtboxes.Fielddatapos(1, m_intCurrentColumn))
        ' The end is shown inclusive, one less than the stored end, e.g. 12 shows as 11.
        txtEnd.Text = Str(g_clstxtboxes.Fielddatapos(2, m_intCurrentColumn) - 1)
        ' Columns over 21 characters widen the form to fit the character boxes plus 64 pixels;
        ' shorter ones use the main form width converted from twips.
        If m_intColumnLength > 21 Then
            Me.Width = g_clstxtboxes.GetLenghtandWidthOneCharTxtBox(m_intColumnLength) + 64
        Else
            Me.Width = GetPixelFromTwip(g_clstxtboxes.GetMainFormWidth())
        End If

    End Sub

    Private Sub cboDataType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDataType.SelectedIndexChanged
        ' Stores the list index as the type, so the combo order must match the ColumnTypes values.
        g_clsAccess.AccessFieldDataTypes(m_intCurrentColumn) = cboDataType.SelectedIndex
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Dim messageback As String = "Nothing"
        ' The form closes whether or not the name passes; a failing name is only restored, not
        ' saved.
        If g_clsAccess.Check_Field_Name(txtFieldName.Text, messageback) Then
            g_clsAccess.AccessFieldHeadings(m_intCurrentColumn) = txtFieldName.Text
        Else
            MsgBox(messageback, MsgBoxStyle.Information, "Wrong Field Name Message")
            txtFieldName.Text = m_txtBeginFieldName
        End If
        Me.Close()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        m_intCurrentColumn = m_intCurrentColumn - 1
        g_clstxtboxes.Remove_Display_Data_Settings_By_Char(Me, m_intColumnLength)
        Call UpdateDisplay()
        ' Prev is disabled on column 1, as Next is on the last column.
        If m_intCurrentColumn = 1 Then
            btnPrev.Enabled = False
        End If
        btnNext.Enabled = True
        m_txtBeginFieldName = txtFieldName.Text

    End Sub

    ''' <summary>
    ''' Same check as on exit, so a name is validated whenever focus leaves the box.
    ''' </summary>
    Private Sub txtFieldName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFieldName.Leave
        Dim messageback As String = "Nothing"
        If g_clsAccess.Check_Field_Name(txtFieldName.Text, messageback) Then
            g_clsAccess.AccessFieldHeadings(m_intCurrentColumn) = txtFieldName.Text
        Else
            MsgBox(messageback, MsgBoxStyle.Information, "Wrong Field Name Message")
            txtFieldName.Text = m_txtBeginFieldName
        End If

    End Sub


End Class
