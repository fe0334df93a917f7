Imports System.Data.OleDb

''' <summary>The till options' buttons: opening cash, returns, expenses, customer, the tops and the option boxes.</summary>
Partial Public Class frmOpcionesCaja

    ''' <summary>
    ''' Holds the Name of the last top button pressed, and CargarTop compares it with the button
    ''' names. While it is empty, CargarTop takes the product branch: it matches neither the
    ''' customer nor the service name, so the service parameter is False.
    ''' </summary>
    Private _tipoTop As String = ""

    ''' <summary>The asked quantity goes with the code mode; a line per unit with the other modes.</summary>
    Private Sub MuestraOcultaPanelModificarUnidadVentaSegunModoPantalla()
        ' The quantity prompt and the scale option are shown only in code-bar mode.
        chkPideCantidad.Visible = optCodBarras.Checked
        chkBalanza.Visible = optCodBarras.Checked
    End Sub

    Private Sub MuestraOcultaPanelLineaPorUnidadSegunModoCaja()
        ' Shown in every mode except code-bar, which is the opposite of the two boxes above.
        chkLineaPorUnidad.Visible = Not optCodBarras.Checked
    End Sub

    ''' <summary>
    ''' Both helpers depend only on optCodBarras. It fires for the radio being unchecked and for the
    ''' one being checked, so it runs twice per switch, and both runs give the same result.
    ''' </summary>
    Private Sub ModoCambiado(sender As Object, e As EventArgs) Handles optClasica.CheckedChanged, optTactil.CheckedChanged, optCodBarras.CheckedChanged
        MuestraOcultaPanelModificarUnidadVentaSegunModoPantalla()
        MuestraOcultaPanelLineaPorUnidadSegunModoCaja()
    End Sub

    Private Sub chkPideCantidad_CheckedChanged(sender As Object, e As EventArgs) Handles chkPideCantidad.CheckedChanged
        ' PantallaInicial clears _initialized while it sets the boxes, so loading the stored value
        ' does not save it straight back.
        If Not _initialized Then Return
        AppState.PideCantidad = chkPideCantidad.Checked
        ' Stored as "S" or "N". The in-memory flag is updated first, so the till uses the new
        ' value even before the next load.
        AppState.GrabarOpcion("PideCantidad", If(chkPideCantidad.Checked, "S", "N"))
    End Sub

    Private Sub chkLineaPorUnidad_CheckedChanged(sender As Object, e As EventArgs) Handles chkLineaPorUnidad.CheckedChanged
        If Not _initialized Then Return
        ' PantallaInicial reads this same AppState flag back into chkLineaPorUnidad, so the two
        ' stay paired.
        AppState.IsCashOnly = chkLineaPorUnidad.Checked
        AppState.GrabarOpcion("LineaPorUnidad", If(chkLineaPorUnidad.Checked, "S", "N"))
    End Sub

    Private Sub slCadTarjetaRegalo_Scroll(sender As Object, e As EventArgs) Handles slCadTarjetaRegalo.Scroll
        ' Neither slider handler checks _initialized. The value is saved on every scroll step.
        lblDiasTarjetaRegalo.Text = slCadTarjetaRegalo.Value & " días"
        AppState.GrabarOpcion("DiasCanjeTarjetaRegalo", CStr(slCadTarjetaRegalo.Value))
    End Sub

    Private Sub slDiasCad_Scroll(sender As Object, e As EventArgs) Handles slDiasCad.Scroll
        lbldiasCad.Text = slDiasCad.Value & " días"
        AppState.GrabarOpcion("DiasPagoTickets", CStr(slDiasCad.Value))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Shares cmd_Salir's handler, so both buttons close the form with the same DialogResult.
        CloseOnSalirClick(sender, e)
    End Sub

    ''' <summary>
    ''' The cash the till opens with (030's dialog). It is kept as the balance the next closing starts
    ''' from (saldocaja, after the last closing of this till).
    ''' </summary>
    Private Sub cmdCajaInicial_Click(sender As Object, e As EventArgs) Handles cmdCajaInicial.Click
        Dim dlg As New ConteoCierreCaja.frmCajaInicial(AppState.Database, AppState.GestorLic, AppState.NumberFormat)
        ' Cancelling the dialog writes nothing.
        If dlg.ShowDialog() <> DialogResult.OK Then Return
        Dim numcierre As Object = AppState.Database.ConsultaBD_Rapida("SELECT numcierre FROM numcierre_" & AppState.GestorLic.disco_num & AppState.GestorLic.proc, 0)
        Dim ultimoCierre As Object = AppState.Database.ConsultaBD_Rapida("SELECT MAX(num_cierre) FROM cierrecaja", 0)
        ' OleDb parameters are positional, so the four AddWithValue calls must follow the order of
        ' the ? marks.
        Using cmd As New OleDbCommand("INSERT INTO saldocaja (fecha, numcierre, num_cierre, saldo) VALUES (?, ?, ?, ?)", AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", Date.Today)
            cmd.Parameters.AddWithValue("?", CLng(numcierre))
            cmd.Parameters.AddWithValue("?", CLng(ultimoCierre))
            ' The amount entered in the dialog is stored as the balance, next to today's date and
            ' the two closing numbers read above.
            cmd.Parameters.AddWithValue("?", dlg.campoSalida)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The return of a closed sale: the sale picked goes back to the till to be credited.</summary>
    Private Sub cmdDevolucion_Click(sender As Object, e As EventArgs) Handles cmdDevolucion.Click
        Dim dlg As New frmSeleccionVentasCerradas(Location, Size, cmdDevolucion.Text, False, False)
        If dlg.ShowDialog() <> DialogResult.OK Then Return
        ' The caller reads VentaModificar, esBoleta and Accion after ShowDialog returns OK, so all
        ' three are set before closing.
        VentaModificar = dlg.Valor
        esBoleta = dlg.tipoVenta = AppState.cod_boleta
        Accion = "abono"
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cmdGastos_Click(sender As Object, e As EventArgs) Handles cmdGastos.Click
        Gastos.frmAltaGastos.Instance(AppState.Database, AppState.GestorLic).ShowDialog()
    End Sub

    ''' <summary>Another customer for the sale (the till shows their notes).</summary>
    Private Sub cmdObservaciones_Click(sender As Object, e As EventArgs) Handles cmdObservaciones.Click
        Dim dlg As New frmSelClienteFactura(Location, Size, _empleado)
        If dlg.ShowDialog() <> DialogResult.OK Then Return
        ' Only the customer code is passed back. The caller acts on Accion "cambiarCliente".
        ClienteMostrar = dlg.iClienteSel.Codigo
        Accion = "cambiarCliente"
        DialogResult = DialogResult.OK
        Close()
    End Sub

