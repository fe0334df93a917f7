Public Class TokenHaciendaPV
End Class
