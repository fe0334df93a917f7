Partial Public Class Imprimir_R

#Region "Variables"
    Dim id_rubro_iva As Long
    Dim total_general As Long
    Dim desc_cta_cte As String
    Dim caja As Long
    Dim desc_cta As String
    Dim nombre As String
    Dim codigo As String
    Dim num_documento As Integer = -1
    Dim suc_documento As Integer = -1
    Dim num_docto As String
    Dim num_pedido As Integer
    Dim ind_est As Boolean
    Private iva_fact As String
    Private imp_det_codigo As String
    Dim cod_fig As String
    Dim id_pedido As Integer
    Dim custSupName As String
    Dim desc_articulo As String
    Dim des_fig As String

    Private img_qr As Image

    Private txt_QR As String
    Dim leyendaNC As String = ""
    Dim img_ticket_entrada As Image
    Dim lugar_entrada As Point
    Dim tamano_img_entrada As Size
    Dim bd As ConexionNet

#Region "Impresora"
    ''' <summary>
    ''' Cantidad de decimales a mostrar. 0 para no mostrar, 2 valor por defecto
    ''' </summary>
    ''' <remarks></remarks>
    Dim numDecimales As Integer = 2
    Dim PosicionEmpresaComercial As Boolean = True
    Dim cabeceraTiquet As String = ""
    Dim piePagTiquet As String = ""
    Dim msgAgradec As String = ""
    Dim modalidadEntrega As String = ""
    Dim col_0 As Integer = 0
    Dim conexionValida As Boolean = True
    Dim picLogo As PictureBox = Nothing
    'Anchos de impresion
    Dim img_ANCHO As Integer = 0
    Dim img_ALTO As Integer = 0
    Dim img_POSX As Integer = 0
#End Region

    Dim ImprimirDolar As Boolean = False
    Dim ImprimirEuro As Boolean = False
    Dim ImprimirOtro As Boolean = False

    'Cotizacion
    Public valorEuro As Double
    Public valorDolar As Double
    Public valorOtro As Double
    Public simboloOtro As String
    Dim ImprimirLugarFechaMoneda As Boolean = False 'tipo Empresa 5

    Dim ReimprimiendoPDV As Boolean = False

    'Impresión de fechas y horas de salida y consumo en tickets 
    'Tipo Empresa 463
    Dim ImprimirFechas As Boolean = False

    'Grupos
    Dim division As Integer = 1 'Variable que contiene la division con la cual se imprime

    'controla que se saque el siguiente documento
    Dim tmr_Docto_pediente As Timer
    Dim termId As String

    'Orden
    Dim ImprimirOrden As Boolean = False
    Dim mostrarImpComensal As Boolean = False
    Dim ubicacionPDV As String = Cadenas.Obtener(47595)
    Dim tamanoFuente As Single = 9.2F
    Dim tamanoFuenteChica As Single = 7.2F

#End Region

