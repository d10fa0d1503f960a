Public Class dlg_MsgContinueDemo
    ''' <summary>
    ''' The tries left, shown in the question.
    ''' </summary>
    Public TimesCount As String

    Private Sub dlg_MsgContinueDemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessage.Text = "You have " & TimesCount & " more trys." & vbCrLf & vbCrLf & "Continue with the trial?"
    End Sub
End Class
