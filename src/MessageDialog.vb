''' <summary>
''' A small fixed window of a message and its buttons, each closing it with its DialogResult: the
''' trial's and the key check's message windows.
''' </summary>
Public Class MessageDialog
    Inherits System.Windows.Forms.Form
    Friend lblMessage As New Label
    Protected ReadOnly Buttons() As Button

    Protected Sub New(ByVal Title As String, ByVal Message As String, ByVal ParamArray Answers() As DialogResult)
        Me.SuspendLayout()
        lblMessage.SetBounds(16, 16, 380, 80)
        lblMessage.Text = Message
        Me.Controls.Add(lblMessage)
        ReDim Buttons(Answers.Length - 1)
        For index As Integer = 0 To Answers.Length - 1
            Buttons(index) = New Button With {.Text = If(Answers(index) = Windows.Forms.DialogResult.None, "Help", Answers(index).ToString), .DialogResult = Answers(index)}
            Buttons(index).SetBounds(396 - 88 * (Answers.Length - index), 104, 80, 24)
            Me.Controls.Add(Buttons(index))
        Next
        Me.AcceptButton = Buttons(0)
        Me.ClientSize = New Size(420, 140)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Title
        Me.ResumeLayout(False)
    End Sub
End Class