#Region "Constructor"
    '-----------------------------------------------------------
    'Nombre: Imprimir_R
    'Objetivo: Crea un nuevo objeto para imprimir el reporte
    'Parámetros de Entrada:
    '   -bd_parametro: Conexion con la base de datos
    '   -idTerminal: Id del terminal
    '   -numDecimales_parametro: Cantidad de decimales a mostrar
    '   -numPedido (Opcional): Número de pedido que desea imprimirse.
    '              Por defecto en -1 (imprimir el último pedido ingresado)
    '   -_division: Indica si la copia correspondiente a una division (es decir, una mesa maestra que fue dividida)
    'Elaboró: 
    'Fecha de elaboración: 
    '-----------------------------------------------------------
    Public Sub New(ByVal bd_parametro As ConexionNet, ByVal idTerminal As String, ByVal numDecimales_parametro As Integer, Optional ByVal numPedido As Integer = -1, Optional ByVal _division As Integer = 1)
        bd = bd_parametro
        numDecimales = numDecimales_parametro
        PosicionEmpresaComercial = VerificarValoresCampo()
        ' When the connection string contains this text, the footer, thanks message and date flag
        ' are not loaded. piePagTiquet and msgAgradec stay "", ImprimirFechas stays False, and the
        ' object is marked as reprinting.
        If (Not bd._conexion.ConnectionString.Contains(Cadenas.Obtener(98558))) Then


            piePagTiquet = ObtenerPiePaginaTiquet()
            ImprimirFechas = VerificarImprimirFechas() ' Verificación parámetro "Imprimir Fechas" tipo empresa 463

        Else
            ReimprimiendoPDV = True
        End If

        ' Besides checking the connection, this loads the logo into picLogo and sets img_ANCHO,
        ' img_ALTO and img_POSX. An exception partway through leaves those only partly set.
        conexionValida = ValidarConexionBD()
        conexionValida = True
        If (ImprimirLogo()) Then CrearDiseñoTicketPredefinido()

        'Crear las cotizaciones de las distintas monedas
        ImprimirEuro = Cotizacion(1)
        If ImprimirEuro Then valorEuro = CargarCotizacionEuro()

        ImprimirDolar = Cotizacion(2)
        If ImprimirDolar Then valorDolar = CargarCotizacionDolar()

        ImprimirOtro = Cotizacion(3)
        If ImprimirOtro Then valorOtro = CargarCotizacionOtro()

        ImprimirLugarFechaMoneda = VerLugFecMon()
        num_pedido = numPedido
        division = _division

        'obtengo el terminal
        ObtenerTerminal(idTerminal)
        mostrarImpComensal = MostrarImporteComensal()

    End Sub
#End Region


    '-----------------------------------------------------------
    'Nombre: MostrarImporteComensal
    'Objetivo: Se fija si hay que mostrar el monto a facturar con propina entre parentesis.
    'Return: True o False segun corresponda
    'Elaboró: 
    'Fecha de elaboración: 
    '-----------------------------------------------------------
    Function MostrarImporteComensal() As Boolean

        Dim devolver As Boolean = False
        Dim dataReader As DataTableReader

        ' Only the existence of a row matters; its column values are never read.
        dataReader = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(98889))
        If dataReader.Read Then
            devolver = True
        End If
        dataReader.Close()

        Return devolver

    End Function

#Region "Metodos de Obtener datos"

#Region "ObtenerDatosTerminal"

    Sub ObtenerTerminal(ByVal idTerm As String)
        ' Single quotes are doubled so the terminal id stays inside the SQL string literal, e.g.
        ' ab'c becomes ab''c. When no row matches, termId stays Nothing.
        Dim sql As String = Cadenas.Obtener(99031) & Replace(idTerm, "'", "''") & Cadenas.Obtener(886)
        Dim readerTerminal As DataTableReader
        readerTerminal = bd.ConsultaBD_DataTableReader(sql)
        If readerTerminal.Read Then
            termId = CStr(readerTerminal(Cadenas.Obtener(99142)))
        End If
        readerTerminal.Close()
    End Sub

#End Region

#End Region

