Public Class RecepcionPV
End Class
