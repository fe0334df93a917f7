' Reads the ticket-printing settings from the database once, while the object is built, and keeps
' them in fields for the ticket to be composed from. The constructor hands the connection to the
' other connection fields and then calls the helpers in a fixed order: logo and fiscal settings,
' ticket layout, currency rates, vendor phone, terminal name and per-diner amount. Each helper
' opens a DataTableReader on that connection and reads at most one row. Most of them treat a
' returned row as the setting being on, and use defaults such as 1 or "" when a value is missing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util

Partial Public Class ImprimirVF_R
    '############################################################
    '# Name:         ImprimirVF_R                                                   #
    '# Uso:          Variables e inicilizacion del objeto                           #
    '#Observaciones: uso para componer el ticket                                   #
    '############################################################

#Region "DECLARACION DE VARIABLES"

    Private idVenta As Long
    Private idFactura As Long
    Private tipoCFE As String
    Private idCliente As Long
    Private cae As String
    Private VigenciaCae As String
    Private serieNumeroFactura As String
    Private verComprobanteCliente As Integer = -1
    Private numDecimales As Integer = -1
    Private razonSocial As String
    Private numPedido As Integer ' n° de pedido del que estamos cobrando
    Private tieneLogoPpal As Boolean
    Private tamaño As String
    Private numPedidoTk As String
    Private Vendedor As String
    Private tamañoTicket As Integer
    Private CfeCsTk As String
    Private FechaCfeTk As String
    Private rutaQR As String
    Private LogoPpal As System.Drawing.Image
    Private rutaCodigoBarras As String
    Private codigoBarras As String = ""
    Private logoPpalTk As System.Drawing.Image
    Private tamLogoPraFact As System.Drawing.Point
    Private tamaño_LogoPpalTk As System.Drawing.Size

    Private bd As ConexionNet
    ''' <summary>
    ''' Starts at 2, but the constructor always overwrites it with numDecimales_parametro.
    ''' </summary>
    Private numDecimalesParam As Integer = 2
    Private ImprimirCFECliente As Boolean = True

    Private VerRutVentasInternas As String = ""
    Private BDfiscal As String = ""
    Private datoBDfiscal As String = ""
    Private encabezado As String = ""
    Private registroParaPago As Integer = 0
    Private mostrarLogoTA As Boolean = True

    'rebajar logo
    Private logoTA As PictureBox = Nothing
    ''' <summary>
    ''' These and posicionLogoTA stay 0 unless CargarLogoTA loaded a logo and then found a size row.
    ''' When set, the width is at least 2500 and the height at least 1950.
    ''' </summary>
    Private bt_logoTA_width As Integer = 0
    Private bt_logoTA_Height As Integer = 0
    Private posicionLogoTA As Integer = 0

    Private ImprimirCotizacionDolar As Boolean = False
    Private ImprimirCotizacionEuro As Boolean = False
    Private ImprimirCotizacionOtro As Boolean = False

    'para cargar cotizacion
    Public valorEuro As Double
    Public valorDolar As Double
    Public valorOtro As Double

    Public simboloOtro As String

    'Agrega el telefono del vendedor
    Private ImprimirTelefonoVend As Boolean = False

    Private tieneBDcentral As Boolean = False

    Private PVTU As Boolean = False

    Private division As Integer = 1

    Private DelayRepeticion As System.Windows.Forms.Timer

    Private terminal As String

    Private librofisico As Boolean = False

    Private ImprimirImporteComensal As Boolean = False

    Private textoAuxiliar As String = ""

    ' largo del Logo Primario
    Private LargoLogo As Single = 9.2F

    'altura del Logo Primario
    Private AlturaLogo As Single = 7.2F

#End Region


    '############################################################
    '# Name:         ImprimirVF_R - Inicializacion del objeto                               #
    '# Uso:          ImprimirVF_R(bd_parametro As ConexionNet, numDecimales_parametro)                                 #
    '# Descripcion: Constructor normal de la clase                      #
    '#Observaciones: Se inicializan las variables principales de la clase          #
    '############################################################
    Public Sub New(bd_parametro As ConexionNet, idTerminal As String, numDecimales_parametro As Integer, Optional numPedido As Integer = -1, Optional _division As Integer = 1)
        ' Assigned before anything else because every helper called below queries through bd.
        bd = bd_parametro
        ' The layout, print-mode, footer and receipt routines read this same connection through
        ' their own fields, which nothing else sets.
        ConsultaBD = bd
        DBM = bd
        zz_con = bd

        numDecimalesParam = numDecimales_parametro

        ImprimirCFECliente = mostrarLogoPrimero()
        'Si se encuentra conectado a la base de datos central realiza la consulta con BDCentral
        If Not bd._conexion.ConnectionString.Contains("") Then

            ' Which branch runs depends only on the connection string. This branch loads the
            ' fiscal database name and the PVTU flag; the other only sets tieneBDcentral, and
            ' BDfiscal and PVTU keep their defaults.
            BDfiscal = getBDfiscal()
            PVTU = esPVTU()

        Else
            tieneBDcentral = True
        End If

        mostrarLogoTA = CargarLogoTA()

        ' tickEstablecido returns True when its query finds no row, so the predefined layout is
        ' built exactly in that case.
        If tickEstablecido() Then
            CrearDiseñoTicketPredefinido()
        End If

        ' Codes 1, 2 and 3 select euro, dollar and other. A rate is loaded only when its flag is
        ' on, so valorEuro, valorDolar and valorOtro otherwise stay at the Double default 0.
        ImprimirCotizacionEuro = esImprimirCotizacion(1L)
        If ImprimirCotizacionEuro Then
            valorEuro = CargarCotizacionEuro()
        End If

        ImprimirCotizacionDolar = esImprimirCotizacion(2L)
        If ImprimirCotizacionDolar Then
            valorDolar = CargarCotizacionDolar()
        End If

        ImprimirCotizacionOtro = esImprimirCotizacion(3L)
        If ImprimirCotizacionOtro Then
            valorOtro = CargarCotizacionOtro()
        End If

        ImprimirTelefonoVend = ImprTelVend()

        ' Me is required because the parameter numPedido hides the field. When the caller omits
        ' it, the field gets -1.
        Me.numPedido = numPedido
        division = _division

        ObtenerTerminal(idTerminal)

        ImprimirImporteComensal = MostrarImporteComensal()

    End Sub


    Public Function MostrarImporteComensal() As Boolean
        Dim mostrar As Boolean = False
        ' Only whether a row exists matters; no column is read.
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader("")
        If Datos_Rdr.Read Then mostrar = True
        Datos_Rdr.Close()
        Return mostrar
    End Function


    Public Sub ObtenerTerminal(idTerm As String)

        Dim idNumerico As Long
        ' An id of "12" queries idTerminal=12, while "T1" fails to parse and leaves terminal
        ' unchanged. Only a value that parses as Long ever reaches the query text.
        If Not Long.TryParse(idTerm, idNumerico) Then Exit Sub

        Dim str_SQL As String = "SELECT * FROM terminales WHERE idTerminal=" & idNumerico & " "
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader(str_SQL)
        If Datos_Rdr.Read Then
            ' With no matching row, terminal keeps whatever it held before (Nothing on a fresh
            ' object).
            terminal = CStr(Datos_Rdr.Item("descripcion"))
        End If

        Datos_Rdr.Close()

    End Sub


    Private Function ImprTelVend() As Boolean
        ' Any error in the query or the reads ends the function, and it then returns False, its
        ' default value.
        On Error GoTo ErrorLectura
        Dim strSql As String = ""
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader(strSql)
        If Datos_Rdr.Read Then
            If Not IsDBNull(Datos_Rdr("")) Then
                ' Both sides are uppercased, so the match ignores case. If neither matches, the
                ' function returns its default False.
                If UCase(Datos_Rdr("")) = "" Or UCase(Datos_Rdr("")) = "" Then
                    ImprTelVend = True
                End If
            End If
        End If
        On Error GoTo 0
        Exit Function
ErrorLectura:
        ImprTelVend = False
    End Function


    Private Function esImprimirCotizacion(moneda As Long) As Boolean
        Dim imprimir As Boolean = False
        Dim codigo As String = ""
        Dim strSql As String
        Dim Datos_Rdr As DataTableReader

        ' Any other moneda leaves codigo at its initial value.
        Select Case moneda
            Case 1
                codigo = ""
            Case 2
                codigo = ""
            Case 3
                codigo = ""
        End Select

        strSql = "" & codigo & " "
        Datos_Rdr = bd.ConsultaBD_DataTableReader(strSql)
        ' Only the existence of a row decides the result.
        If Datos_Rdr.Read Then imprimir = True
        Return imprimir
    End Function


    Public Function CargarCotizacionEuro() As Double
        Dim cotizacion As Double = 1
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader("")
        ' With no row or a DBNull value the rate is 1. A stored 40.5 returns 40.5.
        If Datos_Rdr.Read Then cotizacion = CDbl(IIf(IsDBNull(Datos_Rdr("")), 1, Datos_Rdr("")))
        Datos_Rdr.Close()
        Return cotizacion
    End Function


    Public Function CargarCotizacionDolar() As Double
        Dim cotizacion As Double = 1
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader("")
        If Datos_Rdr.Read Then cotizacion = CDbl(IIf(IsDBNull(Datos_Rdr("")), 1, Datos_Rdr("")))
        Datos_Rdr.Close()
        Return cotizacion
    End Function


    Public Function CargarCotizacionOtro() As Double
        Dim cotizacion As Double = 1
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader("")
        If Datos_Rdr.Read Then
            ' Both columns must be non-null. And evaluates both tests, which is harmless here
            ' because IsDBNull does not throw.
            If Not IsDBNull(Datos_Rdr("")) And Not IsDBNull(Datos_Rdr("")) Then
                cotizacion = CDbl(Datos_Rdr(""))
                ' simboloOtro is only assigned on this path. Otherwise it keeps its previous value
                ' (Nothing on a fresh object) even though the rate falls back to 1.
                simboloOtro = Split(CStr(Datos_Rdr("")), "")(0)
            Else
                cotizacion = 1
            End If
        End If
        Datos_Rdr.Close()
        Return cotizacion
    End Function


    Private Function CargarLogoTA() As Boolean
        ' Starts True, and only an exception sets it False. A first query with no row therefore
        ' still returns True, with logoTA left Nothing.
        Dim cargado As Boolean = True
        Try
            Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader("")
            If Datos_Rdr.Read Then
                cargado = True
                Datos_Rdr.Close()
                Datos_Rdr = bd.ConsultaBD_DataTableReader("")
                If Datos_Rdr.Read Then
                    Dim ruta As String = Application.StartupPath & ""
                    logoTA = New PictureBox()
                    ' Placeholder size; the size row read below replaces it whenever a logo
                    ' exists.
                    logoTA.Width = 90
                    logoTA.Height = 80
                    ' If the file is missing, the PictureBox is kept but has no image loaded.
                    If File.Exists(CStr(ruta & Datos_Rdr(""))) Then logoTA.Load(CStr(ruta & Datos_Rdr("")))
                End If
            End If
            ' Closes whichever reader is current, either the first query's reader or the file-name
            ' reader.
            Datos_Rdr.Close()

            Datos_Rdr = bd.ConsultaBD_DataTableReader("")
            If Datos_Rdr.Read Then
                If Not IsNothing(logoTA) Then
                    ' Clamps to a minimum: a stored width of 2000 becomes 2500, while 3000 stays
                    ' 3000. The height follows the same rule with 1950.
                    logoTA.Width = CInt(IIf(Datos_Rdr("") < 2500, 2500, Datos_Rdr("")))
                    logoTA.Height = CInt(IIf(Datos_Rdr("") < 1950, 1950, Datos_Rdr("")))
                    bt_logoTA_width = CInt(IIf(Datos_Rdr("") < 2500, 2500, Datos_Rdr("")))
                    bt_logoTA_Height = CInt(IIf(Datos_Rdr("") < 1950, 1950, Datos_Rdr("")))
                    ' A DBNull position is read as 0.
                    posicionLogoTA = CInt(IIf(IsDBNull(Datos_Rdr("")), 0, Datos_Rdr("")))
                End If
            End If
            Datos_Rdr.Close()
        Catch ex As Exception
            cargado = False
        End Try
        Return cargado
    End Function


    Private Function getBDfiscal() As String
        Dim resultado As String = ""
        Dim strSql As String = ""
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader(strSql)
        If Datos_Rdr.Read Then
            resultado = CStr(IIf(IsDBNull(Datos_Rdr("")), "", Datos_Rdr("")))
            ' A side effect beyond the return value: it also fills datoBDfiscal from the same row,
            ' with "" for DBNull.
            datoBDfiscal = CStr(IIf(IsDBNull(Datos_Rdr("")), "", Datos_Rdr("")))
        End If
        Datos_Rdr.Close()
        Return resultado
    End Function


    Private Function tickEstablecido() As Boolean
        Dim establecido As Boolean = True
        Dim Datos_Rdr As DataTableReader = bd.ConsultaBD_DataTableReader("")
        ' Inverted: a returned row means no predefined ticket, and an empty result returns True.
        If Datos_Rdr.Read Then establecido = False
        Return establecido
    End Function

End Class
