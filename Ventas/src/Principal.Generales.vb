Imports System.Net.NetworkInformation

''' <summary>
''' The state and helpers of the sales module that the files read from Principal and no file held.
''' </summary>
Partial Public Module Principal

    ' Electronic invoicing (TicketBAI, VERI*FACTU) and corrective invoices: off until the program's
    ' configuration turns them on.
    Friend TicketbaiActivado As Boolean
    Friend VeriFactuActivado As Boolean
    Friend FacturasRectActivado As Boolean
    Friend MostrarBotonTicketBai As Boolean
    Friend MostrarBotonVeriFactu As Boolean
    ' The corrective invoice being made, when there is one.
    Friend numFactRectificativa As Long

    ' What the invoice editor sets by the customer's database (logo, SEPA remittances, point of sale),
    ' and whether the editor asks for the products' promotions: nothing turns that on.
    Friend logoEmpresa As String = ""
    Friend esNorma34 As Boolean
    Friend puntoventa As String = ""
    Friend puntoventaSegSocial As String = ""
    Friend ConsultarPromos As Boolean
    ' What the work order sets by the customer's database (the company's name, a special set-up and the
    ' reports' folders), and whether stock changes are logged: nothing turns that on.
    Friend nombreEmpresa As String = ""
    Friend configuracionEspecial As Boolean
    Friend rutaInformes As String = ""
    Friend rutaInformesVentas As String = ""
    Friend controlStock As Boolean

    ' What the sales history of the workshop sets by the customer's database (the program's name and
    ' phone shown), the warehouse that merging delivery notes sets from hidden texts, and whether the
    ' program runs for the Dominican Republic: nothing else sets them.
    Friend NombreSoftware As String = ""
    Friend TallerEsWelvavo As Boolean
    Friend Telefono As String = ""
    Friend TelefonoMostrar As String = ""
    Friend gb_LetraAlmacen As String = ""
    Friend gb_Almacen As String = ""
    Friend almacenEspecial As String = ""
    Friend ComprobacionEspecial As Boolean
    Friend EsRepDominicana As Boolean
    ' What a conversion gives when it went through, or not.
    Friend Const all_bien As Boolean = True
    Friend Const all_mal As Boolean = False

    ''' <summary>Whether the database is the one the workshop history marked (TallerEsWelvavo).</summary>
    Friend Function esWelvavo(ByVal bd As ConexionBD.ConexionBD) As Boolean
        Return TallerEsWelvavo
    End Function

    ' Decimals of amounts.
    Friend numDecimales As Integer = 2
    Friend NUM_DECIMALES_MOSTRAR As Integer = 2
    Friend MAXIMOS_DECIMALES As Integer = 2

    ' Size and place of the dialogs a screen opens over itself.
    Friend TamanoVentana As Size
    Friend PosicionVentana As Point
    Friend TamañoFormulario As Size
    Friend PosicionFormulario As Point

    ' The employee working, read by the screens under these names too.
    Friend Property usuarioAcceso As PermisosEmpleado.PermisosEmpleado
        Get
            Return EmpleadoActual
        End Get
        Set(value As PermisosEmpleado.PermisosEmpleado)
            EmpleadoActual = value
        End Set
    End Property
    Friend Property Todas As PermisosEmpleado.PermisosEmpleado
        Get
            Return EmpleadoActual
        End Get
        Set(value As PermisosEmpleado.PermisosEmpleado)
            EmpleadoActual = value
        End Set
    End Property
    Friend Property UsuarioActual As PermisosEmpleado.PermisosEmpleado
        Get
            Return EmpleadoActual
        End Get
        Set(value As PermisosEmpleado.PermisosEmpleado)
            EmpleadoActual = value
        End Set
    End Property
    Friend Property usuario As PermisosEmpleado.PermisosEmpleado
        Get
            Return EmpleadoActual
        End Get
        Set(value As PermisosEmpleado.PermisosEmpleado)
            EmpleadoActual = value
        End Set
    End Property
    Friend Property _empAcceso As PermisosEmpleado.PermisosEmpleado
        Get
            Return EmpleadoActual
        End Get
        Set(value As PermisosEmpleado.PermisosEmpleado)
            EmpleadoActual = value
        End Set
    End Property

    ''' <summary>Whether the machine has a working network connection.</summary>
    Friend Function TieneConexionAInternet() As Boolean
        Return NetworkInterface.GetIsNetworkAvailable()
    End Function

    ''' <summary>The stock of a product (0 when the product is not found).</summary>
    Friend Function ObtenerStock(ByVal bd As ConexionBD.ConexionBD, ByVal codigo As Object) As Double
        Dim datos As DataTable = ConsultaSQL(bd, "SELECT Stock FROM Producto WHERE Codigo = ?", "" & CStr(codigo))
        If datos.Rows.Count = 0 OrElse IsDBNull(datos.Rows(0)(0)) Then Return 0
        Return CDbl(datos.Rows(0)(0))
    End Function

    ''' <summary>
    ''' The tax of an amount at a rate in percent: when the amount includes the tax, the part of it
    ''' that is tax (121 at 21 gives 21); otherwise the tax to add (100 at 21 gives 21).
    ''' </summary>
    Friend Function ObtenerValorImpuesto(ByVal impuestoIncluido As Boolean, ByVal base As Double, ByVal tipoImpuesto As Double) As Double
        If impuestoIncluido Then Return base - base / (1 + tipoImpuesto / 100)
        Return base * tipoImpuesto / 100
    End Function

    ''' <summary>A sale's date is right when it is not after today.</summary>
    Friend Function ComprobarFechaVenta(ByVal fecha As Date, ByVal avisar As Boolean) As Boolean
        Return fecha.Date <= Date.Today
    End Function

    ''' <summary>
    ''' Whether the employee working may use a menu's option (the button's name or tag): denied when
    ''' the employee's restrictions hold that form and option, and then the denial notice shows.
    ''' </summary>
    Friend Function PermisoOpcion(ByVal formulario As Form, ByVal opcion As Object) As Boolean
        Dim empleado As PermisosEmpleado.PermisosEmpleado = EmpleadoActual
        If empleado Is Nothing OrElse empleado.ListaRestricciones Is Nothing Then Return True
        If Not empleado.ListaRestricciones.Contains(New PermisosEmpleado.Permisos("Ventas", formulario.Name, "" & CStr(opcion))) Then Return True
        Dim aviso As New Avisos.frmPermisoDenegado()
        aviso.ShowDialog()
        Return False
    End Function

    ''' <summary>
    ''' A screen's help: the PDF named after its title in the AYUDAS folder beside the program (as the
    ''' catalogues' help opens it), or the notice that it is not installed.
    ''' </summary>
    Friend Sub AbrirAyuda(ByVal titulo As String)
        Dim pdf As String = IO.Path.Combine(Application.StartupPath, "AYUDAS", LCase(titulo) & ".pdf")
        If IO.File.Exists(pdf) Then
            Process.Start(pdf)
        Else
            MsgBox("No existe el archivo de ayuda: '" & LCase(titulo) & ".pdf'", MsgBoxStyle.Information, "Ayuda no disponible")
        End If
    End Sub

    ''' <summary>The screens' video tutorial, at the address the program keeps (DireccionVideos).</summary>
    Friend Sub AbrirVideo()
        If DireccionVideos <> "" Then Process.Start(DireccionVideos)
    End Sub

End Module
