Partial Public Class frmCobroFactura
    ' The till terminal the payment is taken at.
    Private terminal As String
End Class
