Partial Public Class impresionTicket

    ''' <summary>
    ''' Points the drawn (VB6 printer) document at the printer the raw job was opened on.
    ''' </summary>
    Private Sub SetPrinterName(ByVal nombre As String)
        p.PrinterName = nombre
    End Sub

End Class
