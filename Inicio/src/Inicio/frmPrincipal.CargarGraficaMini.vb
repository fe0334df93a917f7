Namespace Inicio
Partial Public Class frmPrincipal
    ''' <summary>
    ''' El constructor la llama tras colorear el menú; este menú no tiene ningún gráfico que cargar
    ''' (ni su diseñador ni su código declaran uno), así que no hace nada.
    ''' </summary>
    Private Sub CargarGraficaMini()
    End Sub
End Class
End Namespace
