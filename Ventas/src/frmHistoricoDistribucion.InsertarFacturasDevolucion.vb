' Inserts a corrective document (a rectificativa, a corrective ticket or a corrective budget)
' linked to a reference sale, for the given user. It reads one row from a query keyed on the
' document type and user id, and concatenates its columns into a values string. It then inserts
' that string through conexion.Insert_BD_Local. For the ticket and budget variants it also saves a
' copy of the sale movement. Option Compare Text makes the document-type comparisons ignore case.
Option Compare Text

Imports ConexionBD
Imports Utilidades
Imports System.Data.SqlClient
Imports PermisosEmpleado
Imports PanelTactil
Imports Redimensionar
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports Comprobaciones
Imports FormasPago
Imports Caja
Imports Aseguradoras
Imports Ventas_Clientes
Imports Productos
Imports Servicios
Imports Avisos
Imports Clientes
Imports Vehiculos

Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    ''' <summary>
    ''' Inside InsertarFacturasRelacionDevolucion the parameter of the same name hides this field,
    ''' so the function never reads or sets it.
    ''' </summary>
    Dim tipoDocumento As String
    Private Function InsertarFacturasRelacionDevolucion(tipoDocumento As String, idUsuario As Long, ByRef numRectificativa As Long) As Boolean
        Dim formatoFecha As String = MiFormatoFecha
        Dim continuar As Boolean = True
        Dim continuar2 As Boolean = False
        ' Starts as rectificativa, so a tipoDocumento that matches none of the three types still
        ' uses the rectificativa query and insert target.
        Dim tipoDoc As String = rectificativa
        If tipoDocumento = rectificativa Then
            tipoDoc = rectificativa
        ElseIf tipoDocumento = ticketRectificativa Then
            tipoDoc = ticketRectificativa
        ElseIf tipoDocumento = presupuestoRectificativo Then
            tipoDoc = presupuestoRectificativo
        End If
        Dim SQL As String = ""
        Dim idVentaRef As Long = ID_VENTA_REFERECIA
        ' TotalFactura gets the reference id before the -1 replacement below, so it can receive
        ' -1.
        Dim importeT As Double = TotalFactura(idVentaRef, tipoDoc)
        ' A value of -1 means there is no related document, so a new sale number is taken and
        ' handed back through numRectificativa. Otherwise the caller's numRectificativa is left
        ' unchanged.
        If idVentaRef = -1 Then
            'el documento que voy a insertar es el propio documento y no uno relacionado, asi que tengo que cogerme el id para empezar!
            idVentaRef = ObtenerNumVenta(conexion, tipoDocumento)
            numRectificativa = idVentaRef
        End If
        If continuar Then
            Dim fecha As String
            Dim valores As String
            Dim observaciones As String
            Dim VR As DataTableReader
            fecha = Date.Now.ToString(formatoFecha)
            ' The time is included when company-client mode is off or no client is set; otherwise
            ' only the date is stored.
            If Not Principal.usaClienteEmpresa OrElse conexion.idCliente = 0 Then
                fecha = Date.Now.ToString(MiFormatoFechaConHora)
            End If
            valores = ""
            observaciones = ""
            SQL = "" & tipoDoc & "" & idUsuario
            VR = conexion.ConsultaBD_DataTableReader(SQL)
            ' If the query returns no row, nothing is inserted and the function still returns
            ' True.
            If VR.Read Then
                ' A null movement id becomes 0; the same id later looks up the movement date.
                Dim idMovimiento As Long = IIf(IsDBNull(VR("I")), 0, VR("I"))
                valores = valores & "" & idVentaRef & ""
                valores = valores & "" & fecha & ""
                valores = valores & "" & idMovimiento & ""
                valores = valores & "" & observaciones & ""
                ' Each null column becomes 0, except the last one, which becomes empty text.
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), 0, VR("")) & ""
                valores = valores & "" & IIf(IsDBNull(VR("")), "", VR("")) & ""
                If Principal.clienteEmpresa Is Nothing Then
                    valores &= ""
                Else
                    valores = valores & "" & Principal.clienteEmpresa.codigo & ""
                End If
                If tipoDocumento = rectificativa Then
                    ' A due date is added only when the month count is positive; for example, 2
                    ' gives today plus two months.
                    Dim meses As Integer = ObtenerMesesVencimiento()
                    If meses > 0 Then
                        valores = valores & "" & Date.Now.AddMonths(meses).ToString(formatoFecha) & ""
                    End If
                End If
                If tipoDocumento = ticketRectificativa Or tipoDocumento = presupuestoRectificativo Then
                    valores = valores & "" & ObtenerFechaMovimiento(conexion, idMovimiento).ToString(formatoFecha) & ""
                End If
                ' A negative result marks failure, so False is returned and the movement copy is
                ' skipped.
                If conexion.Insert_BD_Local(tipoDoc, valores, "") < 0 Then
                    continuar = False
                Else
                    If tipoDocumento = ticketRectificativa Or tipoDocumento = presupuestoRectificativo Then
                        Dim concepto As String = ""
                        If tipoDocumento = presupuestoRectificativo Then concepto = ""
                        Dim diferencia As Double = 0
                        ' The copy takes Importe and forma_devolucion from the same row, with
                        ' nulls mapped to 0 and empty text, plus the client code, or 0 when there
                        ' is none.
                        If diferencia = 0 Then GuardarMovimientoVentaCopia(conexion, tipoDocumento, idVentaRef, fecha, TIPO_RECTIFICATIVA, concepto, If(Principal.clienteEmpresa Is Nothing, 0L, CLng(Principal.clienteEmpresa.codigo)), CDbl(IIf(IsDBNull(VR("Importe")), 0, VR("Importe"))), 0, CStr(IIf(IsDBNull(VR("forma_devolucion")), "", VR("forma_devolucion"))), 0)
                    End If
                End If
            End If
            ' Closed only after the copy step, because that step still reads from this reader.
            VR.Close()
        End If
        Return continuar
    End Function

#End Region


End Class
