''' <summary>
''' An OK and Help window. The base turns DialogResult.None into Buttons(1), labelled Help, which
''' does not close the window. Its click opens frm_Vista modally over this one.
''' </summary>
Public Class dlg_MsgVista
    Inherits MessageDialog

    Public Sub New()
        MyBase.New("Files Could Not Be Written", "The trial could not write the files it needs on this computer, so the program will close." & vbCrLf & vbCrLf & "Click Help to read how to give the program the access it needs.", DialogResult.OK, DialogResult.None)
        AddHandler Buttons(1).Click, Sub()
                                         Dim vista As New frm_Vista
                                         vista.ShowDialog()
                                     End Sub
    End Sub
End Class
