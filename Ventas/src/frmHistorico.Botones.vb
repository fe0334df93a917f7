' Button handlers for the sales-history form. Each search button first clears the other search
' criteria (invoice number, client text, payment-form combo, state highlight), then either runs
' Busca_Factura directly or shows the frFechas frame, with its Tag marking the kind of search. The
' other handlers print the selected document, turn a service order into a new invoice, or delete
' an invoice. A deletion then removes its tax registrations and sends the electronic-invoice
' record through whichever of Ticketbai or VeriFactu is active. The handlers share the current
' row's idServicio, idCliente, nombreCliente and tipoDocumento.
Imports System.Data.SqlClient
Imports ConexionBD.ConexionBD
Imports ConexionBD.Seguridad
Imports Utilidades.Utilidades1
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports PermisosEmpleado.Permisos
Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    Dim conexionBDLocal As ConexionBD.ConexionBD
    Dim Utilidades As Global.Utilidades.Utilidades1
    ''' <summary>
    ''' posX and posY are offsets added to the form and Panel3 position when a screen point is
    ''' worked out for the invoice-conversion dialog.
    ''' </summary>
    Dim posX As Integer
    Dim posY As Integer
    Dim idCliente As Long
    Dim nombreCliente As String
    ''' <summary>
    ''' Holds the state filter chosen with the state buttons. An empty string means no state filter,
    ''' and every other search handler resets it to that.
    ''' </summary>
    Dim estadoSeleccionado As String

    ''' <summary>
    ''' Friend so other parts of the partial class can set the id of the selected service. Printing,
    ''' conversion and status updates all act on this id.
    ''' </summary>
    Friend idServicio As Long

#Region "Click Buscar Factura"

    Private Sub cmdBuscarFactura_Click(sender As Object, e As EventArgs) Handles cmdBuscarFactura.Click
        Me.txtBuscaCliente.Text = ""

        Me.cmdPendientes.BackColor = Color.White
        Me.cmdPagados.BackColor = Color.White
        Me.cmdParciales.BackColor = Color.White
        Me.cmdDevueltos.BackColor = Color.White
        Me.estadoSeleccionado = ""

        Me.cbFormasPago.Text = ""

        ' The number needs more than 9 characters, so "123456789" is rejected and "1234567890" is
        ' accepted.
        If Me.txtNumFactura.Text.Length > 9 Then
            Busca_Factura(True, False)
        Else
            MsgBox("El numero de factura debe contener al menos 10 dígitos.", MsgBoxStyle.Exclamation, "Atención")
            txtNumFactura.Focus()
        End If

    End Sub

#End Region

#Region "Click Buscar por Estados"

    Private Sub cmdEstados_Click(sender As Object, e As EventArgs) Handles cmdEstados.Click

        Me.txtNumFactura.Text = ""

        Me.txtBuscaCliente.Text = ""
        Me.cbFormasPago.Text = ""
        Me.cmdPendientes.BackColor = Color.White
        Me.cmdPagados.BackColor = Color.White
        Me.cmdParciales.BackColor = Color.White
        Me.cmdDevueltos.BackColor = Color.White
        ' Works as a toggle. Choosing a new state highlights it and stores it, while choosing the
        ' stored state again clears the filter and leaves every button white.
        If Me.estadoSeleccionado <> sender.SelectedItem.ToString() Then
            sender.BackColor = Color.Yellow
            Me.estadoSeleccionado = sender.SelectedItem.ToString()
        Else
            Me.estadoSeleccionado = ""
        End If

        ' An empty Tag marks a state search, unlike the "Fecha" Tag set by the date button.
        Me.frFechas.Tag = ""
        Me.frFechas.Visible = True

    End Sub

#End Region

#Region "Click Buscar por Fecha"

    Private Sub cmdFechas_Click(sender As Object, e As EventArgs) Handles cmdFechas.Click
        Me.txtNumFactura.Text = ""

        Me.txtBuscaCliente.Text = ""
        Me.cmdPendientes.BackColor = Color.White
        Me.cmdPagados.BackColor = Color.White
        Me.cmdParciales.BackColor = Color.White
        Me.cmdDevueltos.BackColor = Color.White
        Me.estadoSeleccionado = ""

        Me.frFechas.Tag = "Fecha"
        Me.frFechas.Visible = True

    End Sub

#End Region

#Region "Click Buscar por Cliente"

    Private Sub cmdBuscarCliente_Click(sender As Object, e As EventArgs) Handles cmdBuscarCliente.Click

        Me.txtNumFactura.Text = ""

        Me.cmdPendientes.BackColor = Color.White
        Me.cmdPagados.BackColor = Color.White
        Me.cmdParciales.BackColor = Color.White
        Me.cmdDevueltos.BackColor = Color.White
        Me.estadoSeleccionado = ""

        Me.cbFormasPago.Text = ""
        Me.frFechas.Tag = ""
        ' The client search also goes through the date frame, with an empty Tag like the state
        ' search.
        Me.frFechas.Visible = True

    End Sub

