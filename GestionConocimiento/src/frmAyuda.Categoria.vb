Partial Public Class frmAyuda
    ''' <summary>A category of the help tree, as lstCategoria holds them.</summary>
    Public Class Categoria
    End Class
End Class
