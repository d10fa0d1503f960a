Public Class dlg_MsgCloseFormDemo
End Class
