' Queries receipts dated between dpDesde and dpHasta, optionally limited to one area, and loads
' them into grid_Facturas one row per receipt. The query text is built into consulta, with both
' dates formatted by frmFechaCorta and the area taken from codigoArea, so both fields must hold
' values before Filtrar runs. Each row's availability, state text, colour and subtotal are derived
' from its NCF, ESTADO and amount columns, with disponibleFull carrying the NCF result into the
' state step. Once every row is added, the reader is closed, CompararGrilla runs, the total labels
' are set and the column headers are aligned.
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.OleDb
Imports FirmaXadesNet
Imports System.Xml.Serialization
Imports Microsoft.Reporting.WinForms
Imports System.Web

Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilt from scratch on every Filtrar call; the date bounds and area code are concatenated
    ''' into it as quoted literals.
    ''' </summary>
    Private consulta As String
    ''' <summary>
    ''' Filtrar only assigns this in the bdGarravio case, where "yyyyMMdd" turns each bound into
    ''' eight digits (year, month, day); in every other case it must already hold a format.
    ''' </summary>
    Friend frmFechaCorta As String
    ''' <summary>
    ''' An empty string adds no area condition; any other value adds an RE.IDAREA equality test.
    ''' </summary>
    Private codigoArea As String
    ''' <summary>
    ''' Per-row flag: True only when the row's NCF is non-empty and does not contain "consumidor".
    ''' </summary>
    Private disponibleFull As Boolean

    Private Sub Filtrar()
        ' These program types and bdGarravio read from RECIBOS_SALON; every other program reads
        ' from RECIBOS.
        If tipo_programa.ToLower.Contains("gimnasio") Or tipo_programa.ToLower.Contains("golf&") Or tipo_programa.ToLower.Contains("spa&") Or tipo_programa.ToUpper().Contains("PRILANO") Or tipo_programa.ToUpper().Contains("LQ NEGOCIOS") Or bdGarravio Then
            ' SUBTOTAL is the sum of the receipt's VENTAS_ALMACEN_E_NUEVAS lines that have an NCF
            ' type; when no such line exists it falls back to MONTO_RECIBO minus IMPUESTO, e.g.
            ' 118 − 18 = 100.
            consulta = "SELECT ID, FECHA_RECIBO, MONTO_RECIBO, NCF, NOMBRE, RNC, IMPUESTO ,ESTADO, TIPO_VENTA, FECHAVENCIMIENTONCF, ID_TIPO_NCF," _
             & " IIF((SELECT SUM(Y.MONTO_TOTAL)  FROM VENTAS_ALMACEN_E_NUEVAS Y WHERE Y.ID_RECIBO=RE.ID AND Y.ID_TIPO_NCF IS NOT NULL) IS NULL ,(RE.MONTO_RECIBO - RE.IMPUESTO), (SELECT SUM(Y.MONTO_TOTAL)  FROM VENTAS_ALMACEN_E_NUEVAS Y WHERE Y.ID_RECIBO=RE.ID AND Y.ID_TIPO_NCF IS NOT NULL) )SUBTOTAL" _
             & ", ID_ESTACION, TIPO_COMPROBANTE, RE.id_mesero, RE.EsReserva, RE.IDAREA  FROM RECIBOS_SALON RE"
            If bdGarravio Then
                frmFechaCorta = "yyyyMMdd"
                ' This branch also overwrites frmFechaCorta, so the new format stays for later
                ' calls, and it skips receipts with no NCF type.
                consulta = consulta & " WHERE RE.fecha_recibo BETWEEN '" & Format(dpDesde.Value, frmFechaCorta) & "' AND '" & Format(dpHasta.Value, frmFechaCorta) & "' AND RE.ID_TIPO_NCF IS NOT NULL "
            Else
                consulta = consulta & " WHERE RE.fecha_recibo BETWEEN '" & Format(dpDesde.Value, frmFechaCorta) & "' AND '" & Format(dpHasta.Value, frmFechaCorta) & "' "
            End If

        Else
            consulta = "SELECT RE.ID,  RE.FECHA_RECIBO, RE.MONTO_RECIBO, RE.CODIGO, RE.NOMBRE, RE.RNC, RE.IMPUESTO, RE.ESTADO, RE.TIPO_VENTA, RE.FECHAVENCIMIENTONCF, ID_TIPO_NCF,(RE.MONTO_RECIBO - RE.IMPUESTO)SUBTOTAL, ID_ESTACION, TIPO_COMPROBANTE FROM RECIBOS RE" _
             & " WHERE RE.fecha_recibo BETWEEN '" & Format(dpDesde.Value, frmFechaCorta) & "' AND '" & Format(dpHasta.Value, frmFechaCorta) & "' "
        End If

        If codigoArea.Length > 0 Then
            ' Doubling quotes keeps the literal intact, e.g. A'1 becomes 'A''1'.
            consulta = consulta & " AND RE.IDAREA='" & codigoArea.Replace("'", "''") & "'"
        End If

        consulta += " ORDER BY RE.FECHA_RECIBO;"

        ' The reader is consumed once, forward only, and closed after the loop.
        Dim datos = bd.ConsultaBD_DataTableReader(consulta)

        Dim filaGrid As Integer
        Dim montoRecibo As Double

        While datos.Read

            ' Rows are appended to whatever the grid already holds; this method does not clear it.
            filaGrid = grid_Facturas.Rows.Add()

            ' A null amount counts as 0 and is used only in the subtotal subtraction below.
            montoRecibo = IIf(IsDBNull(datos.Item("MONTO_RECIBO")), 0, datos.Item("MONTO_RECIBO"))

            grid_Facturas.Rows(filaGrid).Cells("ID").Value = datos.Item("ID")
            ' The same ID feeds the hidden ID column and the visible idMovimiento column.
            grid_Facturas.Rows(filaGrid).Cells("idMovimiento").Value = datos.Item("ID")
            grid_Facturas.Rows(filaGrid).Cells("FECHAVENCIMIENTONCF").Value = IIf(IsDBNull(datos.Item("FECHAVENCIMIENTONCF")), "", datos.Item("FECHAVENCIMIENTONCF"))
            grid_Facturas.Rows(filaGrid).Cells("NOMBRE").Value = IIf(IsDBNull(datos.Item("NOMBRE")), "", datos.Item("NOMBRE"))
            grid_Facturas.Rows(filaGrid).Cells("NCF").Value = IIf(IsDBNull(datos.Item("NCF")), "", datos.Item("NCF"))

            '---------------------------------------------------------------------------------------
            ' COLOR DE LA FILA Y DISPONIBILIDAD
            '---------------------------------------------------------------------------------------

            disponibleFull = False

            ' An empty NCF leaves Disponible unset, and the row counts as unavailable.
            If Not IsNothing(grid_Facturas.Rows(filaGrid).Cells("NCF").Value) AndAlso grid_Facturas.Rows(filaGrid).Cells("NCF").Value.ToString.Length > 0 Then
                If grid_Facturas.Rows(filaGrid).Cells("NCF").Value.ToString.ToLower.Contains("consumidor") Then
                    grid_Facturas.Rows(filaGrid).Cells("Disponible").Value = "N/A"
                    ' disponibleFull is a form field that is reset for each row. When a row's
                    ' NCF is empty, it stays False.
                    disponibleFull = False
                Else
                    grid_Facturas.Rows(filaGrid).Cells("Disponible").Value = "SI"
                    disponibleFull = True

                End If
            End If

            Dim estado As String
            estado = IIf(IsDBNull(datos.Item("estado")), "", datos.Item("estado"))

            If estado.Length > 0 Then
                ' The comparison ignores case, and availability can demote the text: "Activo" with
                ' a "Consumidor…" NCF shows INACTIVO but stays cyan.
                If estado.ToLower() = "activo" Then

                    If disponibleFull = False Then
                        estado = "INACTIVO"
                    Else
                        estado = "ACTIVO"
                    End If

                    grid_Facturas.Rows(filaGrid).DefaultCellStyle.BackColor = Color.LightCyan
                Else
                    ' Any other non-empty state keeps its own text and gets the salmon colour; an
                    ' empty state gets no colour.
                    grid_Facturas.Rows(filaGrid).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If

            grid_Facturas.Rows(filaGrid).Cells("estado").Value = estado

            grid_Facturas.Rows(filaGrid).Cells("TIPO_VENTA").Value = IIf(IsDBNull(datos.Item("TIPO_VENTA")), "", datos.Item("TIPO_VENTA"))
            grid_Facturas.Rows(filaGrid).Cells("ID_TIPO_NCF").Value = IIf(IsDBNull(datos.Item("ID_TIPO_NCF")), "", datos.Item("ID_TIPO_NCF"))
            grid_Facturas.Rows(filaGrid).Cells("TIPO_COMPROBANTE").Value = IIf(IsDBNull(datos.Item("TIPO_COMPROBANTE")), "", datos.Item("TIPO_COMPROBANTE"))

            ' Only these three program types subtract the receipt amount, and they add the tip
            ' when EsReserva is 0, e.g. 100 − 118 + 10 = −8; with a reservation the result is 100
            ' − 118 = −18.
            If tipo_programa.ToLower.Contains("gimnasio") Or tipo_programa.ToLower.Contains("golf&") Or tipo_programa.ToLower.Contains("spa&") Then
                If datos.Item("EsReserva") = 0 Then
                    grid_Facturas.Rows(filaGrid).Cells("SUBTOTAL").Value = IIf(IsDBNull(datos.Item("SUBTOTAL")), 0, datos.Item("SUBTOTAL")) - montoRecibo + IIf(IsDBNull(datos.Item("propina")), 0, datos.Item("propina"))
                Else
                    grid_Facturas.Rows(filaGrid).Cells("SUBTOTAL").Value = IIf(IsDBNull(datos.Item("SUBTOTAL")), 0, datos.Item("SUBTOTAL")) - montoRecibo
                End If
            Else
                grid_Facturas.Rows(filaGrid).Cells("SUBTOTAL").Value = IIf(IsDBNull(datos.Item("SUBTOTAL")), 0, datos.Item("SUBTOTAL"))
            End If

            grid_Facturas.Rows(filaGrid).Cells("propina").Value = IIf(IsDBNull(datos.Item("propina")), 0, datos.Item("propina"))
            grid_Facturas.Rows(filaGrid).Cells("facturacion_").Value = "F.Físico"

            ' This runs on every iteration but always sets the same two visibility values.
            grid_Facturas.Columns("ID").Visible = False
            grid_Facturas.Columns("idMovimiento").Visible = True

        End While

        datos.Close()

        ' Called only after every row is in the grid and the reader is closed.
        CompararGrilla()

        'DECLARACION DE VARIABLES PARA SUMAR EL TOTAL DE LA FACTURA
        Dim subtotalFac As Double = 0.0
        Dim impuestofac As Double = 0.0

        ' Both labels receive the zero starting values, because nothing in this method adds to
        ' them.
        lblTotal.Text = subtotalFac
        lblTotalImpuestos.Text = impuestofac

        '---------------------------------------------------------------------------------------
        ' ALIGNMENT CENTER
        '---------------------------------------------------------------------------------------
        For Each column As DataGridViewColumn In grid_Facturas.Columns
            ' The empty Then branch leaves the header alignment of these four columns as it was,
            ' and every other header is centred.
            If grid_Facturas.Columns("FECHAVENCIMIENTONCF").Index = column.Index Or grid_Facturas.Columns("NCF").Index = column.Index Or grid_Facturas.Columns("estado").Index = column.Index Or grid_Facturas.Columns("TIPO_COMPROBANTE").Index = column.Index Then
            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next
    End Sub
End Class
