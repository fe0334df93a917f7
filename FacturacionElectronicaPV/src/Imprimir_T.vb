' Prints sales tickets for one terminal, choosing how to print from a mode stored in the database.
' The constructor keeps the connection, terminal id and decimal count, then loads the logo image
' and its size, rotation and alignment, and works out a database name. ImprimirTicket reads the
' mode: mode 1 only sends the paper cut, mode 2 joins header and body text and hands it to
' imprimirTextoEnImpresora, and mode 3 copies the ticket data into fields for the parameterless
' ImprimirTextoPD before cutting. procesarTextoEtiquetas turns a template into text, replacing tag
' words through obtenerValorEtiqueta.
Imports System.Collections.Generic
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging

Partial Public Class Imprimir_T

    ''' <summary>
    ''' This field through parcialidades_texto are written by ImprimirTicket in mode 3 just before
    ''' ImprimirTextoPD runs, so they always describe the last ticket sent that way.
    ''' </summary>
    Private num_ticket As String
    Private nomImpresora As String
    Private anchoTicket As Integer
    Private textoAImp As String
    Private fuenteATectear As String
    Private tamañoTexto As String
    Private nombreDocumentoEscribir As String
    Private codMoneda As String
    Private parcialidades_texto As String

    ''' <summary>
    ''' Set from the imagenTicket argument in mode 3 only.
    ''' </summary>
    Dim bmpImage As System.Drawing.Image
    Dim bmpImage2 As System.Drawing.Image
    Dim nombre_imp As String = ""
    Dim conexionBD As ConexionNet
    Dim idTerminal As String = ""
    ''' <summary>
    ''' The default of 2 is replaced by the constructor argument.
    ''' </summary>
    Dim decimales_mostrar As Integer = 2
    Dim modoTactilGazelyPremium As Boolean = True
    Dim usaPrinoutPremium As Boolean = False
    ''' <summary>
    ''' Stays Nothing when the first logo query returns no row, and cargarLogo then skips the size
    ''' and rotation settings.
    ''' </summary>
    Dim picBoxImagenLogo As PictureBox = Nothing
    Dim alineacion_logo As String = ""
    Dim logo_ancho As Integer = 0
    Dim logo_alto As Integer = 0
    Dim logo_rotacion As Integer = 0
    Dim nomBD As String = ""
    Dim secuencia_corte_Papel As String = ""
    Dim lista_cod_pago As List(Of String)
    Dim codVendedor As String = ""
    Dim anchoLogoTG As Single = 9.2
    Dim altoLogoTG As Single = 7.2

    ''' <summary>
    ''' conexionBD must be assigned first, because both cargarLogo and obtenerNombreBD query through
    ''' it.
    ''' </summary>
    Public Sub New(bd_parametro As ConexionNet, idTerminal_parametro As String, numDecimales_parametro As Integer)
        conexionBD = bd_parametro
        idTerminal = idTerminal_parametro
        decimales_mostrar = numDecimales_parametro
        usaPrinoutPremium = cargarLogo()
        nomBD = obtenerNombreBD(conexionBD)
    End Sub

    Public Function obtenerNombreBD(bd As ConexionNet) As String
        Dim nombre As String = ""
        ' Takes the file name of the connection's data source and keeps the first piece of the
        ' split.
        nombre = Split(Path.GetFileName(bd._conexion.DataSource), "")(0)
        ' For connection strings that match either check, the connection's Database name replaces
        ' the file-derived name.
        If LCase(bd._conexion.ConnectionString).Contains("") Or LCase(bd._conexion.ConnectionString).Contains("") Then nombre = bd._conexion.Database
        Return UCase(nombre)
    End Function

    ''' <summary>
    ''' Runs three queries in sequence: the logo file, then its size and rotation, then its
    ''' alignment. Each reader is closed before the next one opens.
    ''' </summary>
    Private Function cargarLogo() As Boolean
        Dim resultado As Boolean = True
        Try
            Dim lector As DataTableReader = conexionBD.ConsultaBD_DataTableReader("")
            If lector.Read() Then
                Dim ruta As String = Application.StartupPath + ""
                picBoxImagenLogo = New PictureBox()
                picBoxImagenLogo.Load(ruta & lector(""))
            End If
            lector.Close()
            lector = conexionBD.ConsultaBD_DataTableReader("")
            If lector.Read() Then
                If Not IsNothing(picBoxImagenLogo) Then
                    ' Width and height have floors of 2500 and 1950. For example, a stored width
                    ' of 1800 becomes 2500, while 3000 is kept as it is.
                    picBoxImagenLogo.Width = IIf(lector("") < 2500, 2500, lector(""))
                    picBoxImagenLogo.Height = IIf(lector("") < 1950, 1950, lector(""))
                    logo_ancho = IIf(lector("") < 2500, 2500, lector(""))
                    logo_alto = IIf(lector("") < 1950, 1950, lector(""))
                    ' A null rotation becomes 0.
                    logo_rotacion = IIf(IsDBNull(lector("")), 0, lector(""))
                End If
            End If
            lector.Close()
            lector = conexionBD.ConsultaBD_DataTableReader("")
            If lector.Read() Then alineacion_logo = IIf(IsDBNull(lector("")), "", lector(""))
            lector.Close()
        Catch ex As Exception
            ' If a query fails partway, the settings already read stay in place and the remaining
            ' ones keep their defaults.
            resultado = True
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' The cut is sent only when both secuenciaCorte and puerto are non-empty. An empty printer
    ''' name shows a message box instead.
    ''' </summary>
    Public Sub ImprimirCaracteresImpresora(impresora As String, secuenciaCorte As String, puerto As String, Optional nomFuente As String = "Consolas", Optional tamLetra As String = "72")
        If impresora.Length > 0 Then
            Dim texto As String = ""
            If LCase(impresora).Contains("") Then texto += ""
            If secuenciaCorte.Length > 0 And puerto.Length > 0 Then CortarTicket(impresora, secuenciaCorte, puerto)
        Else
            MsgBox("", MsgBoxStyle.Information)
        End If
    End Sub

    'Pasar texto del centro para la misma línea.
    Private Function centrarTexto(cadena As String, longitud As Integer) As String
        Dim nuevaLongitud As Integer = 0
        Dim texto As String = ""

        ' Text longer than longitud is cut to its first longitud characters. For example,
        ' "ABCDEFGHIJ" with longitud 8 becomes "ABCDEFGH" and gets no padding.
        If cadena.Length > longitud Then
            nuevaLongitud = cadena.Length - longitud
            texto = cadena.Remove(longitud, nuevaLongitud)
        Else
            texto = cadena
        End If

        ' The same number of spaces goes on each side, so an odd gap loses one space. For example,
        ' "ABC" with longitud 8 gives 5\2 = 2 spaces per side, for a width of 7.
        Dim cantEspacios As Integer = (longitud - texto.Length) \ 2

        For i = 1 To cantEspacios
            texto = " " + texto + " "
        Next
        Return texto
    End Function

    ''' <summary>
    ''' The template is split on single spaces. A word that starts a tag opens it, and the words
    ''' after it are joined back with spaces until a word that ends the tag; then the whole tag is
    ''' resolved. A tag still open when the words run out is never resolved, so its words are lost.
    ''' </summary>
    Private Function procesarTextoEtiquetas(texto As String, numDocumento As Long, longitud As Integer, esTicket As Boolean, esFactura As Boolean, Optional esPedido As Boolean = False) As String
        Dim i As Integer
        Dim resultado As String
        Dim palabras() As String
        Dim etiqueta As String = ""
        Dim enEtiqueta As Boolean
        Dim hayTexto As Boolean = False
        enEtiqueta = False
        resultado = ""
        ' When the flag and the text check both match, the whole template is replaced by the
        ' document number and today's short date.
        If esTicket And InStr(texto, "") Then texto = "" & numDocumento & " " & DateTime.Now.ToShortDateString()
        If esFactura And InStr(texto, "") Then texto = "" & numDocumento & "" & DateTime.Now.ToShortDateString()
        If esPedido And InStr(texto, "") Then texto = "" & numDocumento & "" & DateTime.Now.ToShortDateString()
        palabras = Split(texto, " ")
        For i = 0 To UBound(palabras)
            If esInicioEtiqueta(palabras(i)) Then
                enEtiqueta = True
                etiqueta = palabras(i)
                If esFinEtiqueta(palabras(i)) Then
                    Dim valor As String = obtenerValorEtiqueta(etiqueta, numDocumento, longitud, esTicket, esFactura, "", "")
                    resultado += valor
                    ' For these two tags, an empty value wipes out everything built so far.
                    If (etiqueta = "" Or etiqueta = "") And valor.Trim().Length = 0 Then resultado = ""
                    enEtiqueta = False
                End If
            ElseIf enEtiqueta Then
                etiqueta = etiqueta & " " & palabras(i)
                If esFinEtiqueta(palabras(i)) Then
                    Dim valor As String = obtenerValorEtiqueta(etiqueta, numDocumento, longitud, esTicket, esFactura, "", "")
                    resultado += valor
                    If (etiqueta = "" Or etiqueta = "") And valor.Trim().Length = 0 Then resultado = ""
                    enEtiqueta = False
                End If
            Else
                ' Plain words get a leading space, but tag values are appended with no separator.
                resultado = resultado & " " & palabras(i)
                hayTexto = True
            End If
        Next
        ' Drops the first character, which is the separating space when the result starts with a
        ' plain word.
        resultado = Mid(resultado, 2)
        ' For tickets, any text before the first occurrence of the searched marker is dropped.
        If esTicket And resultado.Contains("") Then resultado = resultado.Substring(resultado.IndexOf(""))
        Return resultado
    End Function

    Public Function ObtenerModoImpresion() As Integer
        Dim modo As Integer = 3
        Dim lector As DataTableReader = conexionBD.ConsultaBD_DataTableReader("")
        ' Both a missing row and a null value give mode 3.
        If lector.Read() Then modo = IIf(IsDBNull(lector("")), 3, lector(""))
        lector.Close()
        Return modo
    End Function

    ''' <summary>
    ''' Mode values other than 1, 2 or 3 print nothing.
    ''' </summary>
    Friend Sub ImprimirTicket(impresora As String, longitud As Integer, secuenciaCorte As String, numTicket As Integer, tipoDocumento As String, moneda As String, parcialidades As String, imagenTicket As System.Drawing.Image)
        Dim esTactil As Boolean = Principal.EsModoTactil(conexionBD)
        Dim modo As Integer = ObtenerModoImpresion()
        If impresora.Length > 0 Then
            If modo = 1 Then
                If secuenciaCorte.Length > 0 Then CortarTicket(impresora, secuenciaCorte, "")
            ElseIf modo = 2 Then
                Dim texto As String = obtenerEncabezadoTicket(longitud, numTicket, decimales_mostrar, tipoDocumento) + obtenerCuerpoTicket(longitud, numTicket, decimales_mostrar, tipoDocumento, moneda, parcialidades)
                ' Extra text is appended only outside touch mode, with more added for the matching
                ' document type.
                If Not esTactil Then
                    texto += ""
                    If LCase(tipoDocumento) = "" Then texto += ""
                End If
                If impresora.Length > 0 Then
                    ' Clearing imagenTicket means mode 2 never passes an image to
                    ' imprimirTextoEnImpresora.
                    imagenTicket = Nothing
                    imprimirTextoEnImpresora(texto, impresora, secuenciaCorte, esTactil, numTicket, imagenTicket)
                End If
            ElseIf modo = 3 Then
                ' ImprimirTextoPD takes no arguments, so it reads the ticket data from these
                ' fields, which must be set before the call.
                num_ticket = CStr(numTicket)
                nomImpresora = impresora
                anchoTicket = longitud
                nombreDocumentoEscribir = tipoDocumento
                codMoneda = moneda
                parcialidades_texto = parcialidades
                bmpImage = imagenTicket
                secuencia_corte_Papel = secuenciaCorte
                ImprimirTextoPD()
                ' The cut runs after printing and is given an empty port.
                If secuenciaCorte.Length > 0 Then CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else
            Dim texto As String = obtenerEncabezadoTicket(longitud, numTicket, decimales_mostrar, tipoDocumento) + obtenerCuerpoTicket(longitud, numTicket, decimales_mostrar, tipoDocumento, moneda, parcialidades)
            If Not esTactil Then
                texto += ""
                If LCase(tipoDocumento) = "" Then texto += ""
            End If
        End If
    End Sub

End Class
