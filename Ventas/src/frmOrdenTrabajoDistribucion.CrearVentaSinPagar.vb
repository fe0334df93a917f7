' Saves the form's current sale document as an unpaid sale record and reports whether it was
' written. The target table is chosen from tipoDoc. A new sale gets a fresh number, while an
' existing one has its header deleted and is inserted again. The record is built as one field
' string from the form controls and the first row of the totals grid. For service and workshop
' documents, an invoice or credit movement is also recorded. Option Compare Text makes the tipoDoc
' comparisons case-insensitive.
Option Compare Text

Imports ConexionBD
Imports Utilidades
Imports System.Data.SqlClient
Imports System.Math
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
Imports Listados
Imports Bancos
Imports EnvioEmail
Imports PermisosEmpleado
Imports Agenda
Imports Tarifas
Imports Estadisticas
Imports ServicioCorreos
Imports EnvioMensajes
Imports SMS
Imports ComprobacionQR

Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    Private conexion As ConexionBD.ConexionBD
    Dim tipoDoc As String
    ''' <summary>
    ''' Client of the sale; for touch-mode service documents it is written into the record when
    ''' greater than zero.
    ''' </summary>
    Dim clienteVenta As Long
    Dim fechaVenta As Date
    Friend averia As Long
    ''' <summary>
    ''' Zero means the sale has not been saved yet; CrearVentaSinPagar assigns a number in that case
    ''' and keeps it for later saves.
    ''' </summary>
    Dim numVenta As Long
    ''' <summary>
    ''' Number of months added to the form date to build the due date of distribution documents;
    ''' zero or less writes no due date.
    ''' </summary>
    Dim nivelPisoPago As Integer
    ''' <summary>
    ''' Written into the record's esGarantia field.
    ''' </summary>
    Dim haFacturado As Boolean

    Private Function CrearVentaSinPagar() As Boolean
        Dim borrado As Boolean = True
        Dim esModificacion As Boolean = False

        ' Any tipoDoc that matches none of the branches below keeps the distribution table.
        Dim TipoPVP As String = tlblVentasDistribucion
        If (tipoDoc = tlblDistribucion) Then
            TipoPVP = tlblVentasDistribucion
        ElseIf (tipoDoc = tlblServicio) Then
            TipoPVP = tlblVentasServicio
        ElseIf (tipoDoc = tlblTaller) Then
            TipoPVP = tlblVentasTaller
        ElseIf (tipoDoc = tlblPresupuesto) Then
            TipoPVP = tlblVentasPresupuesto
        End If
        Dim importeTotal As String = ""
        ' Read before the old header is deleted, so this holds the previously stored total; later
        ' it is compared with the grid total to detect an edited amount.
        Dim nImporteTotal As Double = TotalFactura(numVenta, TipoPVP)

        If (numVenta = 0) Then
            numVenta = ObtenerNumVenta(conexion, tipoDoc, True)
        Else
            esModificacion = True
            borrado = False

            ' The edit goes ahead only if the delete removed at least one row; otherwise nothing
            ' is inserted and the function returns False.
            If conexion.Delete_BD_Local(TipoPVP, cte_Cabecera_Venta & cte_NumVenta & numVenta) > 0 Then
                borrado = True

                If (tipoDoc = tlblServicio) Or (tipoDoc = tlblTaller) Then
                    Dim importe As Double = ObtenerImporteFacturaVenta(conexion, numVenta, tipoDoc)
                    ' Unpaid rows in the global store (service) or the invoices table (workshop)
                    ' are removed only when ObtenerImporteFacturaVenta returns zero for the sale.
                    If (importe = 0) Then
                        If (tipoDoc = tlblServicio) Then
                            If conexion.Delete_BD_Local(tlblAlmacenGlobal, cte_Where & cte_NumVenta & cte_Igual & numVenta & cte_AndFacturaPagada & 0) > 0 Then borrado = True
                        ElseIf (tipoDoc = tlblTaller) Then
                            If conexion.Delete_BD_Local(tlblFacturas, cte_NumAveria & cte_Igual & numVenta & cte_AndFacturaPagada & 0) > 0 Then borrado = True
                        End If
                    End If
                End If
            End If
        End If

        If borrado Then
            Dim fechaDevolver, final, estado As String
            Dim fecha As Date = dtpFecha.Value
            fechaDevolver = fecha.ToString(formatoFecha)

            If VentasTactil AndAlso (conexion.idCliente = 0) Then
                fecha = dtpFecha.Value
                fechaDevolver = fecha.ToString(formatoFechaTactil)
            End If

            final = ""
            ' For touch-mode service documents with a client, the client field is prepended and
            ' the stored fechaVenta replaces the picker date.
            If VentasTactil And (conexion.idCliente = 0) Then
                If (tipoDoc = tlblServicio) And (clienteVenta > 0) Then
                    final &= cte_Cliente & clienteVenta & cte_Coma
                    fechaDevolver = fechaVenta.ToString(formatoFechaTactil)
                End If
            End If

            estado = cte_EstadoPendiente
            ' Only edits can become paid. For example, an amount of 120 against a grid total of
            ' 100 stores the paid state, while 80 leaves it pending.
            If esModificacion Then
                Dim importePagado As Double = ObtenerImporteFacturaVenta(conexion, numVenta, tipoDoc)
                If importePagado >= gridTotales.Rows(0).Cells(cte_ColTotal).Value Then estado = cte_EstadoPagada
            End If

            final &= cte_NumVenta & numVenta & cte_Coma
            final &= cte_FechaVenta & fechaDevolver & cte_Coma
            final &= cte_Averia & averia & cte_Coma
            final &= cte_Estado & estado & cte_Coma
            final &= cte_PorcIrpf & LeerPorcentaje(txtIrpf.Text) & cte_Coma
            final &= cte_Irpf & gridTotales.Rows(0).Cells(cte_ColIrpf).Value & cte_Coma
            final &= cte_PorcREquiv & LeerPorcentaje(txtREquiv.Text) & cte_Coma
            final &= cte_REquiv & gridTotales.Rows(0).Cells(cte_ColREquiv).Value & cte_Coma
            final &= cte_Total & gridTotales.Rows(0).Cells(cte_ColTotal).Value & cte_Coma
            final &= cte_BaseImponible & gridTotales.Rows(0).Cells(cte_ColBase).Value & cte_Coma
            final &= cte_Iva & gridTotales.Rows(0).Cells(cte_ColIva).Value & cte_Coma
            final &= cte_esGarantia & cte_Igual & haFacturado & cte_Coma
            final &= cte_IBAN & CuentaPorDefecto & cte_Coma

            If empleadoActual Is Nothing Then
                final &= cte_EmpleadoNulo
            Else
                final &= cte_Empleado & empleadoActual.codigo & cte_Coma
            End If

            If (tipoDoc = tlblDistribucion) Then
                If nivelPisoPago > 0 Then
                    ' For example, with nivelPisoPago 3 and a form date of 15 January, the due
                    ' date is 15 April.
                    final &= cte_FechaVencimiento & dtpFecha.Value.AddMonths(nivelPisoPago).ToString(formatoFecha) & cte_Coma
                End If
            End If

            If (tipoDoc = tlblServicio) Or (tipoDoc = tlblTaller) Then
                final &= cte_FechaAveria & ObtenerFechaAveria(conexion, averia).ToString(formatoFecha) & cte_Coma
            End If

            ' A negative insert result makes the function return False, and no movement is
            ' recorded.
            If (conexion.Insert_BD_Local(TipoPVP, final, "") < 0) Then
                borrado = False
            Else
                If (tipoDoc = tlblServicio) Or (tipoDoc = tlblTaller) Then
                    Dim concepto As String = cte_ConceptoFacturaServicio
                    If tipoDoc = tlblTaller Then concepto = cte_ConceptoFacturaTaller
                    Dim codEmpleado As Long = 0
                    If empleadoActual IsNot Nothing Then codEmpleado = CLng(empleadoActual.codigo)
                    Dim nImporteVenta As Double = ObtenerImporteFacturaVenta(conexion, numVenta, tipoDoc)
                    ' With no amount recorded yet, a full invoice movement for the grid total is
                    ' saved. Otherwise a rectification is saved only if the total changed. It is a
                    ' credit when ObtenerDeudaVentaHastaNumMovimiento returns zero, and a further
                    ' invoice otherwise.
                    If (nImporteVenta = 0) Then
                        GuardarMovimientoVenta(conexion, tipoDoc, numVenta, fechaDevolver, cte_Factura, concepto, codEmpleado, CDbl(gridTotales.Rows(0).Cells(cte_ColTotal).Value), 0, cte_NoDevuelveIva)
                    Else
                        If (nImporteTotal <> gridTotales.Rows(0).Cells(cte_ColTotal).Value) Then
                            concepto = cte_ConceptoRectificacionServicio
                            If tipoDoc = tlblTaller Then concepto = cte_ConceptoRectificacionTaller
                            If (ObtenerDeudaVentaHastaNumMovimiento(conexion, tipoDoc, numVenta, cte_Factura) = 0) Then
                                GuardarMovimientoVenta(conexion, tipoDoc, numVenta, fechaDevolver, cte_Abono, concepto, codEmpleado, CDbl(gridTotales.Rows(0).Cells(cte_ColTotal).Value), 0, cte_NoDevuelveIva)
                            Else
                                GuardarMovimientoVenta(conexion, tipoDoc, numVenta, fechaDevolver, cte_Factura, concepto, codEmpleado, CDbl(gridTotales.Rows(0).Cells(cte_ColTotal).Value), 0, cte_NoDevuelveIva)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return borrado
    End Function

    ''' <summary>
    ''' Parses using the current culture's number style, so with a comma decimal separator "4,5"
    ''' gives 4.5; empty or unparsable text gives 0 instead of throwing.
    ''' </summary>
    Private Function LeerPorcentaje(ByVal texto As String) As Double
        Dim valor As Double
        If Not Double.TryParse(texto, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, valor) Then valor = 0
        Return valor
    End Function

End Class
