' Ticket printing class that, when built, reads its print settings from the database through a
' ConexionNet connection: the report printer name, the invoice footer and thank-you message, and
' the logo image with its size and horizontal offset. The constructor assigns bd before calling
' the private readers, because each of them queries through that field. After those reads, it
' creates a predefined ticket design when FaltaDisenoTicket finds no row. The public MostrarCodQR
' and ObtenerUrlQR use the connection passed to them to read Conf_Facturas settings for the QR
' code. Every query reads at most the first row returned.
Imports FacturacionElectronicaPV.Facturacion.ApiFacturaElectronica
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Imprimir_F

#Region "Atributos"

    Private esCopia As Boolean
    Private tituloTicket As String
    Private textoTicket As String
    Private lineaActual As Integer
    Private cabeceraTicket As String
    Private detalleTicket As String
    Private totalesTicket As String
    Private imagenLogo As System.Drawing.Image
    Private rutaLogo As String
    Private imagenQR As System.Drawing.Image
    Private posicionLogo As System.Drawing.Point
    Private tamanoLogo As System.Drawing.Size
    Private bd As ConexionNet
    Private numDecimales As Integer = 2
    Private usarTicketFacturacion As Boolean = True
    Private nombreImpresoraReportes As String = ""
    Private msgPieTicketFactura As String = ""
    ''' <summary>
    ''' Filled as a side effect of PieTicketFactura from the same row as the invoice footer; stays
    ''' empty when that row is missing or the column is null.
    ''' </summary>
    Private MsgAgradecimiento As String = ""
    Private MsgPieTicketDevolucion As String = ""
    Private contadorLineas As Integer = 0
    Private imagenTicketConfigurada As Boolean = False
    Private PicLogoTicket As System.Windows.Forms.PictureBox = Nothing
    ''' <summary>
    ''' Set only by ImagenConfigurada when a logo was created, to at least 2500; the height below
    ''' works the same way with a floor of 1950, and both stay 0 without a logo.
    ''' </summary>
    Private WidthImagenDeTicket As Integer = 0
    Private HeigthImagenDeTicket As Integer = 0
    ''' <summary>
    ''' Horizontal print offset read from the column of the same name in Imagenes_Ticket, 0 when
    ''' that column is null.
    ''' </summary>
    Private c_p_X_Pos_Imp_TC As Integer = 0
    Private tipoComprobante As String
    Private numeroComprobante As String
    Private fechaComprobante As String
    Private nombreFuente As String = ""
    Private tamanoFuente As Single = 9.2F
    Private tamanoFuentePequena As Single = 7.2F

#End Region
#Region "Metodos Publicos"


    Public Sub New(bd_parametro As ConexionNet, numDecimales_parametro As Integer)
        ' bd must be set first, since every call below queries through this field rather than a
        ' parameter.
        bd = bd_parametro
        numDecimales = numDecimales_parametro
        usarTicketFacturacion = Using_ticket_facturacion()
        nombreImpresoraReportes = Nombre_impresora_reportes()
        msgPieTicketFactura = PieTicketFactura()
        imagenTicketConfigurada = ImagenConfigurada()
        ' Runs last, after the image and message reads, and only fills in a design when no saved
        ' one is found.
        If FaltaDisenoTicket() Then
            CrearDiseñoTicketPredefinido()
        End If
    End Sub

    ''' <summary>
    ''' Retorna el valor si/no con el que se debe mostrar el Cod QR en el ticket impreso
    ''' </summary>
    ''' <param name="bd">Conexion BD.</param>
    Public Function MostrarCodQR(ByVal bd As ConexionNet) As Boolean
        Dim mostrarQR = False
        Dim Consulta = "Select Valor_Conf From Conf_Facturas where Codigo_Conf=1"
        Dim ODbr As DataTableReader
        ODbr = bd.ConsultaBD_DataTableReader(Consulta)
        ' True as soon as the Codigo_Conf=1 row exists; the content of Valor_Conf is not checked.
        If ODbr.Read Then
            mostrarQR = True
        End If
        ODbr.Close()
        Return mostrarQR
    End Function

    ''' <summary>
    ''' Retorna la Url Incompleta parametrizada para realizar la consulta del comprobante emitiado. Devuelve vacio si no existe la parametrizacion 
    ''' </summary>
    ''' <param name="bd">Conexion BD.</param>
    Public Function ObtenerUrlQR(ByVal bd As ConexionNet) As String
        Dim dato = ""
        Dim Consulta = "Select Valor_Conf From Conf_Facturas where Codigo_Conf=7"
        Dim ODbr As DataTableReader
        ODbr = bd.ConsultaBD_DataTableReader(Consulta)
        If ODbr.Read Then
            ' A null Valor_Conf gives an empty string, the same as a missing row.
            dato = IIf(IsDBNull(ODbr("Valor_Conf")), "", ODbr("Valor_Conf"))
        End If
        ODbr.Close()
        Return dato
    End Function

