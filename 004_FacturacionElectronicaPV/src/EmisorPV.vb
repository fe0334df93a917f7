Public Class EmisorPV
End Class