#End Region

#Region "Click Ir a Caja"

    Private Sub cmdIrCaja_Click(sender As Object, e As EventArgs) Handles cmdIrCaja.Click
        Me.frRegistroAlbaranes.Visible = True
        Me.frPagos.Visible = True
    End Sub

#End Region

#Region "Click Devolucion"

    Private Sub cmdDevoluciones_Click(sender As Object, e As EventArgs) Handles cmdDevoluciones.Click
        ' The second argument True asks Busca_Factura for returns, where the invoice-number button
        ' passes False.
        Busca_Factura(True, True)
    End Sub

#End Region

#Region "Click Imprimir"

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click

        ' TALLER documents use the workshop report class, which takes 0 as its last argument. All
        ' other document types use the sales report class, which takes False.
        If Me.tipoDocumento = TALLER Then
            Dim r = New MostrarReportTalleres(conexionBDLocal, TALLER, idServicio, "", Principal.PasswordEmpleado, 0)
        Else
            Dim r = New ImpresionVentas.MostrarReport(conexionBDLocal, Me.tipoDocumento, idServicio, "", Principal.PasswordEmpleado, False)
        End If
    End Sub

#End Region

    Private Sub gridVentas_DoubleClick(sender As Object, e As EventArgs) Handles gridVentas.DoubleClick
        ' Double-clicking a row prints the document kept in the form's current fields rather than
        ' reading the grid row again.
        ImprimirFactura(conexionBDLocal, Utilidades, tipoDocumento, idServicio, nombreCliente, idCliente)

    End Sub

#Region "Pasar A Factura"

    Private Sub btnPasarAFactura_Click(sender As Object, e As EventArgs) Handles btnPasarAFactura.Click
        ' A DBNull state becomes "" so CStr does not fail, and only the cell value is lowercased
        ' before it is compared with BORRADOR.
        Dim estadoFactura As String = CStr(IIf(IsDBNull(gridVentas.CurrentRow.Cells(C_ESTADO).Value), "", gridVentas.CurrentRow.Cells(C_ESTADO).Value))
        Dim punto As Point
        If LCase(estadoFactura) <> BORRADOR Then
            punto.X = Me.Left + posX + Panel3.Left
            punto.Y = Me.Top + posY + Panel3.Top
            Dim frApCliente As New frPasarAFactura(conexionBDLocal, Utilidades, lblCliente.Text, Me.idServicio, lblImporte.Text, EsVentas)
            If frApCliente.ShowDialog() = DialogResult.OK Then
                ' A new sale number is taken before the conversion. If
                ' convertirOrdenTrabajo_Factura returns False, nothing after it runs.
                Dim numeronuevo As Long = Principal.ObtenerNumVenta(conexionBDLocal, CLIENTES, True)
                If Principal.convertirOrdenTrabajo_Factura(conexionBDLocal, idServicio, numeronuevo, VENTAS, Principal.EmpleadoActual, frApCliente.dtpFechaFactura.Value) Then
                    Dim g As New frmAccionesGuardar(conexionBDLocal, Utilidades, CLIENTES, numeronuevo, idCliente, Me.lblImporte.Text, nombreCliente, Principal.EmpleadoActual, False, False, 0, 0, False)
                    Dim result = g.ShowDialog()
                    g.Dispose()
                    ' Only after the new invoice is saved is the original order marked as
                    ' completed in the TALLER table. The grid is then reloaded without the number
                    ' search.
                    cambiarEstadoOriginalNuevoVentas(idServicio, TALLER)
                    Me.Busca_Factura(False, False)
                    Me.frDatos.Visible = True
                End If
            End If
            frApCliente.Dispose()
        Else
            MsgBox("La factura no es válida.", MsgBoxStyle.Exclamation, "Atención")
        End If
    End Sub

    ''' <summary>
    ''' The table defaults to VENTAS and becomes TALLER when estado is TALLER. The new state is
    ''' COMPLETADO in both cases, and only the row whose C_ID equals idServicio is updated.
    ''' </summary>
    Private Sub cambiarEstadoOriginalNuevoVentas(ByVal idServicio As Long, ByVal estado As String)

        Dim tabla = VENTAS
        Dim estadoNuevo = ""
        estadoNuevo = COMPLETADO

        If estado = TALLER Then
            tabla = TALLER
            estadoNuevo = COMPLETADO
        End If


        conexionBDLocal.Update_BD_Local(tabla, estadoNuevo, C_ID & "=" & idServicio)

    End Sub

#End Region


