Public Class dlg_MsgPreRegistarError
End Class
