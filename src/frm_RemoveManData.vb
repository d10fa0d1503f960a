' Lists the manual data entries held by g_clstxtboxes so the user can pick one and remove it.
' OnLoad sizes the form from the warning-form globals, fills the list with each entry and its
' position, and selects the first entry. Each later selection makes g_clstxtboxes update its
' display for that index, so list position i must stay aligned with entry i.
Option Strict Off
Option Explicit On
Public Class frm_RemoveManData
    Inherits System.Windows.Forms.Form
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim i As Integer

        ' The base OnLoad raises Load, which clears RemoveMan before the list is filled.
        MyBase.OnLoad(e)

        Me.Left = g_intWarnFormX
        Me.Top = g_intWarnFormY - 41
        Me.Width = g_intWarnFormWidth
        Me.Height = 131

        g_clstxtboxes.Set_Display_ManualData_By_Char((Me), 108, 15)

        ' The upper bound is inclusive, which keeps each list index equal to its entry index.
        For i = 0 To g_clstxtboxes.ManualDataMaxCount
            lstManuelData.Items.Add(g_clstxtboxes(i) & "," & Trim$(Str$(g_clstxtboxes.GetManualDataPos(i))))
        Next i

        lstManuelData.SelectedIndex = 0
        g_clstxtboxes.UpdateDisplayManualData((lstManuelData.SelectedIndex))
    End Sub


    Private Sub lstManuelData_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstManuelData.SelectedIndexChanged
        Call g_clstxtboxes.UpdateDisplayManualData((lstManuelData.SelectedIndex))
    End Sub
    Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemove.Click
        If lstManuelData.SelectedIndex = -1 Then Exit Sub

        ' The entry is dropped from g_clstxtboxes before the list row, so any selection change
        ' raised by RemoveAt updates the display against data that has already been shortened.
        Call g_clstxtboxes.Remove_Manual_Data_Row(lstManuelData.SelectedIndex)
        lstManuelData.Items.RemoveAt(lstManuelData.SelectedIndex)
        g_SaveFile = True
        RemoveMan = True

    End Sub


    Private Sub frm_RemoveManData_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        RemoveMan = False
    End Sub

End Class
