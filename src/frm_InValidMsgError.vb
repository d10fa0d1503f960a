''' <summary>
''' A one-button OK window saying this copy's key does not fit this computer.
''' </summary>
Public Class frm_InValidMsgError
    Inherits MessageDialog

    Public Sub New()
        MyBase.New("Invalid Key", "The key of this copy of the program does not fit this computer, so the program cannot start." & vbCrLf & vbCrLf & "Please contact support to register the program on this computer.", DialogResult.OK)
    End Sub
End Class
