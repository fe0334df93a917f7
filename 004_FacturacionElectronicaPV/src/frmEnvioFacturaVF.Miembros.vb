Partial Class frmEnvioFacturaVF

    ' Whether the shop numbers invoices twice, and the invoices the load reads.
    Private bdDoble As Boolean
    Private dtsFacturas As DataSet

End Class
