' Builds a single shared history window for workshop sales documents, set up by sale type and by
' whether it was opened to convert a quote into an invoice or a delivery note. Instance creates
' the form once through the constructor and afterwards only activates it, so arguments passed on
' later calls are not applied. The constructor stores the connection, utilities and flags, then
' cargarFrm adjusts size, colours, global settings and titles before the conversion flags set the
' final title. Dispose releases the designer components.
Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

    Dim con As ConexionBD.ConexionBD
    Dim ut As Utilidades.Utilidades1

    Dim VieneFrmFactura As Boolean = False
    Dim TipoVenta As String
    Dim convertirPresupuesto As Boolean = False
    Dim ConvertirAlbaran As Boolean = False
    Dim ConvertirFactura As Boolean = False

    ''' <summary>
    ''' Holds the one form handed out by Instance; it is built only while this field is Nothing.
    ''' </summary>
    Private Shared _Instance As frmHistoricoTalleres

    'Requerido por el Diseñador de Windows Forms

    Dim codCliente As Long = -1
    Dim filtroBusqueda As String = ""
    Dim ordenListado As String = ""
    ''' <summary>
    ''' Friend, so other code in the same assembly can read the selected sale.
    ''' </summary>
    Friend codVentaSeleccionada As Long = 0
    Dim bsHistorico As New BindingSource
    Dim codSeleccion As Long = 0
    Dim cargandoDatos As Boolean = False
    ''' <summary>
    ''' These running totals start at zero for each new form.
    ''' </summary>
    Dim totalBase As Double = 0
    Dim totalIva As Double = 0
    Dim totalDescuentos As Double = 0
    Dim totalVentas As Double = 0
    Dim listadoCargado As Boolean = False

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _tipoVenta As String, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _vieneFrmFactura As Boolean, Optional ByVal ConvertirPresupuestoenFactura As Boolean = False, Optional ByVal ConvertirPresupuestoenAlbaran As Boolean = False, Optional codClienteHist As Long = -1) As frmHistoricoTalleres
        Get

            If _Instance Is Nothing Then

                _Instance = New frmHistoricoTalleres(_bd, _ut, _tipoVenta, _empAcceso, _vieneFrmFactura, ConvertirPresupuestoenFactura, ConvertirPresupuestoenAlbaran, codClienteHist)
            Else

                ' The existing window is brought to the front unchanged, with none of the new
                ' arguments applied.
                _Instance.Activate()
            End If

            Return _Instance
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _tipoVenta As String, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _vieneFrmFactura As Boolean, Optional ByVal ConvertirPresupuestoenFactura As Boolean = False, Optional ByVal ConvertirPresupuestoenAlbaran As Boolean = False, Optional codClienteHist As Long = -1)

        InitializeComponent()
        con = _bd
        ut = _ut
        Me.TipoVenta = _tipoVenta
        VieneFrmFactura = _vieneFrmFactura
        ' Permissions go into the shared Principal.empAcceso, so they affect the whole program
        ' rather than this form alone.
        Principal.empAcceso = _empAcceso
        ConvertirAlbaran = ConvertirPresupuestoenAlbaran
        ConvertirFactura = ConvertirPresupuestoenFactura
        ' The default of -1 means no client was passed.
        Me.codCliente = codClienteHist

        'Redimensiona(Resolución, Tamaño letra)
        cargarFrm()

        ' cargarFrm has already run, so these conversion titles replace whatever title it set.
        If ConvertirPresupuestoenFactura = True Then
            convertirPresupuesto = True

            lblTitulo.Text = "CONVERTIR PRESUPUESTO A FACTURA"
            cmdConvertir.Visible = True
        End If

        ' If both conversion flags are true, this block runs second, so the title and button end
        ' up showing the delivery-note conversion.
        If ConvertirPresupuestoenAlbaran = True Then
            convertirPresupuesto = True

            lblTitulo.Text = "CONVERTIR PRESUPUESTO A ALBARÁN"
            cmdConvertir.Visible = True
            cmdConvertir.Text = "CONVERTIR a ALBARÁN"

        End If

    End Sub

    Private Sub cargarFrm()

        CambiarIdiomaForm()

        Dim red As New Redimensionar.Redimensionar
        red.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim colorear As New Redimensionar.Colorear(con.conexion, ut.disco_num, ut.proc)
        colorear.ColorearFormulario(Me)

        ' Both sides are put in the same case, so the match ignores case. The first matching
        ' branch wins, and if none match, the Principal settings stay as they were.
        If UCase(CStr(con.conexion.ConnectionString)).Contains(UCase("luz de BDPrueba")) = True Then
            Principal.NombreSoftware = "luz de BD"
        ElseIf UCase(CStr(con.conexion.ConnectionString)).Contains(UCase("luz de BDSele")) = True Then
            Principal.NombreSoftware = "luz de BD ProdSele"
        ElseIf LCase(CStr(con.conexion.ConnectionString)).Contains(LCase("mars")) = True Or LCase(CStr(con.conexion.ConnectionString)).Contains(LCase("saturno")) = True Or LCase(CStr(con.conexion.ConnectionString)).Contains(LCase("welvavo")) = True Then
            Principal.TallerEsWelvavo = True
            Principal.Telefono = "900 000 000"
            Principal.TelefonoMostrar = Principal.Telefono
            Principal.NombreSoftware = "luz de BD"

        End If

        ' PRESUPUESTO and FACTURA both show "TRABAJO". Any other type puts its own name in place
        ' of "FACTURA": with TICKET, a title containing "FACTURA" shows "TICKET" instead. A label
        ' without "FACTURA" is left unchanged.
        If TipoVenta = "PRESUPUESTO" Then
            lblTitulo.Text = lblTitulo.Text.Replace("FACTURA", "TRABAJO")
            lblSubTitulo.Text = lblSubTitulo.Text.Replace("FACTURA", "TRABAJO")
        ElseIf TipoVenta = "FACTURA" Then
            lblTitulo.Text = lblTitulo.Text.Replace("FACTURA", "TRABAJO")
            lblSubTitulo.Text = lblSubTitulo.Text.Replace("FACTURA", "TRABAJO")
        Else
            lblTitulo.Text = lblTitulo.Text.Replace("FACTURA", Me.TipoVenta)
            lblSubTitulo.Text = lblSubTitulo.Text.Replace("FACTURA", Me.TipoVenta)

            ' This runs after the replacement above, so it finds the "ALBARÁN" text that was just
            ' put in.
            If TipoVenta = "ALBARÁN" Then
                If CBool(Principal.esWelvavo(con)) = True Then
                    lblTitulo.Text = lblTitulo.Text.Replace("ALBARÁN", "DOCUMENTO TRABAJO")
                    lblSubTitulo.Text = lblSubTitulo.Text.Replace("ALBARÁN", "DOCUMENTO TRABAJO")
                End If
            End If

        End If

        If TipoVenta = "TICKET" Then
            Label9.Text = Label9.Text.Replace("Nº TICKET", "Nº TRABAJO")
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call. Finally makes sure the
            ' base form is still disposed even if that release throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