#Region "Tops"
    Private Sub cmdTop_Click(sender As Object, e As EventArgs) Handles cmd_TopClientes.Click, cmd_TopProductos.Click, cmd_TopServicios.Click
        ' One handler serves all three top buttons. The sender's Name tells CargarTop which
        ' ranking to build, and only the matching info label is shown.
        _tipoTop = CType(sender, Button).Name
        lblTopInfoClientes.Visible = sender Is cmd_TopClientes
        lblTopInfoProductos.Visible = sender Is cmd_TopProductos
        lblTopInfoServ.Visible = sender Is cmd_TopServicios
        ' A reversed range is reset to the month before the end date. For example, from 10 Mar and
        ' to 5 Feb becomes from 5 Jan and to 5 Feb.
        If dtpdesdeTop.Value > dtphastaTop.Value Then dtpdesdeTop.Value = dtphastaTop.Value.AddMonths(-1)
        CargarTop()
        ' The grid is filled first. tmrTop shows the panel on its first tick, after this handler
        ' has returned.
        tmrTop.Enabled = True
    End Sub

    Private Sub cmdActualizarTop_Click(sender As Object, e As EventArgs) Handles cmdActualizarTop.Click
        CargarTop()
    End Sub

    Private Sub cmdSalirTop_Click(sender As Object, e As EventArgs) Handles cmdSalirTop.Click
        ' The panel is hidden on tmrTopBaja's first tick rather than at once.
        tmrTopBaja.Enabled = True
    End Sub

    Private Sub tmrTop_Tick(sender As Object, e As EventArgs) Handles tmrTop.Tick
        ' The timer is switched off first, so it acts once per start.
        tmrTop.Enabled = False
        frTop.Visible = True
        frTop.BringToFront()
    End Sub

    Private Sub tmrTopBaja_Tick(sender As Object, e As EventArgs) Handles tmrTopBaja.Tick
        tmrTopBaja.Enabled = False
        frTop.Visible = False
    End Sub

    ''' <summary>The 20 customers who spent most, or the 20 products or services sold most, between the two dates.</summary>
    Private Sub CargarTop()
        Dim sql As String
        ' Customers are ranked by the summed amount. Products and services are ranked by the
        ' summed quantity.
        If _tipoTop = cmd_TopClientes.Name Then
            sql = "SELECT TOP 20 SUM(d.Importe) AS unidades, c.Nombre AS nombre, f.Cliente AS codigo FROM (FacturasABono_Det d INNER JOIN FacturasABono f ON f.IdFactura = d.IdFactura) " &
                  "INNER JOIN Clientes c ON c.Codigo = f.Cliente WHERE f.FechaFactura >= ? AND f.FechaFactura < ? GROUP BY f.Cliente, c.Nombre ORDER BY SUM(d.Importe) DESC"
        Else
            sql = "SELECT TOP 20 SUM(d.Cantidad) AS unidades, d.Denominacion AS nombre, d.Codigo AS codigo FROM (FacturasABono_Det d INNER JOIN FacturasABono f ON f.IdFactura = d.IdFactura) " &
                  "INNER JOIN Producto p ON p.Codigo = d.Codigo WHERE f.FechaFactura >= ? AND f.FechaFactura < ? AND p.Bien_Servicio = ? GROUP BY d.Codigo, d.Denominacion ORDER BY SUM(d.Cantidad) DESC"
        End If
        ' The grid is cleared before every reload, so pressing update again does not add duplicate
        ' rows.
        gridTops.Rows.Clear()
        Using cmd As New OleDbCommand(sql, AppState.Database.conexion)
            cmd.Parameters.AddWithValue("?", dtpdesdeTop.Value.Date)
            ' The end bound is the day after the to date, used with a strict <, so sales at any
            ' time on the to date count. For example, to 5 Feb gives < 6 Feb 00:00.
            cmd.Parameters.AddWithValue("?", dtphastaTop.Value.Date.AddDays(1))
            ' This third parameter exists only in the product/service query: True for services,
            ' False for products. It must come after the two dates.
            If _tipoTop <> cmd_TopClientes.Name Then cmd.Parameters.AddWithValue("?", _tipoTop = cmd_TopServicios.Name)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                While dr.Read
                    ' The query aliases fix the column order: total, name, code.
                    gridTops.Rows.Add(dr("unidades"), dr("nombre"), dr("codigo"))
                End While
            End Using
        End Using
    End Sub
#End Region

End Class
