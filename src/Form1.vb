''' <summary>
''' The main window: the character grid of the loaded report with its headers and scroll bars.
''' </summary>
Public Class Form1
    Private WithEvents TextBoxes As TextBoxes_By_Char = g_clstxtboxes

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_clstxtboxes.Set_TextBoxes_By_Char(ProgressBar1, Me, 33, 45, 12, 12, 160, 75, 2, 2)
        g_clstxtboxes.Add_H_Bar(17)
        g_clstxtboxes.Add_V_Bar(17)
        StatusBar1.BringToFront()
        ' The grid's boxes take no focus until a file has made their headers.
        Me.ActiveControl = StatusBar1
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LoadFile(OpenFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Loads a report into the grid. The headers are made on the first load and reset on later
    ''' ones; a rejected file keeps the previous one.
    ''' </summary>
    Public Sub LoadFile(ByVal Filename As String)
        Dim FirstLoad As Boolean = IsNothing(g_clstxtboxes.Lines)
        g_clstxtboxes.LoadFile(Filename)
        If g_clstxtboxes.ThrowOpenFileError Then Exit Sub
        If FirstLoad Then
            g_clstxtboxes.Add_Rows()
            g_clstxtboxes.Add_Columns()
        Else
            g_clstxtboxes.Reset_Values()
        End If
        g_clstxtboxes.FrameHideDisplay.Visible = False
        StatusFile.Text = g_clstxtboxes.LoadPathandFilename
        g_clstxtboxes.CharMainTopPos()
    End Sub

    Private Sub TextBoxes_Ev_Event() Handles TextBoxes.Ev_Event
        If IsNothing(g_clstxtboxes.ASC_Matrix) Then Exit Sub
        Dim code As Integer = g_clstxtboxes.ASC_Matrix(g_clstxtboxes.Pos_X, g_clstxtboxes.Pos_Y)
        StatusRow.Text = "Row: " & g_clstxtboxes.Pos_X
        StatusColumn.Text = "Column: " & g_clstxtboxes.Pos_Y
        StatusChar.Text = "Character: " & If(code < 32, " ", ChrW(code)) & "  Code: " & code
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
End Class
