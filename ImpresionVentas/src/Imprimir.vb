' Prepares the settings a sales ticket printout needs. Field initializers first take defaults from
' advanced configuration: decimals, unit price display, ticket height, logo size and position, and
' fonts. The constructor then replaces several of these with values read through the private
' lookups. Every lookup queries through _database, so the connection has to be stored before any
' of them runs. ObtenerDisTicketOnOff also replaces the logo and its size fields, and ObtenerPais
' fills nomMoneda as well as the country.
Imports System.Drawing.Printing
Imports ConexionBD
Imports Utilidades.Utilidades
Imports System.Drawing.Drawing2D

Partial Public Class Imprimir

#Region "Variables Globales"

    'IMPRESION

    'PRINDOCUMENT
    Private esReimpresionPD As Boolean
    Private NumVentaPD, ImpresoraPD As String
    Private numCaracteresPD As Integer
    Private tablaPD As String
    Private entregaPD, cambioPD As String
    Private imagenPD As System.Drawing.Image
    Private SecuenciaCortePD As String
    '////////////////////////////////////////////////////////////////////

    Private codigoBarras As String = ""
    Private imagen As System.Drawing.Image
    Private pos_Imagen As Point
    Private tamImagen As Size
    Private _database As ConexionBD.ConexionBD
    ''' <summary>
    ''' Configuration default, replaced by the constructor's numDecimales_parametro.
    ''' </summary>
    Dim numDecimales As Integer = Comunicacion.ObtenerConfiguracionAvanzada("NumDecimalPrecios")
    ''' <summary>
    ''' A nonzero configuration value turns unit prices on; the constructor recomputes this through
    ''' MostrarPUnitarioTicket.
    ''' </summary>
    Dim PrecioUnit As Boolean = Comunicacion.ObtenerConfiguracionAvanzada("MostrarPrecioUnitarioEnTicket") <> 0
    Private numFacturaEspecial As String = ""
    Private paisEmp As String = "", nomMoneda As String = ""
    Private textoImpresion As String = ""

    Private AltoHoja As Integer = Comunicacion.ObtenerConfiguracionAvanzada("DefectoAltoTicket")
    Private disTicketOnOff As Boolean = Comunicacion.ObtenerConfiguracionAvanzada("DefectoDisTicketOnOff") <> 0

    ''' <summary>
    ''' Default logo and sizes, which ObtenerDisTicketOnOff overwrites when the database returns
    ''' logo rows.
    ''' </summary>
    Private logoTicket As PictureBox = Lookups.LogoResources.logo_ticket
    Private anchoImagen As Integer = Comunicacion.ObtenerConfiguracionAvanzada("DefectoAnchoLogoTicket")
    Private altoImagen As Integer = Comunicacion.ObtenerConfiguracionAvanzada("DefectoAltoLogoTicket")
    Private posImagen As Integer = Comunicacion.ObtenerConfiguracionAvanzada("DefectoPosLogoTicket")

    Private minproximacomraPD, descuentoPD, fechaHastaPD As String

    Private tipoLetra As String = Comunicacion.publica.TipoLetraAGenerar
    Private tamLetraTitulo As Single = Comunicacion.ObtenerConfiguracionAvanzada("TamLetraTitulo")
    Private tamLetraCuerpo As Single = Comunicacion.ObtenerConfiguracionAvanzada("TamLetraCuerpo")
#End Region


#Region "Constructores"
    ''' <summary>
    ''' The order matters: _database must be set first because every lookup below reads through it.
    ''' </summary>
    Public Sub New(ByVal bd_parametro As ConexionBD.ConexionBD, ByVal numDecimales_parametro As Integer)
        _database = bd_parametro
        numDecimales = numDecimales_parametro
        PrecioUnit = MostrarPUnitarioTicket()
        numFacturaEspecial = ObtenerNumFacturaEspecial()
        paisEmp = ObtenerPais()
        disTicketOnOff = ObtenerDisTicketOnOff()
        ' With no print data rows, a predefined ticket design is created so printing has a layout
        ' to use.
        If DatosImpresionVacio() Then
            CrearDiseñoTicketPredefinido()
        End If
    End Sub
#End Region

