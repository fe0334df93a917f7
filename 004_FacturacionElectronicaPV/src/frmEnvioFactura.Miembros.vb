Partial Class frmEnvioFactura

    ' Whether the shop numbers invoices twice, and the invoice data the load reads.
    Private blnDobleNumeracion As Boolean
    Private dsFacturas As DataSet
    Private sFacturaDatos As String

End Class
