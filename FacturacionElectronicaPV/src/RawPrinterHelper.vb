''' <summary>
''' Raw printing: ESC/POS codes and ticket text sent straight to a ticket printer, as the Windows
''' spooler's RAW jobs do. The printer itself is a device not to be had here: the text goes to the
''' printer stand-in (stubs/ImpresoraTickets), which keeps what would reach the printer.
''' </summary>
Public Class RawPrinterHelper
    Public Shared Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Return ImpresoraTickets.Dispositivo.Escribir(szPrinterName, szString)
    End Function
End Class
