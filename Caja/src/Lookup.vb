Imports System.Data.OleDb

Namespace Lookup

    ''' <summary>
    ''' The till's state, shared by its screens: the database, the machine's utilities, the employee at
    ''' the till, the open sale, the screen and price modes and the till's options. The files reach it
    ''' as Lookup.AppState and as CajaHelpers.AppState, and read its members unqualified (project
    ''' import). frm_Caja fills it when the till opens.
    ''' </summary>
    Public Class AppState

#Region "Datos de la sesión"
        ''' <summary>
        ''' Every member is Shared, so there is one copy per process and every screen sees the same
        ''' values. Database stays Nothing until it is assigned or CargarOpcionesCaja runs.
        ''' LeerOpcion and the dialogs' loaders check for this, while ConsultaBD, GrabarOpcion and
        ''' ObtenerImpresora need it already set.
        ''' </summary>
        Public Shared Database As ConexionBD.ConexionBD
        Public Shared GestorLic As Utilidades.Utilidades1
        Public Shared EmpleadoSesion As PermisosEmpleado.PermisosEmpleado
        ''' <summary>
        ''' These instances are created when the class is first used and are shared from then on.
        ''' </summary>
        Public Shared ItemLookup As New Caja.Venta
        Public Shared ColorSettings As Redimensionar.Colorear
        Public Shared redimensionarFormulario As New RedimensionarCaja
        Public Shared listEmpleados As New List(Of Object)

        ''' <summary>The machine's utilities, which the customer search and credit notes take.</summary>
        Public Shared ReadOnly Property ID_CAJA As Utilidades.Utilidades1
            Get
                ' This is the same object as GestorLic, so it is Nothing until GestorLic is set.
                Return GestorLic
            End Get
        End Property

        Public Shared ReadOnly Property onCambioTamaño As RedimensionarCaja
            Get
                ' This is the same instance as redimensionarFormulario, so a change to
                ' num_intentos_mal_clave through either name is seen through the other.
                Return redimensionarFormulario
            End Get
        End Property

        ''' <summary>The disk and processor that name this machine's colours (Colorear's key).</summary>
        Public Shared ReadOnly Property color_fondo_formularios As String
            Get
                ' Without GestorLic this is empty, and so is the processor part below.
                Return If(GestorLic Is Nothing, "", GestorLic.disco_num)
            End Get
        End Property

        Public Shared ReadOnly Property color_fuente_formularios As String
            Get
                Return If(GestorLic Is Nothing, "", GestorLic.proc)
            End Get
        End Property

        ''' <summary>The till (disk and processor of this machine), as the till's options are kept.</summary>
        Public Shared ReadOnly Property IdCaja As String
            Get
                ' The two parts are joined with no separator. For example, disk "A1" and processor
                ' "B2" give "A1B2", and the result is empty when GestorLic is not set.
                ' ObtenerImpresora uses this text as the terminal's key.
                Return color_fondo_formularios & color_fuente_formularios
            End Get
        End Property

        ''' <summary>
        ''' The shop code is held as text and starts as "0".
        ''' </summary>
        Public Shared codTienda As String = "0"
        Public Shared LatinCodPais As String = ""
        Public Shared tiendaEspecializada As Boolean
        Public Shared ModoHistoricoBoleta As Boolean
#End Region

#Region "Venta en curso"
        ''' <summary>Number of the open sale (its VentasCabecera row and its lines).</summary>
        Public Shared NumVentaActual As Long
        ''' <summary>Code of the employee at the till.</summary>
        Public Shared CurrentEmployeeId As Long

        Public Shared ReadOnly Property CodigoVenta As Long
            Get
                ' This is a read-only alias, so only NumVentaActual can change the sale number.
                Return NumVentaActual
            End Get
        End Property

        ''' <summary>
        ''' cod_boletaTicket is a constant, so this initializer works whatever the declaration
        ''' order.
        ''' </summary>
        Public Shared DefaultSaleType As String = cod_boletaTicket
        Public Shared PaymentConfirmed As Boolean
        Public Shared PrintTemplate As String = ""
#End Region

#Region "Modos y opciones de la caja"
        ''' <summary>
        ''' CargarOpcionesCaja replaces this with the saved screen mode, but only when one is saved.
        ''' </summary>
        Public Shared CurrentMode As String = cla_Tactil
        Public Shared PriceMode As String = "PRODUCTOS"
        ''' <summary>
        ''' This is the count of decimals that amounts are formatted with, for the debt dialog and
        ''' the ticket.
        ''' </summary>
        Public Shared NumberFormat As Integer = 2
        Public Shared IncludesTax As Boolean = True
        Public Shared UseExtendedPricing As Boolean
        Public Shared DecimalMode As Boolean
        Public Shared IsDecimalInput As Boolean
        Public Shared IsCashOnly As Boolean
        Public Shared PideCantidad As Boolean
        Public Shared AskTotalPrice As Boolean
        Public Shared ConfigPLpc As Boolean
        Public Shared filtroProductos As Boolean
        Public Shared GruposSecciones As Boolean
        Public Shared ModoProveedores As Boolean
        Public Shared ModoTPV As Boolean = True
        Public Shared OCULTAR_EMPLEADO_VENTA As Boolean = True
        Public Shared ModoMostrarImagenesPanelTactil As Boolean
        Public Shared VisibilidadSeccionesYProductos As Boolean = True
        Public Shared FacturaEnPapelExiste As Boolean
        Public Shared ImprimirTicket As Boolean = True
        Public Shared TableroElectronico As Boolean
        Public Shared NombreDepencienta As String = ""
        Public Shared ContraseñaDepencienta As String = ""
        Public Shared MARGEN_OPCIONES_X As Integer
        Public Shared MARGEN_OPCIONES_Y As Integer
        Public Const UnPixel As Integer = 1
        Public Const UnPixelDerechaSeccion As Integer = 1

        ''' <summary>With quantities asked for, an item found by its code waits for its quantity.</summary>
        Public Shared Property AskQuantity As Boolean
            Get
                ' AskQuantity and PideCantidad share one storage, so setting either changes both.
                Return PideCantidad
            End Get
            Set(value As Boolean)
                PideCantidad = value
            End Set
        End Property

        Public Const cla_Tactil As String = "Tactil"
        Public Const cla_Clasica As String = "Clasica"
        Public Const cla_CodBarras As String = "Cod:"
        Public Const cla_ProductosLibres As String = "LIBRE"
        Public Const cla_Libre As Integer = 0
        Public Const cod_presupuesto As String = "Pre"
        Public Const cod_albaran As String = "Alb"
        Public Const cod_boleta As String = "Bol"
        Public Const cod_boletaTicket As String = "Tic"
        Public Const m_err_TextoVacio As String = "Dato vacío"
        Public Const m_err_DescripcionVacio As String = "Escriba la descripción del producto"
        Public Const m_err_CantidadVacia As String = "Escriba la cantidad"
        Public Const m_err_PrecioVacio As String = "Escriba el precio"
        Public Const m_err_caja As String = "Escriba el impuesto"
        Public Shared ReadOnly UsuarioPredeterminado As New Object
#End Region

#Region "Colores"
        Public Shared ActiveButtonColor As Color = Color.FromArgb(255, 192, 0)
        Public Shared BarcodeActiveColor As Color = Color.FromArgb(255, 192, 0)
        Public Shared colorFondoFactura As Color = Color.FromArgb(74, 134, 232)
        Public Shared colorSeleccionadoTransparent As Color = Color.FromArgb(255, 255, 192)
        Public Shared VerdeOscuro2 As Color = Color.FromArgb(0, 100, 0)
        Public Shared color_texto_fondo_panel_1 As Color = Color.White
        Public Shared color_texto_fondo_panel_2 As Color = Color.White
        Public Shared color_texto_fondo_panel_3 As Color = Color.Black
        Public Shared ImagenPanel As Image
        Public Shared RedondeoPanel As Image
        Public Shared imagenDecoradoBoton As Image

        ''' <summary>The palette of the touch buttons: 18 colours, as the active sales cycle through them.</summary>
        Public Shared ReadOnly listaColores As Color() = {
            Color.FromArgb(230, 126, 34), Color.FromArgb(52, 152, 219), Color.FromArgb(46, 204, 113), Color.FromArgb(155, 89, 182),
            Color.FromArgb(241, 196, 15), Color.FromArgb(231, 76, 60), Color.FromArgb(26, 188, 156), Color.FromArgb(52, 73, 94),
            Color.FromArgb(149, 165, 166), Color.FromArgb(211, 84, 0), Color.FromArgb(41, 128, 185), Color.FromArgb(39, 174, 96),
            Color.FromArgb(142, 68, 173), Color.FromArgb(243, 156, 18), Color.FromArgb(192, 57, 43), Color.FromArgb(22, 160, 133),
            Color.FromArgb(44, 62, 80), Color.FromArgb(127, 140, 141)}

        Public Shared Function BuscarColor(ByVal indice As Integer) As Color
            ' Mod wraps the index around the 18 colours. For example, index 20 gives 20 Mod 18 =
            ' 2, the third colour. The index must be zero or more, because Mod keeps the sign of a
            ' negative index.
            Return listaColores(indice Mod listaColores.Length)
        End Function

        Public Shared Function numeroColor(ByVal indice As Integer) As Color
            ' This returns exactly what BuscarColor does for the same index.
            Return BuscarColor(indice)
        End Function

        Public Shared ReadOnly Property FocusColor As Color
            Get
                ' Without machine colour settings, the pale yellow selection colour is used.
                Return If(ColorSettings Is Nothing, colorSeleccionadoTransparent, ColorSettings.ObtenerColor_Foco)
            End Get
        End Property
#End Region

#Region "Funciones"
        Public Shared Function ConsultaBD(ByVal consulta As String) As OleDbDataReader
            ' The call goes straight to Database's own ConsultaBD, so Database must be set.
            Return Database.ConsultaBD(consulta)
        End Function

        ''' <summary>Rounds to the given decimals the given way (the free product's price with its tax).</summary>
        Public Shared Function redondear(ByVal valor As Double, ByVal decimales As Integer, ByVal modo As MidpointRounding) As Double
            ' The mode only matters at an exact midpoint. For example, 2.5 rounded to 0 decimals
            ' gives 2 with ToEven and 3 with AwayFromZero.
            Return Math.Round(valor, decimales, modo)
        End Function

        ''' <summary>A value of the till's key/value settings (C_ConfiguracionCampos), 0 when it isn't set.</summary>
        Public Shared Function Valor_Propiedad(ByVal nombre As String) As String
            Dim valor As String = LeerOpcion(nombre)
            ' An unset option, a null value or a missing database all read as "0".
            Return If(valor = "", "0", valor)
        End Function

        Private Shared Function LeerOpcion(ByVal nombre As String) As String
            If Database Is Nothing Then Return ""
            ' The option is looked up by its name in sTabla. ExecuteScalar returns the first
            ' column of the first row, or Nothing when no row matches.
            Using cmd As New OleDbCommand("SELECT sValorCampo FROM C_ConfiguracionCampos WHERE sTabla = ?", Database.conexion)
                cmd.Parameters.AddWithValue("?", nombre)
                Dim valor As Object = cmd.ExecuteScalar()
                Return If(valor Is Nothing OrElse IsDBNull(valor), "", CStr(valor))
            End Using
        End Function

        ''' <summary>
        ''' The option is stored by deleting every row with the name and then inserting one, so
        ''' after the call exactly one row holds it. The name goes into both sTabla and
        ''' sNombreCampo. Unlike LeerOpcion, there is no check for Database.
        ''' </summary>
        Public Shared Sub GrabarOpcion(ByVal nombre As String, ByVal valor As String)
            Using cmd As New OleDbCommand("DELETE FROM C_ConfiguracionCampos WHERE sTabla = ?", Database.conexion)
                cmd.Parameters.AddWithValue("?", nombre)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New OleDbCommand("INSERT INTO C_ConfiguracionCampos (sTabla, sNombreCampo, sValorCampo) VALUES (?, ?, ?)", Database.conexion)
                cmd.Parameters.AddWithValue("?", nombre)
                cmd.Parameters.AddWithValue("?", nombre)
                cmd.Parameters.AddWithValue("?", valor)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>Loads the till's options: screen mode, asked quantity, line per unit, scale and total price.</summary>
        Public Shared Sub CargarOpcionesCaja(ByVal bd As ConexionBD.ConexionBD, ByVal caja As String)
            ' Database is set first because LeerOpcion returns empty text without it.
            Database = bd
            Dim modo As String = LeerOpcion("ModoPantallaCaja")
            If modo <> "" Then CurrentMode = modo
            ' Only the exact value "S" turns an option on; any other value, or none, gives False.
            PideCantidad = LeerOpcion("PideCantidad") = "S"
            IsCashOnly = LeerOpcion("LineaPorUnidad") = "S"
            DecimalMode = LeerOpcion("Balanza") = "S"
            ' Any saved PedirPrecioTotal makes this True. Otherwise a saved PedirPrecioKilo makes
            ' it False, and with neither option saved the current value is kept. For example, with
            ' only PedirPrecioKilo = "S" saved, the result is False.
            AskTotalPrice = LeerOpcion("PedirPrecioTotal") <> "" OrElse (LeerOpcion("PedirPrecioKilo") = "" AndAlso AskTotalPrice)
        End Sub

        Public Shared Sub GrabarModoPantallaCaja(ByVal modo As String)
            GrabarOpcion("ModoPantallaCaja", modo)
        End Sub

        ''' <summary>The till's ticket printer (terminales) and its cut sequence and port (configtrabajo).</summary>
        Public Shared Sub ObtenerImpresora(ByRef impresora As String, ByRef secuenciaCorte As String, ByRef puerto As String)
            ' The outputs are cleared first, so a missing terminales or configtrabajo row leaves
            ' the matching values empty.
            impresora = "" : secuenciaCorte = "" : puerto = ""
            Using cmd As New OleDbCommand("SELECT impresora FROM terminales WHERE id_terminal = ?", Database.conexion)
                cmd.Parameters.AddWithValue("?", IdCaja)
                Dim valor As Object = cmd.ExecuteScalar()
                If valor IsNot Nothing AndAlso Not IsDBNull(valor) Then impresora = CStr(valor)
            End Using
            Using cmd As New OleDbCommand("SELECT trsecuencia, trpuerto FROM configtrabajo WHERE terminal = ?", Database.conexion)
                cmd.Parameters.AddWithValue("?", IdCaja)
                Using dr As OleDbDataReader = cmd.ExecuteReader()
                    ' Only the first matching configtrabajo row is read.
                    If dr.Read() Then
                        secuenciaCorte = dr("trsecuencia").ToString()
                        puerto = dr("trpuerto").ToString()
                    End If
                End Using
            End Using
        End Sub

        ''' <summary>Prints a sale's ticket on the till's printer (on screen when it has none).</summary>
        Public Shared Sub ImprimirTicketVenta(ByVal numFactura As Long, ByVal entrega As Double, ByVal cambio As Double)
            Dim impresora As String = "", secuencia As String = "", puerto As String = ""
            ObtenerImpresora(impresora, secuencia, puerto)
            Dim impresion As New ImpresionVentas.Imprimir(Database, NumberFormat)
            ' The amount handed over and the change are turned into text with the till's decimals
            ' before they reach the printer class.
            impresion.ImprimirTicket(impresora, 40, numFactura, FormatNumber(entrega, NumberFormat), FormatNumber(cambio, NumberFormat), secuencia, puerto)
        End Sub

        ''' <summary>Opens the cash drawer through the till's ticket printer.</summary>
        Public Shared Sub AbrirCajon()
            Dim impresora As String = "", secuencia As String = "", puerto As String = ""
            ObtenerImpresora(impresora, secuencia, puerto)
            ' Without a ticket printer for this till, nothing happens.
            If impresora = "" Then Return
            Dim ticket As New ImpresionVentas.impresionTicket
            ' The drawer command is sent between starting and ending a print job on that printer.
            ticket.InicioImpresion(impresora)
            ticket.AbrirGaveta()
            ticket.FinImpresion()
        End Sub

        ''' <summary>Loads the items of the current price mode into the till's grids and touch panel.</summary>
        Public Shared Sub CargarItemsTactil(ByVal modo As String)
            Dim frm As Caja.frm_Caja = Caja.frm_Caja.InstanciaAbierta
            ' With no till window open, nothing is loaded.
            If frm IsNot Nothing Then frm.CargarItems()
        End Sub

        ''' <summary>The item lists follow the supplier filter (True) or the section filter (False).</summary>
        Public Shared Sub cmdFiltro_Click(ByVal porProveedor As Boolean)
            ' The flag is stored even when no till is open, so the next item load uses it.
            ModoProveedores = porProveedor
            Dim frm As Caja.frm_Caja = Caja.frm_Caja.InstanciaAbierta
            If frm IsNot Nothing Then frm.FiltroCambiado()
        End Sub
#End Region

#Region "Tipos"
        ''' <summary>
        ''' An item of the till (product, service, section, supplier or free line): code, description,
        ''' name, image or colour, table, price, second price, tax, second tax, type and group. The files
        ''' read its fields under several names.
        ''' </summary>
        Public Class SaleLine
            Public codigo As String
            Public descripcion As String
            Public nombre As String
            Public ColorFondo As String
            Public tabla As String
            Public precioa As Double
            Public preciob As Double
            Public impuestoa As Double
            Public impuestob As Double
            Public tipo As Integer
            Public IdGrupo As Integer

            Public Sub New(ByVal codigo As String, ByVal descripcion As String, ByVal nombre As String, ByVal color As String, ByVal tabla As String,
                           ByVal precio As Double, ByVal precio2 As Double, ByVal impuesto As Double, ByVal impuesto2 As Double,
                           ByVal tipo As Integer, ByVal grupo As Integer)
                Me.codigo = codigo
                Me.descripcion = descripcion
                Me.nombre = nombre
                ColorFondo = color
                Me.tabla = tabla
                precioa = precio
                preciob = precio2
                impuestoa = impuesto
                impuestob = impuesto2
                Me.tipo = tipo
                IdGrupo = grupo
            End Sub

            Public ReadOnly Property Id As Integer
                Get
                    ' Val reads the leading number of the code. For example, "12AB" gives 12 and
                    ' "AB" gives 0. CInt throws for numbers beyond Integer's range, while
                    ' iID_C_Productos below uses CLng.
                    Return CInt(Val(codigo))
                End Get
            End Property

            Public ReadOnly Property Valor As String
                Get
                    Return codigo
                End Get
            End Property

            Public ReadOnly Property Valor1 As Double
                Get
                    Return precioa
                End Get
            End Property

            Public ReadOnly Property Valor2 As String
                Get
                    Return nombre
                End Get
            End Property

            ''' <summary>Weighed items carry the type -5 (sold by weight).</summary>
            Public ReadOnly Property TipoItem As Integer
                Get
                    ' TipoItem and iTipoGenerico both return the same tipo field.
                    Return tipo
                End Get
            End Property

            Public ReadOnly Property iTipoGenerico As Integer
                Get
                    Return tipo
                End Get
            End Property

            Public ReadOnly Property sCodBarras As String
                Get
                    Return codigo
                End Get
            End Property

            Public ReadOnly Property iID_C_Productos As Long
                Get
                    Return CLng(Val(codigo))
                End Get
            End Property

            Public ReadOnly Property sNombre As String
                Get
                    Return nombre
                End Get
            End Property

            Public ReadOnly Property dPrecio As Double
                Get
                    Return precioa
                End Get
            End Property
        End Class

        ''' <summary>The customer of the sale: code, name and the tariff that prices it (0, none).</summary>
        Public Class CustomerRecord
            ''' <summary>
            ''' Codigo and tarifa start at 0 and Nombre as empty text until they are filled.
            ''' </summary>
            Public Codigo As Long
            Public Nombre As String = ""
            Public tarifa As Long
        End Class

        ''' <summary>An employee of the till: code, name, surnames and password.</summary>
        Public Class CajaInfo
            Public codigo As Long
            Public nombre As String = ""
            Public apellidos As String = ""
            Public Clave As String = ""
        End Class
#End Region

    End Class

    ''' <summary>The till's resizer, which also holds how many wrong passwords the password dialog allows.</summary>
    Public Class RedimensionarCaja
        Inherits Redimensionar.Redimensionar
        ''' <summary>
        ''' Three wrong passwords are allowed unless a caller changes this.
        ''' </summary>
        Public num_intentos_mal_clave As Integer = 3
    End Class

    Public NotInheritable Class StringArrayFactory
        Public Shared Function CreateArray(ByVal longitud As Integer) As String()
            ' In Visual Basic the array bound is the highest index, so longitud - 1 gives exactly
            ' longitud elements. For example, 5 gives indexes 0 to 4, each Nothing, and 0 gives an
            ' empty array.
            Return New String(longitud - 1) {}
        End Function
    End Class

End Namespace
