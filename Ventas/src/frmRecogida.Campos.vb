' Imports the namespaces this part of the form relies on and declares its state: an auxiliary
' database connection, user and customer identifiers, an amount, a colour and a Boolean flag.
Imports ConexionBD
Imports FacturacionElectronicaPV
Imports FormasPago
Imports ClaseListados
Imports Utilidades.Cadenas
Imports EnvioEmail
Imports Redimensionar.ClaseRedimensionar
Imports WMPLib
Imports Comprobaciones
Imports ImpresionVentas
Imports Productos
Imports MensajesTactiles
Imports System.Drawing.Printing
Imports System.Drawing
Imports Utilidades
Imports Avisos
Imports Listados
Imports Caja
Imports System.Security.Cryptography
Imports Ventas_Clientes
Imports Clientes

Partial Public Class frmRecogida
    Inherits System.Windows.Forms.Form

    Private conAuxiliar As ConexionBD.ConexionBD
    ''' <summary>
    ''' Declared Friend, not Private, so code elsewhere in the same assembly can read or set it,
    ''' while the other fields stay reachable only inside this class.
    ''' </summary>
    Friend IDUsuario As Long
    Private gIDCliente As Long
    Private gImportePresupuesto As Double
    Private gColorBtnZero As Color
    Private gAcceso_Administrador As Boolean

End Class
