''' <summary>
''' Shows a fixed local HTML page in the Web control on load.
''' </summary>
Public Class frm_Vista

    Private Sub frm_Vista_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Web.Navigate("C:\IPR_Profile\VISTA\Vista.htm")

    End Sub
End Class
