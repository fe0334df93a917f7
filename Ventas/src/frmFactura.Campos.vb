Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports PanelTactil
Imports Redimensionar
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports System.Threading
Imports Comprobaciones
Imports FormasPago
Imports OfficeOpenXml
Imports Caja
Imports System.Math
Imports Aseguradoras
Imports Ventas.Ventas_Clientes
Imports Productos
Imports Servicios
Imports Avisos
Imports Ventas.Listados_VentasPV
Imports Clientes
Imports Clientes.Clientes
Imports Vehiculos
Imports ServicioCorreos
Imports EnvioMensajes
Imports ComprobacionQR

Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without New, so the connection holds Nothing until some code assigns it.
    ''' </summary>
    Dim ConexBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Strings declared without a value start as Nothing, not as an empty string.
    ''' </summary>
    Dim modo As String
    Dim tipoFactura As String
    ''' <summary>
    ''' Long fields start at 0 until assigned.
    ''' </summary>
    Dim numFacturaActual As Long
    ''' <summary>
    ''' Both Boolean flags start as False until set.
    ''' </summary>
    Dim nuevoIdRegistroFactura As Boolean
    Dim listadoGeneradoAEuros As Boolean
    ''' <summary>
    ''' This Double starts at 0 until assigned.
    ''' </summary>
    Dim porcentIrpfFactura As Double
    Dim numRectificativa As Long

End Class
