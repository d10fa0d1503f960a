''' <summary>
''' A Yes/No window saying pre-registration is incomplete and asking whether to try it again.
''' </summary>
Public Class dlg_MsgPreRegistarError
    Inherits MessageDialog

    Public Sub New()
        MyBase.New("Pre-Registration Not Complete", "The pre-registration was not completed. The trial can only start once it is." & vbCrLf & vbCrLf & "Would you like to try the pre-registration again?", DialogResult.Yes, DialogResult.No)
    End Sub
End Class
