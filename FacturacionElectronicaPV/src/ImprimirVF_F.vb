' Reads ticket-printing settings through the ConexionNet connection and keeps them in fields for
' use when a ticket is laid out. The constructor fills these fields in a fixed order. Each lookup
' opens a DataTableReader, reads at most one row, then closes the reader. A predefined ticket
' design is built only when the design lookup returns no row.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util

Partial Public Class ImprimirVF_F

    Private ancho As Boolean
    Private qr As String
    Private mensaje_error As String
    Private error_ As Integer
    Private descripcion_error As String
    Private traza_error As String
    Private tag_error As String
    Private logo As Image
    Private factura As String
    Private ticket As String = ""
    Private logo_qr As Image
    Private posicion_ticket As Point
    Private tamaño_logo As Size
    Private bd As ConexionNet
    ''' <summary>
    ''' Default of 2, always replaced by the constructor argument.
    ''' </summary>
    Private numDecimales As Integer = 2
    Private mostrar_serie As Boolean = True
    Private clave_acceso As String = ""
    Private mostrarNroLote As String = ""
    ''' <summary>
    ''' Set as a side effect of ObtenerMostrarNroLote, from the same row as mostrarNroLote.
    ''' </summary>
    Private tituloNroLote As String = ""
    Private labelTitulosMedidaPeso As String = ""
    Private usarLabelTitulosMedidaPeso As Integer = 0
    Private mostrarLogoTicket As Boolean = False
    ''' <summary>
    ''' Stays Nothing unless the first read in CargarLogoTicket returns a row, and the second read
    ''' checks this before resizing.
    ''' </summary>
    Private LogoTicket As PictureBox = Nothing
    Private anchoLogoTicket As Integer = 0
    Private altoLogoTicket As Integer = 0
    Private pos_espacio_Y_titulos As Integer = 0
    Private textoDestino As String
    Private desplX_Fecha_Num_fact As String
    Private despl_Fecha_Num_fact As String
    Private MostrarPresentacionPrecio As String = ""
    Private PorcentajeIvaSiendoIva0 As Single = 9.2F
    Private PorcentajeIvaSiendoIva15 As Single = 7.2F

    ''' <summary>
    ''' bd must be assigned first because every Obtener helper and CargarLogoTicket query through
    ''' the field.
    ''' </summary>
    Public Sub New(bd_parametro As ConexionNet, numDecimales_parametro As Integer)
        bd = bd_parametro
        numDecimales = numDecimales_parametro
        mostrar_serie = ObtenerMostrarSerie()
        clave_acceso = ObtenerClaveAcceso()
        mostrarNroLote = ObtenerMostrarNroLote()
        mostrarLogoTicket = CargarLogoTicket()
        ' The predefined layout is created only when UsarDiseñoPredefinido finds no row.
        If UsarDiseñoPredefinido() Then
            Me.CrearDiseñoTicketPredefinido()
        End If
    End Sub

    ''' <summary>
    ''' Runs two reads in sequence: the first creates a 90x80 PictureBox and loads an image from a
    ''' path under the application startup folder, and the second overrides its size only if that
    ''' logo exists.
    ''' </summary>
    Private Function CargarLogoTicket() As Boolean
        Dim resultado As Boolean = True
        Dim lector As DataTableReader = Nothing
        Try
            resultado = True
            lector = bd.ConsultaBD_DataTableReader("")
            If lector.Read() Then
                Dim ruta As String = Application.StartupPath & ""
                LogoTicket = New PictureBox()
                LogoTicket.Width = 90
                LogoTicket.Height = 80
                LogoTicket.Load(CStr(ruta & lector("")))
            End If
            lector.Close()
            lector = bd.ConsultaBD_DataTableReader("")
            If lector.Read() Then
                If Not IsNothing(LogoTicket) Then
                    ' Enforces minimums: a stored width of 1800 becomes 2500, while 3000 stays
                    ' 3000; heights are held to at least 1950 the same way.
                    LogoTicket.Width = CInt(IIf(lector("") < 2500, 2500, lector("")))
                    LogoTicket.Height = CInt(IIf(lector("") < 1950, 1950, lector("")))
                    anchoLogoTicket = CInt(IIf(lector("") < 2500, 2500, lector("")))
                    altoLogoTicket = CInt(IIf(lector("") < 1950, 1950, lector("")))
                    ' A NULL spacing value becomes 0.
                    pos_espacio_Y_titulos = CInt(IIf(IsDBNull(lector("")), 0, lector("")))
                End If
            End If
            lector.Close()
        Catch ex As Exception
            resultado = True
        Finally
            ' Also closes the reader when an exception skips the Close calls in the Try block.
            If lector IsNot Nothing Then lector.Close()
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Returns True when the query yields at least one row; the bd parameter hides the field of the
    ''' same name.
    ''' </summary>
    Public Function MostrarCodQR(bd As ConexionNet) As Boolean
        Dim mostrar As Boolean = False
        Dim consulta As String = ""
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read() Then mostrar = True
        lector.Close()
        Return mostrar
    End Function

    Public Function ObtenerUrlQR(bd As ConexionNet) As String
        Dim url As String = ""
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader("")
        ' Both a missing row and a NULL value give an empty URL.
        If lector.Read() Then url = CStr(IIf(IsDBNull(lector("")), "", lector("")))
        lector.Close()
        Return url
    End Function

    Private Function ObtenerMostrarNroLote() As String
        Dim valor As String = ""
        Dim consulta As String = ""
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' With no row, both the returned value and tituloNroLote stay empty.
        If lector.Read() Then
            valor = CStr(IIf(IsDBNull(lector("")), "", lector("")))
            tituloNroLote = CStr(IIf(IsDBNull(lector("")), "", lector("")))
        End If
        lector.Close()
        Return valor
    End Function

    Private Function ObtenerClaveAcceso() As String
        Dim valor As String = ""
        Dim consulta As String = ""
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read() Then valor = CStr(lector(""))
        lector.Close()
        Return valor
    End Function

    ''' <summary>
    ''' The result is inverted: a returned row means a stored design exists, so False is returned.
    ''' </summary>
    Private Function UsarDiseñoPredefinido() As Boolean
        Dim usar As Boolean = True
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader("")
        If lector.Read() Then usar = False
        lector.Close()
        Return usar
    End Function

End Class
