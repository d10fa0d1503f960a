Public Class frm_InValidMsgError
End Class
