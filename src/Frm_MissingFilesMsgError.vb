Public Class Frm_MissingFilesMsgError
End Class