#Region "BorrarFactura"

    Private Sub btBorrarFactura_Click(sender As Object, e As EventArgs) Handles btBorrarFactura.Click
        ' An incomplete client record for the active electronic system stops the deletion before
        ' the confirmation prompt is shown.
        If Principal.TicketbaiActivado Then
            If ClienteIncompletoTicketbai(idCliente) Then Exit Sub
        End If

        If Principal.VeriFactuActivado Then
            If ClienteIncompletoVeriFactu(idCliente) Then Exit Sub
        End If

        Dim res As MsgBoxResult
        res = MsgBox(msgBorrarFactura, MsgBoxStyle.OkCancel, msgCaption)
        If res = MsgBoxResult.Ok Then
            ' The id to delete comes from the grid's current row, not from idServicio.
            BorrarFactura(tipoDocumento, CLng(gridVentas.CurrentRow.Cells(C_ID).Value))
            Me.Busca_Factura(False, False)

        End If
    End Sub

    ''' <summary>
    ''' numFact starts at 0 and is handed to BorrarVenta. Nothing else runs unless BorrarVenta
    ''' returns True, and the value numFact then holds drives the Hacienda, VeriFactu and sending
    ''' steps.
    ''' </summary>
    Private Sub BorrarFactura(estado As String, IdVenta As Long)
        Dim numFact As Long = 0

        If BorrarVenta(estado, IdVenta, numFact) Then

            BorrarRegistroHacienda(estado, IdVenta, numFact)

            BorrarFacturaVeriFactu(estado, numFact)

            ' Because of the ElseIf, Ticketbai wins when both systems are active, so at most one
            ' submission is made. Only CLIENTES and TICKETS documents are sent, and TICKETS ones
            ' go as a boleta.
            If Principal.TicketbaiActivado Then
                If estado = CLIENTES Or estado = TICKETS Then
                    Dim esBoleta As Boolean = False
                    If estado = TICKETS Then esBoleta = True
                    EnviarTicketBai(numFact, esBoleta)
                End If
            ElseIf Principal.VeriFactuActivado Then
                If estado = CLIENTES Or estado = TICKETS Then
                    Dim esBoletaVF As Boolean = False
                    If estado = TICKETS Then esBoletaVF = True
                    EnviarVerifactu(numFact, esBoletaVF)
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Works in two phases. It first takes the next consecutive number and stores an
    ''' electronic-invoice record that links it to numeronuevo. It then sends the record only when
    ''' the Ticketbai button is enabled, there is internet, and the certificate key and name are
    ''' non-empty; otherwise the record is marked pending.
    ''' </summary>
    Public Sub EnviarTicketBai(ByVal numeronuevo As Long, ByVal esboleta As Boolean)
        Dim cn As ConexionNet = New ConexionNet(conexionBDLocal.conexion)
        Dim enStandBy As Boolean = False
        Dim imprimirfacturas As Boolean = False
        Dim numerofactura As Long = 0
        If Principal.TicketbaiActivado Then

            numerofactura = FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(cn)

            FuncionesComunes.GuardarFacturaElectronica(cn, esboleta, numerofactura, numeronuevo)

        End If

        If Principal.TicketbaiActivado Then
            If Principal.MostrarBotonTicketBai And Principal.TieneConexionAInternet() And FuncionesComunes.claveCertificadoTicketbai.Length > 0 And FuncionesComunes.NombrecertificadoTicketbai.Length > 0 Then

                If enStandBy = False Then
                    Dim efe As EnviarFacturaPV_F = New EnviarFacturaPV_F(cn, CStr(numeronuevo), esboleta)
                    efe.Enviar()
                End If
            Else
                FuncionesComunes.PonerEstadoPendiente(cn)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same two-phase flow as EnviarTicketBai but uses the VeriFactu flags, certificate
    ''' fields, sender class and pending-state call.
    ''' </summary>
    Public Sub EnviarVerifactu(ByVal numeronuevo As Long, ByVal esboleta As Boolean)
        Dim cn As ConexionNet = New ConexionNet(conexionBDLocal.conexion)
        Dim enStandBy As Boolean = False
        Dim imprimirfacturas As Boolean = False
        Dim numerofactura As Long = 0
        If Principal.VeriFactuActivado Then

            numerofactura = FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(cn)

            FuncionesComunes.GuardarFacturaElectronica(cn, esboleta, numerofactura, numeronuevo)

        End If

        If Principal.VeriFactuActivado Then
            If Principal.MostrarBotonVeriFactu And Principal.TieneConexionAInternet() And FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then

                If enStandBy = False Then
                    Dim efe As EnviarFacturaVF_F = New EnviarFacturaVF_F(cn, CStr(numeronuevo), esboleta)
                    efe.Enviar()
                End If
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(cn)
            End If
        End If

    End Sub

#End Region

End Class
