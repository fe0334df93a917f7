' Sets up the dialog that saves and charges a sale, choosing which overlapping panels, buttons and
' captions appear from the sale type, from whether an existing sale is being modified or
' converted, and from database names found in the connection string. The main constructor copies
' its arguments into form fields that the rest of this partial class works from. It then runs
' Inicializa and prepararPantalla, and only after that adjusts the controls for each sale type.
' Last, it computes the window position and applies colours to the whole form. The parameterless
' constructor only builds the controls and places the customer-change panel.
Imports ConexionBD
Imports Utilidades.Utilidades1
Imports System.Data.SqlClient
Imports Redimensionar
Imports FacturacionElectronicaPV
Imports ImpresionVentas
Imports ComprobacionQR


Partial Public Class frmAccionesGuardar
    Inherits System.Windows.Forms.Form

    Public Sub New(_bd As ConexionBD.ConexionBD,  _ut  As Utilidades.Utilidades1, _tipoVenta As String, _numVenta As long, _codCliente As long, _impFactura As Double, _email As String, _empAcceso As PermisosEmpleado.PermisosEmpleado, _
        Optional IrAImprimirEnviar As Boolean = False, Optional _modificando As Boolean = false, Optional _numVale as Integer = -1, Optional _importeVale As Double = 0, _
        Optional _convirtiendo As Boolean = False)
        ' llamada necesaria para el diseñador
        InitializeComponent()
        bd = _bd
        ut = _ut
        modificando = _modificando
        tipoVenta = _tipoVenta
        numVenta = _numVenta
        codCliente = _codCliente
        impFactura = _impFactura
        email = _email
        empAcceso = _empAcceso
        numVale = _numVale
        importeVale = _importeVale
        convirtiendo = _convirtiendo
        If convirtiendo Then
            ' The rectifying-invoice number is read only when converting; otherwise
            ' numFactRectificativa keeps whatever value it already held.
            numFactRectificativa = ut.devolverValorCampoTabla(bd, CONTADORES, "numFacRectificativa", "")
        End If
        ' These run after the arguments are stored, so anything they read from those fields
        ' already holds this sale's values.
        Inicializa()
        prepararPantalla (bd)

        '*** para que funcione bien mostrar dentro de su padre
        frImprimirEnviar.Location = frFactura.Location
        ' The panels share frFactura's top-left corner and overlap, so each sale type shows its
        ' own panel by toggling Visible. frImprimirEnviar and frPago keep their own size.
        frNumCopias.Location = frFactura.Location
        frNumCopias.Size = frFactura.Size
        frOrdenTrabajo.Location = frFactura.Location
        frOrdenTrabajo.Location = frFactura.Location
        frOrdenTrabajo.Size = frFactura.Size
        frPago.Location = frFactura.Location

        If tipoVenta = VENTAS_TIPO_TICKET Then
            ' como viene del punto verde oculto el panel de impresión ya que no queremos imprimir
            lblTitulo.Text = TEXTO + " " + STRING_COBRAR_TICKET
            frImprimirEnviar.Visible = False
            cmdImprimir.Text = STRING_GUARDAR + "+" + STRING_IMPRIMIR
            cmdEnviarEmail.Text = STRING_ENVIAR_EMAIL
            cmdNotaEntrega.Visible = False
            cmdNotaEntrega2.Visible = False
            cmdImprimiRecibo.Visible = False
        ElseIf tipoVenta = VENTAS_TIPO_FACTURA_SIMPLIFICADA Then
            lblTitulo.Text = TEXTO + " " + STRING_COBRAR_FACTURA_SIMPLIFICADA
            ' This local applies only inside this branch and starts True, so only a connection
            ' naming BASE_DATOS_PRIDABEX is treated as a non-workshop one.
            Dim esTaller As Boolean = True
            ' The connection string is upper-cased before the search, so BASE_DATOS_PRIDABEX only
            ' matches if it is written in upper case.
            If UCase(bd.conexion.ConnectionString).Contains(BASE_DATOS_PRIDABEX) Then
                esTaller = False
            End If
            ' The workshop panel replaces frFactura only for a new sale; modifying always falls
            ' back to frFactura.
            If esTaller And modificando = False Then
                frFacturaTalleres.Location = frFactura.Location
                frFacturaTalleres.Visible = True
                frFactura.Visible = False

                ' CInt throws an OverflowException if codCliente is larger than Integer.MaxValue.
                Dim tipoCliente As Long = obtenerTipoCliente(bd, CInt(codCliente))
                If tipoCliente = TIPO_CLIENTE_FRANQUICIA Then
                    cmdCobrarFranquicia.Visible = True
                    Button10.Visible = True
                    cmdCobrarSeguro.Visible = True
                    Button9.Visible = True
                    Button12.Visible = True
                    Button7.Visible = True
                End If
            Else
                frFactura.Visible = True
            End If
            cmdImprimir.Text = STRING_GUARDAR + "+" + STRING_IMPRIMIR
            cmdEnviarEmail.Text = STRING_GUARDAR + "+" + STRING_ENVIAR_EMAIL
            ' Ticket printing is offered only when both checks return 0 for this customer.
            If TieneREquivalencia(bd, codCliente) = 0 And TieneIRPF(bd, codCliente) = 0 Then
                cmdImprimirTicket.Visible = True
            End If

            If modificando Then
                If esTaller = True Then
                    cmdVolverTaller.Visible = True
                Else
                    cmdVolver.Visible = True
                End If
            End If
            ' IrAImprimirEnviar is not stored in a field and is read only here and in the invoice
            ' branch. Both panels become visible at the same location.
            If IrAImprimirEnviar = True Then
                ' ir directamente a imprimir
                If esTaller = True Then
                    frFacturaTalleres.Visible = True
                    frImprimirEnviar.Visible = True
                Else
                    frFactura.Visible = True
                    frImprimirEnviar.Visible = True
                End If

            End If

        ElseIf tipoVenta = VENTAS_TIPO_FACTURA Then
            lblTitulo.Text = TEXTO + " " + STRING_COBRAR_FACTURA
            frFactura.Visible = True
            cmdImprimir.Text = STRING_GUARDAR + "+" + STRING_IMPRIMIR
            cmdEnviarEmail.Text = STRING_GUARDAR + "+" + STRING_ENVIAR_EMAIL
            cmdCobrar.Text = STRING_GUARDAR + "+" + STRING_COBRAR
            Button4.Text = STRING_IMPRIMIR_PARA_COBRAR_EN_VENTANAS
            Button4.Visible = True
            ' Modifying an invoice adds the back, ticket and print buttons on top of the
            ' new-invoice layout.
            If modificando = True Then
                cmdVolver.Visible = True
                cmdImprimirTicket.Visible = True
                cmdImprimir.Visible = True
            End If
            If IrAImprimirEnviar = True Then
                ' ir directamente a imprimir
                frFactura.Visible = True
                frImprimirEnviar.Visible = True
            End If
            cmdNotaEntrega.Visible = False
            cmdNotaEntrega2.Visible = False
        ElseIf tipoVenta = VENTAS_TIPO_FACTURA_RECTIFICATIVA Then
            lblTitulo.Text = TEXTO + " " + STRING_COBRAR_FACTURA_RECTIFICATIVA
            frFactura.Visible = True


            cmdImprimir.Text = STRING_GUARDAR + "+" + STRING_IMPRIMIR
            cmdEnviarEmail.Text = STRING_GUARDAR + "+" + STRING_ENVIAR_EMAIL
            Button4.Text = STRING_IMPRIMIR_PARA_COBRAR_EN_VENTANAS
            cmdCobrar.Text = STRING_COBRAR


            CargaDatosSegunCliente()

            lblNomCliente.Text = Principal.devolverNombreCliente(bd, codCliente)
            lblinfoNumero.Text = STRING_FACTURA_RECTIFICATIVA

            lblNumVenta.Text = numVenta

            ' This stacks frDatosVenta directly above GroupBox1: if GroupBox1.Top is 300 and
            ' frDatosVenta.Height is 120, the panel's Top becomes 180. Its visibility copies
            ' optListados as checked at construction.
            frDatosVenta.Left = GroupBox1.Left
            frDatosVenta.Top = GroupBox1.Top - frDatosVenta.Height
            frDatosVenta.Visible = optListados.Checked
        ElseIf tipoVenta = VENTAS_TIPO_INUTILIZAR Then
            lblTitulo.Text = TEXTO + " " + STRING_INUTILIZAR
            frOrdenTrabajo.Visible = True
            cmdNotaEntrega.Visible = False
            cmdNotaEntrega2.Visible = False
        ElseIf tipoVenta = VENTAS_TIPO_PRESUPUESTO Then
            lblTitulo.Text = TEXTO + " " + STRING_PRESUPUESTO
            frImprimirEnviar.Visible = True
            cmdImprimir.Text = STRING_GUARDAR + "+" + STRING_IMPRIMIR
            cmdEnviarEmail.Text = STRING_GUARDAR + "+" + STRING_ENVIAR_EMAIL
            cmdNotaEntrega.Visible = False
            cmdNotaEntrega2.Visible = False
            cmdImprimiRecibo.Visible = False
        End If


        ' This runs for every sale type, including values that match none of the branches above.
        If tieneCriterio2(bd, codCliente) Then
            lblInfoPagoCliente.Text = STRING_CRITERIO_CAJA_COBRO
        Else
            lblInfoPagoCliente.Text = STRING_INFO_VENTA_TRARJA_PAGO
        End If


        ' With a working area 1080 high and a form 400 high, Top = 540 - 200 = 340. margen keeps
        ' the x position that would centre the form: 960 - 300 = 660 for a width of 1920 and a
        ' form 600 wide. Left puts the form entirely off the left edge, at -600.
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2)
        margen = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)
        Me.Left = -Me.Width

        ' The test-database name is checked first and case-sensitively, and a match changes
        ' nothing while skipping the later tests.
        If bd.conexion.ConnectionString.Contains(BASE_DATOS_MULTISERVICIO_PRUEBAS) Then
        ElseIf UCase(bd.conexion.ConnectionString).Contains(BASE_DATOS_MULTISERVICIO) Then
            tickets = FORMATO_A5_ORDEN_TRABAJO
        ElseIf UCase(bd.conexion.ConnectionString).Contains(BASE_DATOS_PRIDABEX) Then
            optTickets.Visible = True
        ElseIf UCase(bd.conexion.ConnectionString).Contains(BASE_DATOS_TOYOTA_GRUPO_VALRONEX_VDA) Or UCase(bd.conexion.ConnectionString).Contains(BASE_DATOS_TOYOTA_GRUPO_VALRONEX_SN) Then
            ' This esTaller is not the local declared in the simplified-invoice branch, whose
            ' scope ended with that branch.
            esTaller = True
        End If

        ''INICIO COLOR
        Dim colores As New Colorear(bd.conexion, ut.disco_num, ut.proc)
        ' Colours are applied after every visibility and caption change above.
        colores.ColorearFormulario(Me)
        ''FIN COLOR

    End Sub

    ''' <summary>
    ''' This constructor takes no sale data. It sets none of the fields the main constructor fills
    ''' and does not run Inicializa or prepararPantalla.
    ''' </summary>
    Public Sub New()
        InitializeComponent()


        ''CAMBIOS CLIENTE
        frCambiaCliente.Visible = False

        ' The customer-change panel is hidden but moved onto Panel1's position, so showing it
        ' later covers that panel.
        frCambiaCliente.Location = Panel1.Location


    End Sub

End Class