#End Region
#Region "Metodos Privados"

    ''' <summary>
    ''' Retorna el pie del ticket para facturas y carga el mensaje de agradecimiento.
    ''' </summary>
    Private Function PieTicketFactura() As String
        Dim dato = ""
        ' Only the footer and thank-you columns are read from this row; Msm_Pie_Tk_Devol is
        ' selected but not assigned here.
        Dim Consulta = "Select Msm_Pie_Tk_Fact, Msm_Agradecimiento, Msm_Pie_Tk_Devol From Conf_Facturas where CodEmp=1"
        Dim ODbr As DataTableReader
        ODbr = bd.ConsultaBD_DataTableReader(Consulta)
        If ODbr.Read Then
            dato = IIf(IsDBNull(ODbr("Msm_Pie_Tk_Fact")), "", ODbr("Msm_Pie_Tk_Fact"))
            MsgAgradecimiento = IIf(IsDBNull(ODbr("Msm_Agradecimiento")), "", ODbr("Msm_Agradecimiento"))
        End If
        ODbr.Close()
        Return dato
    End Function

    ''' <summary>
    ''' Retorna el nombre asignado a la impresora predefinida para reportes de cada PC.
    ''' </summary>
    Private Function Nombre_impresora_reportes() As String
        Dim nombre_impresora = ""
        ' No filter is applied, so the first row returned decides the printer; with no rows the
        ' name stays empty.
        Dim Consulta As String = "Select Nombre_Impresora From Imp_x_Pc"
        Dim ODbr As DataTableReader
        ODbr = bd.ConsultaBD_DataTableReader(Consulta)
        If ODbr.Read Then
            nombre_impresora = ODbr.Item("Nombre_Impresora")
        End If
        ODbr.Close()
        Return nombre_impresora
    End Function

    Private Function ImagenConfigurada() As Boolean
        Dim ImgEx = True
        Try
            ' The result stays True even when no logo row exists; only an exception from a query
            ' or from loading the file turns it False.
            ImgEx = True
            Dim ODbr As DataTableReader
            ODbr = bd.ConsultaBD_DataTableReader("Select Item_L_t from Imagenes_Ticket")
            If ODbr.Read Then
                ' The logo is looked up in an Images folder two levels above the startup folder,
                ' with the stored file name appended.
                Dim path = System.Windows.Forms.Application.StartupPath + "\..\..\Images\"

                'Si existe una imagen continuamos
                PicLogoTicket = New System.Windows.Forms.PictureBox
                ' This 90 by 80 size is only provisional and is replaced below when the size query
                ' returns a row.
                PicLogoTicket.Width = 90
                PicLogoTicket.Height = 80
                Dim archivo = path & ODbr.Item("Item_L_t")
                ' The reader is closed before Load, so a missing or unreadable file throws with
                ' the reader already closed and is turned into False by the Catch.
                ODbr.Close()
                PicLogoTicket.Load(archivo)
            Else
                ODbr.Close()
            End If
            ODbr = bd.ConsultaBD_DataTableReader("Select Width_I_t, Height_I_t, c_p_X_Pos_Imp_TC from Imagenes_Ticket")
            If ODbr.Read Then
                ' Without a logo row PicLogoTicket is still Nothing, so sizes and offset keep
                ' their defaults of 0.
                If Not IsNothing(PicLogoTicket) Then
                    ' Values below the minimum are raised to it: a stored width of 1800 becomes
                    ' 2500, while 3000 is kept as is.
                    PicLogoTicket.Width = IIf(ODbr.Item("Width_I_t") < 2500, 2500, ODbr.Item("Width_I_t"))
                    PicLogoTicket.Height = IIf(ODbr.Item("Height_I_t") < 1950, 1950, ODbr.Item("Height_I_t"))
                    WidthImagenDeTicket = IIf(ODbr.Item("Width_I_t") < 2500, 2500, ODbr.Item("Width_I_t"))
                    HeigthImagenDeTicket = IIf(ODbr.Item("Height_I_t") < 1950, 1950, ODbr.Item("Height_I_t"))
                    c_p_X_Pos_Imp_TC = IIf(IsDBNull(ODbr("c_p_X_Pos_Imp_TC")), 0, ODbr("c_p_X_Pos_Imp_TC"))
                End If
            End If

            ODbr.Close()
        Catch excepcion As Exception
            ImgEx = False
        End Try
        Return ImgEx
    End Function

    ''' <summary>
    ''' Retorna verdadero si no existe un diseño de ticket guardado.
    ''' </summary>
    Private Function FaltaDisenoTicket() As Boolean
        Dim falta = True
        Dim ODbr As DataTableReader
        ODbr = bd.ConsultaBD_DataTableReader("")
        ' Any returned row counts as an existing design; its columns are not read.
        If ODbr.Read Then
            falta = False
        End If
        ODbr.Close()
        Return falta
    End Function


#End Region


End Class
