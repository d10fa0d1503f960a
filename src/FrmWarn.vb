' Lists warning positions from g_clstxtboxes.Warninglistloc as "row,column" entries and keeps the
' shared text-box object's shown warning in step with the list selection. Loading places the form
' from global position values, fills the list from entry 1 to the array's upper bound, and shows
' the first warning. Selecting an entry shows that row's text and records it as the current
' position, which Go then jumps to. Turn_On_Go stays set from Go until the form closes. On
' activation the list is rebuilt if the warning count changed, and the form closes itself once no
' warnings remain.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Public Class FrmWarn
    Public Prev_Row_At As Integer
    Public Prev_Col_At As Integer
    Public CurrentWarnItems As Integer

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)


        Me.Left = g_intWarnFormX
        Me.Top = g_intWarnFormY - 41
        Me.Width = g_intWarnFormWidth
        Me.Height = 131
        ' Kept so OnActivated can compare it with WarningCount and rebuild the list only when the
        ' number of warnings has changed.
        Me.CurrentWarnItems = UBound(g_clstxtboxes.Warninglistloc, 2)

        g_clstxtboxes.Set_Display_Warn_By_Char(Me, 108, 15)

        For intCounter As Integer = 1 To UBound(g_clstxtboxes.Warninglistloc, 2)
            Me.lstWarnings.Items.Add(Trim(Str(g_clstxtboxes.Warninglistloc(1, intCounter))) & "," & Trim(Str(g_clstxtboxes.Warninglistloc(2, intCounter))))
        Next
        ' Needs at least one added entry, because index 0 is the first warning.
        Me.lstWarnings.SelectedIndex = 0
        Dim strA As String = Me.lstWarnings.SelectedItem
        g_clstxtboxes.UpdateDisplayWarning(Mid(strA, 1, InStr(strA, ",")), Mid(strA, InStr(strA, ",") + 1))


    End Sub


    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)


    End Sub


    Private Sub lstWarnings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWarnings.SelectedIndexChanged
        Dim intRow As Integer
        Dim intcol As Integer
        Dim strA As String = Me.lstWarnings.SelectedItem
        ' Splits the "row,column" entry at its comma into the row and column parts.
        intRow = Mid(strA, 1, InStr(strA, ","))
        intcol = Mid(strA, InStr(strA, ",") + 1)
        ' Picking the same position again does nothing.
        If intRow = Me.Prev_Row_At And intcol = Me.Prev_Col_At Then
        Else
            g_clstxtboxes.UpdateDisplayWarning(intRow, intcol)
            ' Lines is indexed by the warning's row number.
            Me.txtLineData.Text = g_clstxtboxes.Lines(intRow)
            Me.Prev_Row_At = intRow
            Me.Prev_Col_At = intcol
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        ' The flag is set before the jump and stays on until OnClosing clears it.
        g_clstxtboxes.Turn_On_Go = True
        g_clstxtboxes.GotoRowColumnWarn(Me.Prev_Row_At, Me.Prev_Col_At)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Dim intRow As Integer
        Dim intcol As Integer
        Dim strA As String = Me.lstWarnings.SelectedItem
        intRow = Mid(strA, 1, InStr(strA, ","))
        intcol = Mid(strA, InStr(strA, ",") + 1)
        ' Nothing changes unless the selection moved or the warning count differs from the one
        ' recorded at the last build.
        If intRow = Me.Prev_Row_At And intcol = Me.Prev_Col_At And Me.CurrentWarnItems = g_clstxtboxes.WarningCount Then
        Else
            Me.lstWarnings.Items.Clear()
            For intCounter As Integer = 1 To UBound(g_clstxtboxes.Warninglistloc, 2)
                Me.lstWarnings.Items.Add(Trim(Str(g_clstxtboxes.Warninglistloc(1, intCounter))) & "," & Trim(Str(g_clstxtboxes.Warninglistloc(2, intCounter))))
            Next
            Me.lstWarnings.SelectedIndex = 0
            ' With no warnings left, the colours are refreshed, the form closes and the main
            ' form's menus and toolbar are updated.
            If g_clstxtboxes.WarningCount = 0 Then
                g_blnSaveAutoWarn = True
                g_clstxtboxes.Refresh_Colors()
                Me.Close()
                Form1.UpdateDisableMenuItems()
                Form1.RefreshToolbar()

                Form1.WriteDataFields("From Warning Activated Line 182 in Procedure RefreshToolbar", Date.Now.ToString)
            End If
            CurrentWarnItems = g_clstxtboxes.WarningCount

        End If

    End Sub


    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        g_clstxtboxes.Turn_On_Go = False

    End Sub
End Class