#Region "Metodos de Parametros"

    '-----------------------------------------------------------
    'Nombre: VerLugFecMon
    'Objetivo: Verifica en la columna valores si hay que imprimir o no
    'Return: TRUE/FALSE si hay que imprimir o no, (Si el parametro no esta devuelve FALSE)
    'Elaboró:  
    'Fecha de elaboración: 
    '-----------------------------------------------------------
    Private Function VerLugFecMon() As Boolean
        ' Any failure here, such as the query or a missing column, falls through to return False,
        ' because pudo becomes True only after the comparison succeeds.
        Dim resp As Boolean
        Dim pudo As Boolean = False
        Try

        Dim sql As String = Cadenas.Obtener(99159)
        Dim dataReader As DataTableReader
        dataReader = bd.ConsultaBD_DataTableReader(sql)
        If dataReader.Read Then
            If (Not IsDBNull(dataReader(Cadenas.Obtener(12995)))) Then
                ' The column value goes through a late-bound Strings function, and the result is
                ' compared with two accepted values. Either match is enough. A DBNull column gives
                ' False.
                If ((CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), Cadenas.Obtener(99256), New Object() {dataReader(Cadenas.Obtener(12995))}, Nothing, Nothing, Nothing) = Cadenas.Obtener(99267)) Or (CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), Cadenas.Obtener(99256), New Object() {dataReader(Cadenas.Obtener(12995))}, Nothing, Nothing, Nothing) = Cadenas.Obtener(99278))) Then
                    pudo = True
                End If
            End If
        End If
        Catch
            pudo = False
        End Try
        Return pudo

    End Function

    Private Function Cotizacion(moneda As Long) As Boolean
        Dim resp As Boolean = False
        ' The default symbol is the same as case 2, so any moneda other than 1 to 3 checks the
        ' same currency as 2.
        Dim simbolo As String = Cadenas.Obtener(99287)
        Select Case moneda
            Case 1L
                simbolo = Cadenas.Obtener(99318)
            Case 2L
                simbolo = Cadenas.Obtener(99287)
            Case 3L
                simbolo = Cadenas.Obtener(99345)
        End Select
        Dim sql As String = Cadenas.Obtener(99370) & simbolo & Cadenas.Obtener(886)
        Dim readerTerminal As DataTableReader
        readerTerminal = bd.ConsultaBD_DataTableReader(sql)
        If readerTerminal.Read Then
            resp = True
        End If

        Return resp
    End Function

    Public Function CargarCotizacionEuro() As Double
        Dim resp As Double = 1

        Dim dataReader As DataTableReader
        dataReader = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(99461))
        If dataReader.Read Then
            ' Falls back to 1 when there is no row or the column is DBNull.
            resp = IIf(IsDBNull(dataReader(Cadenas.Obtener(18601))), 1, dataReader(Cadenas.Obtener(18601)))
        End If
        dataReader.Close()
        Return resp
    End Function

    Public Function CargarCotizacionDolar() As Double
        Dim resp As Double = 1

        Dim dataReader As DataTableReader
        dataReader = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(99588))
        If dataReader.Read Then
            resp = IIf(IsDBNull(dataReader(Cadenas.Obtener(18601))), 1, dataReader(Cadenas.Obtener(18601)))
        End If
        dataReader.Close()
        Return resp
    End Function

    Public Function CargarCotizacionOtro() As Double
        Dim resp As Double = 1

        Dim dataReader As DataTableReader
        dataReader = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(99718))
        If dataReader.Read Then
            ' Both columns must be non-null. Otherwise the rate is 1 and simboloOtro keeps its
            ' previous value.
            If (Not IsDBNull(dataReader.Item(Cadenas.Obtener(457))) And Not IsDBNull(dataReader.Item(Cadenas.Obtener(18601)))) Then
                resp = dataReader.Item(Cadenas.Obtener(18601))
                ' Keeps only the text before the first separator. If the separator is absent, the
                ' whole value is kept.
                simboloOtro = Split(dataReader.Item(Cadenas.Obtener(457)), Cadenas.Obtener(76909))(0)
            Else
                resp = 1.0
            End If
        End If
        dataReader.Close()
        Return resp
    End Function

#End Region

