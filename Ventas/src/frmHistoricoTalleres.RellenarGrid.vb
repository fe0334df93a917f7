' Fills the workshop history grid with the rows a database query returns for one invoice number.
' The query text is built from fragments, the selected amount type and the cancellation fragment,
' then narrowed by the client and store held in Ventas. Each result row becomes a grid row, with
' null fields shown as empty text. The row's detail value decides which form-level running total
' (dblTotal, dblMediaRueda, dblCompraRueda or dblZona) gets its amount. These totals are only ever
' added to here.
Imports Utilidades.Funciones
Imports Redimensionar.Stretcher
Imports FacturacionElectronicaPV
Imports ConexionBD
Imports System.Math
Imports PanelTactil
Imports ImpresionVentas
Imports FacturacionComun
Imports Ventas.ImpresionComun
Imports Comprobaciones
Imports Ventas.ClassVentasBDPOS
Imports Utilidades
Imports Ventas.Reparacion
Imports Ventas.Firma
Imports ConexionBD.ConsultasDBPos_TPV
Imports ConexionBD.ConsultasDBPos_TPV.Clientes
Imports ConexionBD.ConsultasDBPos_TPV.Servicio
Imports ConexionBD.ConsultasDBPos_TPV.Vehiculos

Partial Public Class frmHistoricoTalleres
    Inherits Form

    Private Sub rellenarGrid(ByVal numFa As Long, ByVal visualizarProductos As Boolean, ByVal tieneDevolucion As Boolean)
        Dim d As Integer
        Dim anulada As String = ""
        Dim strTabla As String = ""
        Dim dtrFacturas As DataTableReader
        Dim strSQL As String

        strSQL = "SELECT " & strTabla & "" & strTabla & "" & strTabla & "" & strTabla & "" & strTabla & "" & strTabla & "" & strTipoImporte & "" & strTabla & "" & strTabla & "" & strTabla & "" & anulada & "" & strTabla & "" & strTabla & "" & strTabla & "" & strTabla & ""
        ' The invoice number is appended directly to the query text.
        strSQL = strSQL & "" & numFa
        ' Si tiene un cliente pasado por parámetro mostrar solo sus facturas
        If Ventas.idCliente > 0 Then
            ' With a client set, a row matches on the client's own id or on any plate that
            ' vehicles registers to that client.
            strSQL += " AND (" & strTabla & "idCliente =" & Ventas.idCliente & " OR matricula In (SELECT matricula FROM vehiculos WHERE idCliente =" & Ventas.idCliente
            ' The store filter is added only when a store is set, and only inside the client
            ' branch.
            If Ventas.tienda > 0 Then strSQL += " AND (" & strTabla & " OR tienda = " & Ventas.tienda & "" & Ventas.tienda
        End If
        strSQL += " " & strTabla & ")"

        d = 0
        ' The reader is read forward once, and d takes the index that Rows.Add returns for each
        ' new row.
        dtrFacturas = ConsultaBD_DataTableReader(strSQL)
        Do While dtrFacturas.Read
            d = gridVentas.Rows.Add
            With gridVentas.Rows(d)
                ' Each null field becomes an empty string, so the ToString checks further down
                ' always have a value to measure.
                .Cells(cFecFactura).Value = IIf(IsDBNull(dtrFacturas(cFecFactura)), "", dtrFacturas(cFecFactura))
                .Cells(cHorFactura).Value = IIf(IsDBNull(dtrFacturas(cHorFactura)), "", dtrFacturas(cHorFactura))
                .Cells(cNumFactura).Value = IIf(IsDBNull(dtrFacturas(cNumFactura)), "", dtrFacturas(cNumFactura))
                .Cells(cNomCliente).Value = IIf(IsDBNull(dtrFacturas(cNomCliente)), "", dtrFacturas(cNomCliente))
                ' The plate cell is filled from the cNombre field, not from cMatricula.
                .Cells(cMatricula).Value = IIf(IsDBNull(dtrFacturas(cNombre)), "", dtrFacturas(cNombre))
                .Cells(cObservaciones).Value = IIf(IsDBNull(dtrFacturas(cObservaciones)), "", dtrFacturas(cObservaciones))
                .Cells(cTipoEstado).Value = IIf(IsDBNull(dtrFacturas(cEstado)), "", dtrFacturas(cEstado))
                .Cells(cImporte).Value = IIf(IsDBNull(dtrFacturas(cImporte)), "", dtrFacturas(cImporte))
                .Cells(cDni).Value = IIf(IsDBNull(dtrFacturas(cDni)), "", dtrFacturas(cDni))
                .Cells(cCampaña).Value = IIf(IsDBNull(dtrFacturas(cCampaña)), "", dtrFacturas(cCampaña))
                .Cells(cDetalle).Value = IIf(IsDBNull(dtrFacturas(cDetalle)), "", dtrFacturas(cDetalle))
                .Cells(cServ).Value = IIf(IsDBNull(dtrFacturas(cServ)), "", dtrFacturas(cServ))
                .Cells(cRef).Value = IIf(IsDBNull(dtrFacturas(cRef)), "", dtrFacturas(cRef))

                ' Amount type cells are filled only for summary, broken-down or empty types. The
                ' date field must convert to Long for ObtenerImporteTipo.
                If strTipoImporte = cResumen Or strTipoImporte = cDesglosado Or strTipoImporte = "" Then
                    .Cells(cTipoImporte).Value = IIf(IsDBNull(dtrFacturas(cTipoImporte)), "", dtrFacturas(cTipoImporte))
                    .Cells(cImporteCalculado).Value = ObtenerImporteTipo(strTipoImporte, CLng(dtrFacturas(cFecFactura)))
                End If
                ' A plate exactly three characters long is shown as "Pendiente", and a
                ' three-character status is blanked.
                If .Cells(cMatricula).Value.ToString.Length = 3 Then
                    .Cells(cMatricula).Value = "Pendiente"
                End If
                If .Cells(cTipoEstado).Value.ToString.Length = 3 Then
                    .Cells(cTipoEstado).Value = ""
                End If
                .Cells(cHorFactura).Style.BackColor = Color.FromArgb(172, 185, 217)
                .Cells(cTipoImporte).Style.BackColor = Color.FromArgb(172, 185, 217)
                ' The detail is upper-cased before comparison. Three cTotal rows with amounts 10,
                ' 20 and 5 would add 35 to dblTotal, while cZona rows are also highlighted green.
                Select Case UCase(.Cells(cDetalle).Value)
                    Case cTotal
                        dblTotal += .Cells(cImporte).Value
                    Case cMedia
                        dblMediaRueda += .Cells(cImporte).Value
                    Case cCompraRueda
                        dblCompraRueda += .Cells(cImporte).Value
                    Case cZona
                        dblZona += .Cells(cImporte).Value
                        .Cells(cDetalle).Style.BackColor = Color.LightGreen
                End Select
            End With
        Loop
        ' The reader is closed once every row has been added.
        dtrFacturas.Close()
    End Sub
End Class
