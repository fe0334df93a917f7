' Builds SQL text from a sales document number and the connection's client and shop settings to
' summarize that document's service lines and total its value. CargarResumenServiciosCliente
' groups the lines by service code and binds the result to a grid. TotalFacturaAlbaran sums price
' times hco, switching to the latest modification's lines when one exists. Option Compare Text
' makes the comparisons with "Proformas" and "Albaranes" case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing
Imports Utilidades.Almacen
Imports ConexionBD

Imports System.Net.Mail

Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Net.NetworkInformation

Imports ServicioCorreos.ServicioCorreos
Imports Utilidades.Serializacion

Partial Public Module Principal

    ''' <summary>
    ''' Module-wide flag; when set, CargarResumenServiciosCliente replaces its client subquery with
    ''' a joined SELECT over the same tables.
    ''' </summary>
    Friend ConsultaServiciosPorTipo As Boolean

#Region "Resumen Financiero"

    Friend Sub CargarResumenServiciosCliente(bd As ConexionBD.ConexionBD, tablaVentas As String, numFacturaVenta As Int64, dgvResumen As DataGridView)

        ' The line table name is columnaOrden & "sventas": "ordensventas" by default and
        ' "numlineasventas" for Proformas, which also renames the unit and service column aliases.
        Dim columnaOrden As String = "orden"
        Dim columnaUnidades As String = "unidades"
        Dim columnaServicios As String = "servicios"
        If tablaVentas = "Proformas" Then
            columnaOrden = "numlinea"
            columnaUnidades = "unidadesproforma"
            columnaServicios = "serviciosproforma"
        End If

        Dim consulta As String = ""
        Dim filtroCliente As String = ""
        If bd.idCliente > 0 Then
            filtroCliente = filtroCliente & " and idcliente=" & bd.idCliente
            ' The shop filter is applied only inside the client branch, so a shop set without a
            ' client filters nothing.
            If bd.tienda > 0 Then
                filtroCliente = filtroCliente & " and idtienda=" & bd.tienda
            End If
        End If
        ' Keeps only documents whose client matches, and is empty when no client is set.
        Dim subconsulta As String = If(bd.idCliente > 0, "and numfacturaventa in (select numfacturaventa from " & tablaVentas & " where idcliente=" & bd.idCliente & ")", "")
        If ConsultaServiciosPorTipo Then
            subconsulta = "SELECT dv.Cantidad as " & columnaServicios & ", dv.hco as unidades, dv.Codigo FROM " & tablaVentas & " d join " & columnaOrden & "sventas dv on dv.numfacturaventa=d.numfacturaventa"
        End If

        consulta = "SELECT dv.codigo as familias, sum(dv.cantidad) as " & columnaServicios & ", sum(dv.hco) as " & columnaUnidades & ", sum(dv.hco*pventa) as pventa FROM " & tablaVentas & " d join " & columnaOrden & "sventas dv on dv.numfacturaventa=d.numfacturaventa join servicios s on dv.codigo=s.codigo where 1=1" & filtroCliente & " " & subconsulta & " and d.numfacturaventa=" & numFacturaVenta
        If bd.idCliente > 0 Then
            consulta = consulta & " and d.idcliente=" & bd.idCliente
            If bd.tienda > 0 Then
                consulta = consulta & " and d.idtienda=" & bd.tienda
            End If
        End If
        ' One row per service code, with the largest total quantity first.
        consulta = consulta & " group by dv.codigo order by sum(dv.cantidad) desc"

        Dim tablaResumen As DataTable = bd.ConsultaBD_DataTable(consulta)
        dgvResumen.DataSource = tablaResumen
    End Sub

    ''' <summary>
    ''' Sums pventa*hco over the document's lines; TipoVenta picks the line table and whether a
    ''' later modification replaces the original lines.
    ''' </summary>
    Public Function TotalFacturaAlbaran(numFactura As Long, TipoVenta As String, bd As ConexionBD.ConexionBD) As Double

        Dim esProforma As Boolean = False
        Dim total As Double = 0.0#

        ' Any TipoVenta other than Proformas reads the sventas lines.
        Dim camposLineas As String = "sventas"
        If TipoVenta = "Albaranes" Then
            camposLineas = "sventas"
        ElseIf TipoVenta = "Proformas" Then
            camposLineas = "sventasproforma"
            esProforma = True
        End If

        Dim consulta As String = "Select SUM(pventa*hco) as Total from " & camposLineas & " a join numfacturaventas n on n.numfacturaventa=a.numfacturaventa where n.numfacturaventa=" & numFactura


        Dim numDocumento As String = numFactura
        If TipoVenta = "Proformas" Or TipoVenta = "Albaranes" Then
            ' When a modification number above zero exists, lines come from sventasproforma by
            ' nummodificacion, with esproforma 1 for Proformas and 0 for Albaranes separating the
            ' two kinds.
            Dim numModificacion As Long = ObtenerNumUltimaModificacion(bd, numFactura, esProforma)
            If numModificacion > 0 Then
                numDocumento = numModificacion
                camposLineas = "sventasproforma"
                consulta = "Select SUM(pventa*hco) as Total from " & camposLineas & " a join numfacturaventasproforma n on n.nummodificacion=a.nummodificacion where n.nummodificacion=" & numModificacion
                If TipoVenta = "Proformas" Or TipoVenta = "Albaranes" Then consulta = consulta & " and a.esproforma=" & If(esProforma, "1", "0")
            End If
        End If
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            ' SUM over no matching lines yields NULL, which is mapped to 0.0.
            total = IIf(IsDBNull(lector("Total")), 0.0#, lector("Total"))
        End If
        lector.Close()

        Return total

    End Function

#End Region


End Module
