Public Class RawPrinterHelper
End Class