#Region "Obtener Datos"
    ''' <summary>
    ''' Returns the configured design flag and, as a side effect, loads the configured logo and
    ''' applies its size limits.
    ''' </summary>
    Private Function ObtenerDisTicketOnOff() As Boolean
        ' True <> 0 evaluates to True, so the default is True.
        Dim diseñoTicket As Boolean = True <> 0
        Try
            diseñoTicket = Comunicacion.publica.ObtenerConfiguracionAvanzada("DefectoDisTicketOnOff") <> 0
            Dim drImagen As DataTableReader

            drImagen = _database.ConsultaBD_DataTableReader(Comunicacion.infBDAnexoNegocio.obtenerDireccionLogoTicketEmpConfigurados)
            Dim rutaImagen As String = ""
            If drImagen.Read = True Then
                rutaImagen = Application.StartupPath + "\img\"
                logoTicket = New PictureBox
                logoTicket.Width = 10
                logoTicket.Height = 10
                ' The file is read from the img folder under the startup path, for example
                ' StartupPath\img\logo.png for a row value of logo.png.
                logoTicket.Load(rutaImagen & drImagen!imagen)
                drImagen.Close()
            End If

            drImagen = _database.ConsultaBD_DataTableReader(Comunicacion.infBDAnexoNegocio.obtenerTamLogoTicketEmpConfigurados)
            If drImagen.Read = True Then
                ' The resize applies to whichever box exists, either the default resource or the
                ' one just loaded.
                If Not IsNothing(logoTicket) = True Then
                    ' The box is floored at 10 pixels: a value of 5 becomes 10, while 40 stays 40.
                    logoTicket.Width = IIf(drImagen("anchoimagen") < 10, 10, drImagen("anchoimagen"))
                    logoTicket.Height = IIf(drImagen("altoimagen") < 10, 10, drImagen("altoimagen"))
                    ' A width below 30 jumps to 100, but a height below 30 becomes 30, so a 20 by
                    ' 20 row yields 100 by 30.
                    anchoImagen = IIf(drImagen("anchoimagen") < 30, 100, drImagen("anchoimagen"))
                    altoImagen = IIf(drImagen("altoimagen") < 30, 30, drImagen("altoimagen"))
                    ' A null position falls back to 2.
                    posImagen = IIf(IsDBNull(drImagen("posicion")), 2, drImagen("posicion"))
                End If
            End If
            drImagen.Close()
        Catch ex As Exception
            ' Any failure, such as a missing image file, returns True, and the logo fields keep
            ' whatever was already assigned.
            diseñoTicket = True <> 0
        End Try
        Return diseñoTicket
    End Function

    ''' <summary>
    ''' The QR code is shown whenever the configuration query returns any row; the row's contents
    ''' are not examined.
    ''' </summary>
    Public Function MostrarCodQR(ByVal bd As ConexionBD.ConexionBD) As Boolean
        Dim mostrarCodigo As Boolean = False
        Dim consulta As String = Comunicacion.infMConfiguracion.DatosConfQR
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dtr.Read = True Then
            mostrarCodigo = True <> 0
        End If
        dtr.Close()
        Return mostrarCodigo
    End Function
    ''' <summary>
    ''' Returns the url of the first row, or an empty string when there is no row or the value is
    ''' null.
    ''' </summary>
    Public Function ObtenerUrlQR(ByVal bd As ConexionBD.ConexionBD) As String
        Dim UrlQR As String = ""
        Dim drQR As DataTableReader
        drQR = bd.ConsultaBD_DataTableReader(Comunicacion.infMConfiguracion.obtenerURLQR)
        If drQR.Read = True Then
            UrlQR = IIf(IsDBNull(drQR!url), "", drQR!url)
        End If
        Return UrlQR
    End Function
    ''' <summary>
    ''' Reads only the first row; a null country or currency becomes an empty string.
    ''' </summary>
    Private Function ObtenerPais() As String
        Dim pais As String = ""
        Dim consulta As String = Comunicacion.infBDAnexoNegocio.obtenerDatosClienteEmpresa
        Dim dtrClienteEmp As DataTableReader
        dtrClienteEmp = _database.ConsultaBD_DataTableReader(consulta)
        If dtrClienteEmp.Read = True Then
            pais = IIf(IsDBNull(dtrClienteEmp!pais), "", dtrClienteEmp!pais)
            nomMoneda = IIf(IsDBNull(dtrClienteEmp!moneda), "", dtrClienteEmp!moneda)
        End If
        dtrClienteEmp.Close()
        Return pais
    End Function

    Private Function ObtenerNumFacturaEspecial() As String
        Dim numFact As String = ""
        Dim consulta As String = Comunicacion.infPagosVentas.ObtenerNumFacturaEspecial
        ' The query is narrowed by client, and by store only when the client filter was added; the
        ' thresholds come from Lookups.
        If _database.idCliente > Lookups.NumericConstants.GetInteger(24608) Then
            consulta = consulta & Lookups.StringTable.GetString(44567) & CStr(_database.idCliente)
            If _database.tienda > Lookups.NumericConstants.GetInteger(24612) Then consulta = consulta & Lookups.StringTable.GetString(44602) & CStr(_database.tienda)
        End If
        Dim dtrNumFact As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If dtrNumFact.Read = True Then
            ' Takes valor from the first row; with no rows the result stays empty.
            numFact = dtrNumFact!valor
        End If
        dtrNumFact.Close()
        Return numFact
    End Function

    ''' <summary>
    ''' True only when the print data query returns no rows.
    ''' </summary>
    Private Function DatosImpresionVacio() As Boolean
        Dim vacio As Boolean = True <> 0
        Dim dse As DataTableReader = _database.ConsultaBD_DataTableReader(Comunicacion.infPantalla.ObtenerTablaDatosImpresion)
        If dse.Read = True Then
            vacio = False <> 0
        End If
        Return vacio
    End Function
#End Region

End Class
