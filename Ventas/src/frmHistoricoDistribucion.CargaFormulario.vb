' Prepares a history form with a results grid, a date range, a payment-method combo and several
' panels that share one screen area. Load first reads one configuration flag.
' MostrarInformacionFacturaUltimas then sets the key-help text, window geometry, a default date
' range and the panel layout. CargarFormasPago fills the combo, and Load applies date, help-button
' and visibility overrides by tipoGestion and country. conn and tipoGestion are read but not
' assigned in this class, so both must be set before Load runs, and the shared instancia is reset
' when the form closes.
Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    Dim conn As ConexionBD.ConexionBD
    Dim tipoGestion As String
    ''' <summary>
    ''' Reset to Nothing on FormClosing, so it only ever refers to a form that has not yet closed.
    ''' </summary>
    Private Shared instancia As frmHistoricoDistribucion
    ''' <summary>
    ''' Screen point of frDatos's top-left corner, built from the window position, border sizes and
    ''' panel offsets.
    ''' </summary>
    Private posicion As Point
    Dim anchoBarraVertical As Integer
    Dim AltoBarraVertical As Integer
    Dim ExcluirFechaFinEmpleado As Boolean


    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmConsultaFacturas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        instancia = Nothing
    End Sub

    ''' <summary>
    ''' Order matters here. ExcluirFechaFinEmpleado must be read before
    ''' MostrarInformacionFacturaUltimas, which picks the Mimevex text from it. That call also sets
    ''' the default dates and panel visibility that the steps below override.
    ''' </summary>
    Private Sub frmConsultaFacturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Obtiene si se deben excluir fechas de emplados si son menores que la fecha fin
        ExcluirFechaFinEmpleado = CBool(Concesionario.ConfiguracionBD.Buscar("ExcluirFechaFinEmpleado", conn))

        Call MostrarInformacionFacturaUltimas()

        'Primero cargamos las formas de pago disponibles
        Call CargarFormasPago()

        ' For habitual, dtpDesde becomes now while dtpHasta stays at now from
        ' MostrarInformacionFacturaUltimas, so the range covers only the current moment; otherwise
        ' marcarFechas sets both ends from the access checks.
        If Concesionario.habitual = True Then
            dtpDesde.Value = Date.Now
        Else
            Call marcarFechas(ComprobarAcceso_fechas, ComprobarAcceso_fechasHasta)
        End If

        ' The video button takes the help button's spot, and both get Boleano_si only for these
        ' three tipoGestion values in Spain or France.
        cmdYoutube.Location = cmdAyuda.Location
        If Empresa.pais = ClsPermisosEmpleado.PAIS_ESPAÑA And (tipoGestion = MIVEREN Or tipoGestion = EvvaNex Or tipoGestion = SolvorioMiveren) Then
            cmdAyuda.Visible = Boleano_si
            cmdYoutube.Visible = Boleano_si
        End If
        If Empresa.pais = ClsPermisosEmpleado.PAIS_FRANCIA And (tipoGestion = MIVEREN Or tipoGestion = EvvaNex Or tipoGestion = SolvorioMiveren) Then
            cmdAyuda.Visible = Boleano_si
            cmdYoutube.Visible = Boleano_si
        End If
        ' This overrides the Boleano_no that MostrarInformacionFacturaUltimas gave
        ' frRegistroAlbaranes, but only for ValvoTia and ixtera.
        If tipoGestion = ValvoTia Or tipoGestion = ixtera Then
            frOrdenTrabajo.Visible = Boleano_si
            frFiltros.Visible = Boleano_si
            frDatos.Visible = Boleano_si
            frRegistroAlbaranes.Visible = Boleano_si
            Label23.Visible = Boleano_si
        End If


        Label23.ForeColor = Color.RoyalBlue

        ' Panel3 sits below Panel1 and Panel2 below both, with one constante_10 gap in total. With
        ' heights 100 and 200, Panel3.Top is 100+constante_10, Panel2.Top is 300+constante_10, and
        ' Panel2 touches Panel3's bottom.
        Panel3.Top = Panel1.Height + constante_10
        Panel2.Top = Panel1.Height + Panel3.Height + constante_10
    End Sub


    Private Sub CargarFormasPago()

        Dim ConsultaFormasPago As String = ConsultaFormasPagoActivas
        ' The tienda filter is added only inside the idCliente check, so a positive tienda with
        ' idCliente 0 is ignored.
        If conn.idCliente > 0 Then
            ConsultaFormasPago &= " AND idcliente=" & conn.idCliente
            If conn.tienda > 0 Then ConsultaFormasPago &= " AND tienda=" & conn.tienda
        End If
        Dim tblFormasPago As DataTable = conn.ConsultaBD_DataTable(ConsultaFormasPago)
        ' Added after the query so it comes last; DataRow values go by column position, so the
        ' first column gets the text and the second gets 0.
        tblFormasPago.Rows.Add("A pendiente", 0)
        cbFormasPago.DataSource = tblFormasPago
        cbFormasPago.ValueMember = TextoIdFormasPagos
        cbFormasPago.DisplayMember = TextoDescripcionFormasPago
    End Sub


    Private Sub MostrarInformacionFacturaUltimas()
        ' Default text, kept for any tipoGestion not matched below.
        lblInfoUltimas.Text = "Enter buscar, C consultora, O orden, S servicio, A albarán, T tarjeta, Moto y Casos especiales"
        Select Case tipoGestion
            Case EvvaNex
                lblInfoUltimas.Text = "Enter buscar, O orden, A albarán, T tarjeta, C consultora, M compra y Moto"
            Case MIVEREN
                lblInfoUltimas.Text = "Enter buscar, O orden, A albarán, T tarjeta, C consultora, M compra y Moto"
            Case SolvorioMiveren
                lblInfoUltimas.Text = "Enter buscar, O orden, A albarán, T tarjeta, C consultora, M compra y Moto"
            Case Mimevex
                lblInfoUltimas.Text = "Enter buscar, A albarán, F factura, T tarjeta, O orden, M consignación y Moto"
                ' This replaces the Mimevex text set just above.
                If ExcluirFechaFinEmpleado Then lblInfoUltimas.Text = "Enter buscar, A albarán, F factura, T tarjeta, O orden, Cambio, M consignación y Moto"
            Case GestionDistribucion
                lblInfoUltimas.Text = "Enter buscar, A albarán, T tarjeta, O orden y Moto"
            Case ValvoTia
                lblInfoUltimas.Text = "Enter buscar, Moto, Servicio y Caso especial"
            Case ixtera
                lblInfoUltimas.Text = "Enter buscar, O orden, A albarán, T tarjeta, C consultora, M compra y Moto"
        End Select

        ' Values are rounded on assignment to integer sizes. For example, a Width of 1000 gives
        ' 1000/1.15 = 869.56, stored as 870.
        Principal.TamañoFormulario.Width = Width / 1.15
        Principal.TamañoFormulario.Height = frDatos.Height / 1
        Principal.PosicionFormulario.X = Width / 2
        Principal.PosicionFormulario.Y = (Height - frDatos.Height) / No_hay_coordenadas

        'Ancho barra scroll vertical
        anchoBarraVertical = (Width - ClientSize.Width) / 2
        'Alto barra horizontal 
        AltoBarraVertical = Height - anchoBarraVertical - ClientSize.Height

        'guardo punto
        Me.posicion.X = Me.Left + anchoBarraVertical + Panel3.Left + frDatos.Left
        ' Panel3.Top is read here, before Load restacks the panels, so it uses the position the
        ' panel had at that moment.
        Me.posicion.Y = Me.Top + AltoBarraVertical + Panel3.Top + frDatos.Top

        dtpDesde.Value = DateTime.Now.AddMonths(-3)
        dtpHasta.Value = DateTime.Now

        cmdConvertir.BackColor = Color.Yellow

        frFiltros.BackColor = frDatos.BackColor
        frDatos.Width = gridVentas.Width
        frDatos.Left = gridVentas.Left

        ' frDatos is resized to the grid first, so these panels copy its final bounds and overlay
        ' it, hidden by default.
        frPagos.Location = frDatos.Location
        frPagos.Size = frDatos.Size
        frPagos.Visible = Boleano_no

        'Localización del panel del registro de los albaranes
        frRegistroAlbaranes.Location = frDatos.Location
        frRegistroAlbaranes.Size = frDatos.Size
        frRegistroAlbaranes.Visible = Boleano_no

        frEliminarPago.Location = New Point(constante_799, constante_489)
        frEliminacionFactura.Location = Panel4.Location


        cmdConvertir.Top = frAcciones.Top + cmdEliminar.Top
        ' Centres the button within frDatos's width. A width of 800 and a button of 120 give
        ' 400-60 = 340.
        cmdConvertir.Left = frDatos.Width / 2 - cmdConvertir.Width / 2

        ' Each button's Left is built from the previous button's new Left, so these three lines
        ' must stay in this order.
        If tipoGestion = SolvorioMiveren Then
            frFiltros.Height = cmdPendientes.Top
            Label12.Visible = False
            Label13.Visible = False
            Label14.Visible = False
            Label16.Visible = False
            txtTotalPendiente.Visible = False
            txtTotalParcial.Visible = False
            txtTotalPagado.Visible = False
            txtTotalDevuelto.Visible = False
            cmdMovimientos.Visible = False
            cmdImprimir.Left = cmdModificar.Left + cmdModificar.Width + constante_10
            cmdCopiar.Left = cmdImprimir.Left + cmdImprimir.Width + constante_10
            cmdEnviar.Left = cmdCopiar.Left + cmdCopiar.Width + constante_10
        End If
    End Sub

End Class
