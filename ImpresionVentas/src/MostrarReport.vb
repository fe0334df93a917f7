''' <summary>
''' The sales-document viewer the sales screens open as ImpresionVentas.MostrarReport: 004's viewer,
''' reached with the program's connection.
''' </summary>
Public Class MostrarReport
    Inherits FacturacionElectronicaPV.MostrarReport

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal tipoVenta As String, ByVal numeroVenta As Int64, Optional ByVal nomArchivoPDF As String = "", Optional ByVal tamaño As String = "", Optional ByVal muestraPagos As Boolean = False)
        MyBase.New(New FacturacionElectronicaPV.ConexionNet(bd.conexion), tipoVenta, numeroVenta, nomArchivoPDF, tamaño, muestraPagos)
    End Sub
End Class
