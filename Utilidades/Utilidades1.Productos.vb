''' <summary>
''' The products table whose items the licence limits (044's new product checks it with
''' ComprobarLimiteItems and names it to the limit notice).
''' </summary>
Partial Public Class Utilidades1

    Public Const LIMITE_PRODUCTOS As String = "Producto"

End Class
