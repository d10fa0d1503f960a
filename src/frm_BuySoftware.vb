''' <summary>
''' Billing stand-in: it tells how to buy the full edition and unlocks nothing.
''' </summary>
Public Class frm_BuySoftware
End Class
