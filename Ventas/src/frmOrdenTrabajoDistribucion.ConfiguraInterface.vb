' Prepares the distribution work-order form for use. ConfiguraInterface places the form from the
' shared posicionFormulario, reads one shop row for the current client to set currency, decimals,
' VAT type and whether prices include VAT, then writes an adjusted position back into
' posicionFormulario. PosicionaFormularios runs reset, panel layout, data loading and grid and
' button setup in that order, then applies any positive price variations and sets help-button
' visibility. LimpiaVariables empties labels, grids and totals, and Paneles stacks alternative
' panels on shared locations so they can be swapped by visibility. Option Compare Text makes the
' profile string comparisons case-insensitive.
Option Compare Text

Imports ConexionBaseDatos
Imports Utilidades
Imports PermisosEmpleado
Imports PanelTactil
Imports Redimensionar
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports Comprobaciones
Imports System.Runtime.InteropServices
Imports Microsoft.Reporting.WinForms
Imports FormasPago
Imports Caja
Imports Aseguradoras
Imports Ventas_Clientes
Imports Productos
Imports Servicios
Imports Avisos
Imports Clientes
Imports Vehiculos

Imports ComprobacionQR
Imports EnvioEmail
Imports Agenda
Imports Tarifas
Imports ServicioCorreos
Imports Estadisticas
Imports EnvioMensajes
Imports SMS

Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    Private Sub ConfiguraInterface()

        dtpFecha.Value = Date.Now
        ' The grid's Top becomes 190 - 153 = 37.
        DataGridView1.Top = 190 - 153
        Me.Left = posicionFormulario.X
        Me.Top = posicionFormulario.Y
        Me.Width = posicionFormulario.ancho


        lblNomCif.Text = ""

        Dim consulta As String = "select  tiendas.idTienda, tiendas.codIGICliente, tiendas.nomCIF, Tiendas.tipoMoneda, impuestoIGIC, tiendas.codNegocio, Tiendas.tipoIvaCliente, tiendas.ivaIncluido from Tiendas"
        ' With no positive idCliente the query has no filter, and the first shop row returned is
        ' used; the shop filter is added only inside the client filter, e.g. idCliente 12 and
        ' tienda 3 give "where idCliente = 12 and idTienda = 3".
        If cliente.idCliente > 0 Then
            consulta = consulta & " where idCliente = " & cliente.idCliente
            If cliente.tienda > 0 Then
                consulta = consulta & " and idTienda = " & cliente.tienda
            End If
        End If

        Dim DTR As DataTableReader = cliente.ConsultaBD_DataTableReader(consulta)
        ' Only the first row is read; if none comes back, the currency fields keep their current
        ' values and lblNomCif stays empty.
        If DTR.Read Then
            Precios_Con_IVA_Incluido = DTR.Item("ivaIncluido")
            ' The decimal count is taken from the impuestoIGIC column, with 2 when it is null.
            decimalesMoneda = IIf(IsDBNull(DTR.Item("impuestoIGIC")), 2, DTR.Item("impuestoIGIC"))
            monedaTienda = IIf(IsDBNull(DTR.Item("tipoMoneda")), "€", DTR.Item("tipoMoneda"))
            idTipoIVA = IIf(IsDBNull(DTR.Item("tipoIvaCliente")), 1, DTR.Item("tipoIvaCliente"))
            ' Unlike monedaTienda, monedaCliente keeps tipoMoneda only when it is longer than one
            ' character, so a one-character value such as "$" falls back to "€".
            monedaCliente = If((Not IsDBNull(DTR.Item("tipoMoneda"))) AndAlso DTR.Item("tipoMoneda").ToString.Length > 1, DTR.Item("tipoMoneda"), "€")
            lblInfoMoneda.Text = If((Not IsDBNull(DTR.Item("tipoMoneda"))) AndAlso DTR.Item("tipoMoneda").ToString.Length > 1, "Tarifa del cliente en " & DTR.Item("tipoMoneda") & ". ", "Tarifa en €. ")
            lblNomCif.Text = If((Not IsDBNull(DTR.Item("codIGICliente"))) AndAlso DTR.Item("codIGICliente").ToString.Length > 1, DTR.Item("codIGICliente"), "")
            nomCIF = lblNomCif.Text
            Label21.Text = lblNomCif.Text
        End If

        DTR.Close()

        ' These headers depend on monedaCliente, so they must come after the shop row has been
        ' read.
        gridDetalles.Columns("PrecioCostoSinIVa").HeaderText = "P. Costo sin " & monedaCliente
        gridDetalles.Columns("PrecioUdSinIVA").HeaderText = "P. Unit. sin " & monedaCliente
        gridDetalles.Columns("totalSinIVA").HeaderText = "Total sin " & monedaCliente
        gridTotales.Columns("SinIVA").HeaderText = monedaCliente

        verPrecioCoste = False
        ' verPrecioCoste becomes True whenever the employees table returns any row; the column's
        ' value is not checked.
        DTR = cliente.ConsultaBD_DataTableReader("select econopuesto from empleados")
        If DTR.Read Then
            verPrecioCoste = True
        End If
        DTR.Close()

        ' Half the difference between outer and client width is the border thickness on each side,
        ' e.g. Width 1216 and ClientSize.Width 1200 give 8.
        Dim numMonitores As Integer = CInt((Me.Width - Me.ClientSize.Width) / 2)

        posicionFormulario.X = Me.Left + numMonitores
        ' Y adds the border, the whole non-client height and Panel2.Top, e.g. Top 100, border 8,
        ' Height minus ClientSize.Height 39 and Panel2.Top 60 give 207.
        posicionFormulario.Y = Me.Top + numMonitores + (Me.Height - Me.ClientSize.Height) + Panel2.Top
    End Sub

    Private Sub PosicionaFormularios()

        ' Reset runs first because it sets both variation globals to -1 and clears the grids
        ' before the later setup steps fill them.
        LimpiaVariables()
        Paneles()
        CargaDatosTienda()
        ConfiguraGrids()
        ConfiguraBotones()

        ' Only positive variations are copied and applied, so zero or negative values leave the
        ' globals at -1.
        If variacionNormal > 0 Then
            varNormalGlobal = variacionNormal
            VariacionPrecio()
        End If
        If variacionGrande > 0 Then
            varGrandeGlobal = variacionGrande
            VariacionPrecioGrande()
        End If

        If (Precios_Con_IVA_Incluido) Then
            gridDetalles.Columns("totalSinIVA").Visible = False
        End If

        gridTotales.Columns("IVAIncluido").Visible = False

        ' The YouTube button is placed on top of the help button, and both are made visible only
        ' under these conditions.
        cmdYoutube.Location = cmdAyuda.Location
        If servicioYoutube = "True" And (perfilEmpleadoActual = "Admin" Or perfilEmpleadoActual = "Ventas" Or perfilEmpleadoActual = "Taller") Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If
        ' A "Compras" setting shows both buttons for every profile.
        If servicioYoutube = "Compras" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the playlist that matches the current profile; any other profile opens nothing.
    ''' </summary>
    Private Sub cmdYoutube_Click(sender As System.Object, e As System.EventArgs)
        Select Case perfilEmpleadoActual
            Case "Admin"
                Dim Proceso As System.Diagnostics.Process = System.Diagnostics.Process.Start("https://www.youtube.com/playlist?list=EXAMPLE_PLAYLIST_1")
            Case "Ventas"
                Dim Proceso As System.Diagnostics.Process = System.Diagnostics.Process.Start("https://www.youtube.com/playlist?list=EXAMPLE_PLAYLIST_2")
            Case "Taller"
                Dim Proceso As System.Diagnostics.Process = System.Diagnostics.Process.Start("https://www.youtube.com/playlist?list=EXAMPLE_PLAYLIST_3")
        End Select
    End Sub

    Private Sub LimpiaVariables()

        ' -1 marks that no variation and no totals column are active yet.
        varGrandeGlobal = -1
        varNormalGlobal = -1
        Ultima_Columna_Modificada_En_Totales = -1

        lblNomCliente.Text = ""
        lblDirFact.Text = ""
        lblPobFact.Text = ""
        lblProvFact.Text = ""
        lblDirEntrega.Text = ""
        lblPobEntrega.Text = ""
        lblProvEntrega.Text = ""
        lblCif.Text = ""
        lblTelefono.Text = ""
        lblEmail.Text = ""

        frCliente.Visible = False

        dtpFecha.Value = Date.Now()

        Ventas_A_Distribuidor = False
        showPrecioCoste = False

        gridDetalles.Rows.Clear()

        frImpuestos.Visible = False
        frDatosEntregaCliente.Visible = False
        cmdDatosEnvio.Visible = False
        cmdDatosFact.Visible = False
        frInfoEstado.Visible = False
        lblInfoCambiosGuardados.Visible = False

        cmdEnviarEmail.Visible = False


        cmdImprimir.Visible = False
        cmdGuardar.Visible = False


        lblValIRPF.Text = ""
        txtIrpf.Text = ""
        lblValREquiv.Text = ""
        txtREquiv.Text = ""
        chkIRPF.Checked = False
        chkREquiv.Checked = False
        txtObservaciones.Text = ""
        frIrpfREquiv.Visible = False

        lblEstado.Text = "Estado: "
        ' The status suffix follows the employee profile; any other profile leaves just "Estado:
        ' ".
        Select Case perfilEmpleadoActual
            Case "Taller"
                lblEstado.Text = lblEstado.Text & " En curso."
            Case "Ventas"
                lblEstado.Text = lblEstado.Text & " Pendiente de facturar."
            Case "Admin"
                lblEstado.Text = lblEstado.Text & " Totalmente facturado."
            Case "Anulada"
                lblEstado.Text = lblEstado.Text & " Anulada."
        End Select

        lblInfo.Visible = False
        lblNumPresupuesto.Visible = False


        ' The totals grid is rebuilt as a single row with every cell set to zero, formatted with
        ' decimalesMoneda decimal places, a leading zero, parentheses for negatives and digit
        ' grouping.
        gridTotales.Rows.Clear()
        Dim fila As Integer = gridTotales.Rows.Add()
        For Each col As DataGridViewColumn In gridTotales.Columns
            gridTotales.Rows(0).Cells(col.Index).Value = FormatNumber(0, decimalesMoneda, TriState.True, TriState.True, TriState.True)
        Next

        ' The grid is left with exactly one empty row.
        DataGridView1.Rows.Clear() : DataGridView1.Rows.Add()

    End Sub
    Private Sub Paneles()

        '************* MOSTRAR U OCULTAR EL CONTENEDOR DE CLIENTES CUANDO ESCRIBES EN EL TEXTO
        lbClientes.Visible = False
        ' The client list drops just below the search box and stretches to the bottom of the
        ' billing panel, e.g. box Top 20 and Height 20 give Top 45, and a panel at Top 50 with
        ' Height 150 gives Height 155.
        lbClientes.Top = txtBuscaCliente.Top + txtBuscaCliente.Height + 5
        lbClientes.Left = txtBuscaCliente.Left
        lbClientes.Width = txtBuscaCliente.Width
        lbClientes.Height = frDatosFactCliente.Top + frDatosFactCliente.Height - lbClientes.Top

        ' The delivery panel sits over the billing panel so the two can be swapped by visibility;
        ' its size is matched further down.
        frDatosEntregaCliente.Location = frDatosFactCliente.Location
        frDatosEntregaCliente.Visible = False

        frSelProducto.Location = frSelItem.Location
        frSelProducto.Top = gridDetalles.Top
        frSelProducto.Visible = False

        ' Services and products share one grid area and one new-item button position.
        gridServicios.Location = gridProductos.Location
        gridServicios.Size = gridProductos.Size
        cmdNuevoServ.Location = cmdNuevoProd.Location

        gridDetalles.Rows.Clear()
        frInfoVenta.BackColor = Color.Transparent
        ' These panels use fixed coordinates, while their sizes follow frInfoVenta.
        frInfoEstado.Location = New System.Drawing.Point(10, 211)
        frInfoEstado.Size = frInfoVenta.Size
        frInfoEstado.BackColor = frInfoVenta.BackColor
        frInfoEstado.Visible = False
        frAddItem.Location = New System.Drawing.Point(632, 153)
        frAddItem.Size = frInfoVenta.Size
        frAddItem.BackColor = AColorVeryLightGray
        frInfoPagadas.Location = frInfoVenta.Location
        frInfoPagadas.Visible = False


        lblValIRPF.Left = lblirpf.Left + lblirpf.Width
        lblValREquiv.Left = lblREquiv.Left + lblREquiv.Width

        lblEnviado.Location = lblInfoCambiosGuardados.Location
        lblInfoPago.Left = frIrpfREquiv.Left + frIrpfREquiv.Width
        lblInfoPago.Top = frImpuestos.Top
        frObservaciones.Top = Panel3.Height - txtObservaciones.Top

        Button2.Visible = False
        cmdMoverObs.Visible = False

        cmdAbono.Visible = False
        ' The credit-note button shares the position of the invoice button and starts hidden.
        cmdAbono.Location = cmdPasarAFactura.Location

        ' Matching the size and repeating the location keeps the delivery panel fully over the
        ' billing panel.
        frDatosEntregaCliente.Size = frDatosFactCliente.Size
        frDatosEntregaCliente.Location = frDatosFactCliente.Location
        frDatosEntregaCliente.Visible = False

    End Sub

End Class
