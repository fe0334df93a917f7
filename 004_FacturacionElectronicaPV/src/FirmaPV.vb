Public Class FirmaPV
End Class
