Public Class RedimensionarNet
End Class
