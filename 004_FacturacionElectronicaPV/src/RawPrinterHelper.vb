''' <summary>
''' Stand-in for raw printing (ESC/POS codes sent straight to a ticket printer through the Windows
''' spooler), a device that can't be had here: nothing is sent and False is returned.
''' </summary>
Public Class RawPrinterHelper
    Public Shared Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Return False
    End Function
End Class
