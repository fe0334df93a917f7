''' <summary>
''' The listings other parts print through this one: the stock menu (052) asks here for the products
''' listing, which opens in the report window with the products' codes, names, stock and prices.
''' </summary>
Public Class CrearListadoExternos

    Public Sub CrearListadoProductos(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        Dim listado As New GenerarListado(bd)
        listado.CrearListadoProductos()
        Dim frm As New frmGrafico_Nube
        frm.tabla = listado.listaResultado
        frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.ListadoProductos.rdlc"
        frm.Show()
    End Sub

End Class
