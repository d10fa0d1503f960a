''' <summary>
''' Billing stand-in: it tells how to buy the full edition and unlocks nothing.
''' </summary>
Public Class frm_BuySoftware
    Inherits MessageDialog

    Public Sub New()
        MyBase.New("Purchase Import to Export", "To buy the full edition of Import to Export, contact the vendor's sales office." & vbCrLf & vbCrLf & "This copy cannot take a payment: the trial stays as it is.", DialogResult.OK)
    End Sub
End Class
