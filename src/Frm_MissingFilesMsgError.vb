''' <summary>
''' A one-button OK window telling the user the key file is missing and the program cannot start.
''' </summary>
Public Class Frm_MissingFilesMsgError
    Inherits MessageDialog

    Public Sub New()
        MyBase.New("Key File Missing", "The key file Val_Key.Dat is missing from the profile folder, so the program cannot start." & vbCrLf & vbCrLf & "Please restore the file or reinstall the program.", DialogResult.OK)
    End Sub
End Class
