Public Class ColorearNet
End Class
