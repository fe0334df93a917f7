Public Class IdiomasNet
End Class
