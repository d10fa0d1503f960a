' Offers a help menu that opens figure windows, using one of two layouts chosen at load time from
' the shared helpprintdisplay flag. Each of the four print submenus stores a Picture_Include_WB
' value in the shared HelpFigureLocation and then calls Display_Form, so the value is set before
' the new figure window is created. The single main item instead opens a window with whatever
' value HelpFigureLocation already holds.
Imports System.Drawing.Printing
Partial Public Class FrmHelp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub mnuFigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFigure.Click
        Dim frm_figurs As New frm_Figures
        frm_figurs.Show()
    End Sub

    Private Sub mnuSub1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSub1.Click
        HelpFigureLocation = Picture_Include_WB.PrintMainForm
        Display_Form()
    End Sub

    Private Sub FrmHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag must be set before this form loads, because the menus are chosen only here and
        ' changing the flag later has no effect.
        If helpprintdisplay = True Then
            mnuSub1.Visible = True
            MnuSub2.Visible = True
            MnuSub3.Visible = True
            MnuSub4.Visible = True
            MenuMainHlp.Visible = False
        Else
            mnuSub1.Visible = False
            MnuSub2.Visible = False
            MnuSub3.Visible = False
            MnuSub4.Visible = False
            ' The number appended to the caption is mapped from HelpFigureLocation: values 1 to 4
            ' rotate forward, so 1 shows 2 and 4 shows 1, 24 shows 23, and any other value, such
            ' as 7, shows itself.
            Select Case HelpFigureLocation
                Case 1
                    MenuMainHlp.Text = MenuMainHlp.Text + " 2"
                Case 2
                    MenuMainHlp.Text = MenuMainHlp.Text + " 3"
                Case 3
                    MenuMainHlp.Text = MenuMainHlp.Text + " 4"
                Case 4
                    MenuMainHlp.Text = MenuMainHlp.Text + " 1"
                Case 24
                    MenuMainHlp.Text = MenuMainHlp.Text + " 23"
                Case Else
                    MenuMainHlp.Text = MenuMainHlp.Text + " " + HelpFigureLocation.ToString
            End Select
            MenuMainHlp.Visible = True
        End If

    End Sub


    Private Sub mnuSub2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSub2.Click
        HelpFigureLocation = Picture_Include_WB.PrintCharacters
        Display_Form()
    End Sub

    Private Sub mnuSub3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSub3.Click
        HelpFigureLocation = Picture_Include_WB.PrintASCIIValues
        Display_Form()
    End Sub

    Private Sub mnuSub4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSub4.Click
        HelpFigureLocation = Picture_Include_WB.PrintLineData
        Display_Form()
    End Sub

    Public Sub Display_Form()
        Dim frm_Figure_Display As New frm_FigureDisplay
        ' Show is modeless and each call makes a new window, so repeated clicks can leave several
        ' figure windows open at once.
        frm_Figure_Display.Show()
    End Sub
    Private Sub MenuMainHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMainHlp.Click
        Display_Form()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Close()
    End Sub

End Class
