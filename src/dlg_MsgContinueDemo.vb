''' <summary>
''' A Yes/No trial question whose text is built at Load from TimesCount, so TimesCount must be set
''' before the window is shown.
''' </summary>
Public Class dlg_MsgContinueDemo
    Inherits MessageDialog
    ''' <summary>
    ''' The tries left, shown in the question.
    ''' </summary>
    Public TimesCount As String

    Public Sub New()
        MyBase.New("Continue Trial", "", DialogResult.Yes, DialogResult.No)
    End Sub

    Private Sub dlg_MsgContinueDemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessage.Text = "You have " & TimesCount & " more trys." & vbCrLf & vbCrLf & "Continue with the trial?"
    End Sub
End Class
