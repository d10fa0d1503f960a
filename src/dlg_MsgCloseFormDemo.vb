''' <summary>
''' A Yes/No question asking whether to quit the trial, with Yes first.
''' </summary>
Public Class dlg_MsgCloseFormDemo
    Inherits MessageDialog

    Public Sub New()
        MyBase.New("Close Trial", "Do you want to quit the program?" & vbCrLf & vbCrLf & "Yes quits, No carries on with the trial.", DialogResult.Yes, DialogResult.No)
    End Sub
End Class