#Region "Recepcion de variables"


    '-----------------------------------------------------------
    'Nombre: ValidarConexionBD()
    'Objetivo: Funcion que verifica que la conexion de la base de datos sea exitosa, si es exitoso
    '          devuelve TRUE y toma las configuraciones de la BD.
    'Elaboró:
    '-----------------------------------------------------------
    Private Function ValidarConexionBD() As Boolean

        ' Starts True, so an empty first query still counts as valid. Only an exception makes the
        ' result False.
        Dim resp As Boolean = True
        Try
            'Cargo el tamaño de la ficha desde la base de datos.

            Dim sqlConfig As String = Cadenas.Obtener(99845)

            Dim dataReader As DataTableReader
            dataReader = bd.ConsultaBD_DataTableReader(sqlConfig)

            If dataReader.Read Then
                resp = True
                dataReader.Close()
                dataReader = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(45751))
                If dataReader.Read() Then
                    ' The logo path is the startup folder plus a fixed subpath plus the file name
                    ' from the row.
                    Dim strRutaParcial As String = Application.StartupPath + Cadenas.Obtener(26378)
                    ' picLogo is created at 90x80 even when the file does not exist. The size step
                    ' below then runs whenever this row was found, with or without an image.
                    picLogo = New PictureBox
                    picLogo.Width = 90
                    picLogo.Height = 80
                    If IO.File.Exists(strRutaParcial & dataReader.Item(Cadenas.Obtener(457))) Then
                        picLogo.Load(strRutaParcial & dataReader.Item(Cadenas.Obtener(457)))
                    End If
                End If
            End If
            ' Closes whichever reader is current: the first one when it had no row, or the logo
            ' reader otherwise.
            dataReader.Close()
            dataReader = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(45907))
            If dataReader.Read() Then
                ''si no hay logo,no puedo cargar las opciones
                If Not IsNothing(picLogo) Then

                    ' Width and height have floors of 2500 and 1950. For example, stored values of
                    ' 1800 and 2000 become 2500 and 2000, and 3000 stays 3000.
                    picLogo.Width = IIf(dataReader.Item(Cadenas.Obtener(457)) < 2500, 2500, dataReader.Item(Cadenas.Obtener(457)))
                    picLogo.Height = IIf(dataReader.Item(Cadenas.Obtener(18601)) < 1950, 1950, dataReader.Item(Cadenas.Obtener(18601)))

                    img_ANCHO = IIf(dataReader.Item(Cadenas.Obtener(457)) < 2500, 2500, dataReader.Item(Cadenas.Obtener(457)))
                    img_ALTO = IIf(dataReader.Item(Cadenas.Obtener(18601)) < 1950, 1950, dataReader.Item(Cadenas.Obtener(18601)))

                    ' Only the X position has a DBNull default, which is 0.
                    img_POSX = IIf(IsDBNull(dataReader.Item(Cadenas.Obtener(3265))), 0, dataReader.Item(Cadenas.Obtener(3265)))
                End If
            End If
            dataReader.Close()
        Catch ex As Exception
            resp = False
        End Try

        Return resp

    End Function


    '-----------------------------------------------------------
    'Nombre: ObtenerPiePaginaTiquet 
    'Objetivo: Obtiene el último pie de pagina del pedido
    'Elaboró: 
    'Fecha de elaboración: 04/11/2015
    '-----------------------------------------------------------
    Private Function ObtenerPiePaginaTiquet() As String
        Dim resp As String = ""
        Dim sql_mensaje As String = Cadenas.Obtener(46250)
        Dim dataReaderPie As DataTableReader = bd.ConsultaBD_DataTableReader(sql_mensaje)

        If dataReaderPie.Read Then
            ' The footer and the thanks message default to "" when the row is missing or a column
            ' is DBNull. msgAgradec is set here as a side effect.
            resp = IIf(IsDBNull(dataReaderPie(Cadenas.Obtener(18159))), "", dataReaderPie(Cadenas.Obtener(18159)))
            msgAgradec = IIf(IsDBNull(dataReaderPie(Cadenas.Obtener(46315))), "", dataReaderPie(Cadenas.Obtener(46315)))
        End If
        dataReaderPie.Close()
        Return resp
    End Function


    '-----------------------------------------------------------
    'Nombre: ImprimirLogo
    'Objetivo: Verifica si hay que crear el diseño de ticket predefinido
    'Return: TRUE si la consulta no devuelve registros, FALSE en caso contrario
    '-----------------------------------------------------------
    Private Function ImprimirLogo() As Boolean
        ' True only when the query returns no rows, so the predefined ticket design is created
        ' just in that case.
        Dim resp As Boolean = True

        Dim dataReader As DataTableReader
        dataReader = bd.ConsultaBD_DataTableReader(Cadenas.Obtener(46328))
        If dataReader.Read Then
            resp = False
        End If

        Return resp
    End Function

#End Region

End Class
