''' <summary>
''' Pre-registration of the trial: the user's name, e-mail and phone, kept in the profile's
''' Prereg.txt, which frm_ReportError and Frm_Request read back.
''' </summary>
Public Class frm_PreReg

    Private Sub frm_PreReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim A_Line As String
        ' With no saved file the four boxes keep what the designer gave them.
        If Not System.IO.File.Exists(g_clsAppInfo.IPR & "Prereg.txt") Then Exit Sub
        ' This uses the fixed legacy file number 1, so no other file may hold number 1 open while
        ' this runs.
        FileOpen(1, g_clsAppInfo.IPR & "Prereg.txt", OpenMode.Input)
        While Not EOF(1)
            ' WriteLine in btnRegister_Click stores each string inside double quotes, so the
            ' quotes are trimmed off before the prefix test.
            A_Line = LineInput(1).Trim(""""c)
            ' The prefix "First Name:%^" is 13 characters, so the 1-based Mid from 14 keeps only
            ' the value. The other lines work the same way, with 12 and 8 character prefixes.
            If A_Line.StartsWith("First Name:%^") Then txtFirstName.Text = Mid(A_Line, 14)
            If A_Line.StartsWith("Last Name:%^") Then txtLastName.Text = Mid(A_Line, 13)
            If A_Line.StartsWith("Email:%^") Then txtEmail.Text = Mid(A_Line, 9)
            If A_Line.StartsWith("Phone:%^") Then txtPhone.Text = Mid(A_Line, 9)
        End While
        FileClose(1)
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        ' All four fields must be non-blank after trimming. Otherwise nothing is written and the
        ' form stays open.
        If Len(Trim(txtFirstName.Text)) = 0 Or Len(Trim(txtLastName.Text)) = 0 Or Len(Trim(txtEmail.Text)) = 0 Or Len(Trim(txtPhone.Text)) = 0 Then
            MsgBox("Please fill in your first name, last name, e-mail and phone number.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' OpenMode.Output replaces any earlier Prereg.txt rather than adding to it.
        FileOpen(1, g_clsAppInfo.IPR & "Prereg.txt", OpenMode.Output)
        WriteLine(1, "First Name:%^" & Trim(txtFirstName.Text))
        WriteLine(1, "Last Name:%^" & Trim(txtLastName.Text))
        WriteLine(1, "Email:%^" & Trim(txtEmail.Text))
        WriteLine(1, "Phone:%^" & Trim(txtPhone.Text))
        FileClose(1)
        FileOpen(1, g_clsAppInfo.IPR & "PreRegComp.txt", OpenMode.Output)
        WriteLine(1, Date.Now.ToString)
        FileClose(1)
        g_DemoPreComp = True
        ' Setting DialogResult closes the modal form and returns OK to whoever showed it.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
