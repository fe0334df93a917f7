' Builds the plain-text body of printed vouchers, with each line padded to a fixed number of
' characters per ticket line, plus small helpers that trim, pad and split text. CalculaVale works
' from an amount, an expiry text and a code that the caller supplies. CalculaValeDesdeId instead
' reads the header fields, amount and expiry of a stored voucher through the shared conn
' connection. Both build their text in the same order: header lines, a framed amount, the voucher
' code, either a configured footer or built-in text, the issue and expiry dates, and then as many
' blank lines as GetLineasPieFacturas returns.
Imports System.Drawing
Imports System.Drawing.Printing

Imports FacturacionElectronicaPV.A.c8bc10cb5d25b7161c1a6f181b2f5607a

Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Connection used by every query in this part of the class, so it must already point at the
    ''' database before any method below is called.
    ''' </summary>
    Private conn As ConexionNet
    ''' <summary>
    ''' Number of decimal places for the amount printed by CalculaValeDesdeId; as an Integer field
    ''' it stays 0 until assigned, and the amount then prints with no decimals.
    ''' </summary>
    Private nroDecimalesImporteFinal As Integer

#Region " FUNCIONES PRIVADAS "

    ''' <summary>
    ''' Returns the voucher as one string of lines ending in CR LF, mostly centred to
    ''' cantCaracteresLinea. importeVale and fechaCaducidad are printed exactly as given, with no
    ''' formatting. valorAdicional must be convertible by CDbl, or the conversion throws.
    ''' </summary>
    Private Function CalculaVale(ByVal cantCaracteresLinea As Integer, ByVal importeVale As String, ByVal fechaCaducidad As String,
                                 ByVal codigoVale As String, ByVal valorAdicional As String) As String
        Dim nombreLocal As String = ""
        Dim textoVale As String = ""

        ' The store name comes from the DatosLocal row with ID 1; if there is no row or the value
        ' is null, it stays empty and the built-in text prints nothing after its label.
        Dim dr As DataTableReader = conn.consultaBD_DataTableReader("SELECT (rtrim(NombreLocal)) AS NombreLocal FROM DatosLocal WHERE ID=1")
        If dr.Read Then nombreLocal = IIf(IsDBNull(dr.Item("NombreLocal")), "", dr.Item("NombreLocal"))

        Dim drLineas As DataTableReader = conn.consultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(56884))
        Dim lineaMarco, lineaImporte, textoPersonalizado As String
        Dim ind As Integer
        Dim linea As String

        'lineas de cabecera
        While drLineas.Read
            ' Header lines that are blank after centring are skipped, so empty configuration rows
            ' leave no gaps at the top of the voucher.
            linea = CentraLinea(CStr(drLineas.Item(c2116125bdef47f9f4bdc5304693b00c1(55819))), cantCaracteresLinea)
            If Trim(linea).Length > 0 Then textoVale = textoVale & linea & vbCrLf
        End While

        textoVale = textoVale & vbCrLf
        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(54280), cantCaracteresLinea) & vbCrLf

        'recuadro con el importe
        lineaMarco = c2116125bdef47f9f4bdc5304693b00c1(54309)
        textoVale = textoVale & CentraLinea(lineaMarco, cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(54360), cantCaracteresLinea) & vbCrLf
        lineaImporte = importeVale
        ' The amount is centred in two characters fewer than the frame and then wrapped with the
        ' same piece on each side; with a 20-character frame the amount fills 18 characters, so
        ' one-character side pieces make the row exactly as wide as the frame lines above and
        ' below it.
        lineaImporte = CentraLinea(lineaImporte, lineaMarco.Length - 2)
        lineaImporte = c2116125bdef47f9f4bdc5304693b00c1(51692) & lineaImporte & c2116125bdef47f9f4bdc5304693b00c1(51692)
        textoVale = textoVale & CentraLinea(lineaImporte, cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(54360), cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(lineaMarco, cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(54411) & codigoVale, cantCaracteresLinea) & vbCrLf

        'texto del vale
        textoPersonalizado = ObtenerTextoPieVale()
        ' When no footer is configured, built-in lines that include the store name are used
        ' instead.
        If textoPersonalizado.Length = 0 Then
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(63476)
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55377)
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55454) & nombreLocal & vbCrLf
            textoVale = textoVale & vbCrLf
            ' The extra value block appears only when the value converts to a positive number, so
            ' "0" or a negative value skips it; CDbl reads the text using the current culture's
            ' decimal separator.
            If CDbl(valorAdicional) > 0 Then
                textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(63525)
                textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55075) & valorAdicional & vbCrLf
                textoVale = textoVale & vbCrLf
            End If
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(63582)
        Else
            textoVale = textoVale & AdaptaTextoMultilinea(cantCaracteresLinea, textoPersonalizado)
        End If

        textoVale = textoVale & vbCrLf

        'fechas
        If fechaCaducidad.Length > 0 Then
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(63667)
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(54994) & System.DateTime.Now.ToShortDateString() & c2116125bdef47f9f4bdc5304693b00c1(55013) & fechaCaducidad & c2116125bdef47f9f4bdc5304693b00c1(63750)
        End If

        ' Trailing blank lines leave room at the bottom of the ticket; a count of zero or less
        ' adds none, because a loop from 1 to ind then does not run.
        ind = GetLineasPieFacturas()

        For i As Integer = 1 To ind
            textoVale = textoVale & vbCrLf
        Next

        Return textoVale
    End Function

    ''' <summary>
    ''' Follows the same layout as CalculaVale, but the header, amount and expiry come from the
    ''' database for idVale, the footer comes from ObtenerTextoPieValeDevolucion, and the printed
    ''' code is idVale itself.
    ''' </summary>
    Private Function CalculaValeDesdeId(ByVal cantCaracteresLinea As Integer, ByVal idVale As Long) As String
        Dim nombreLocal As String = ""
        Dim textoVale As String = ""

        Dim dr As DataTableReader = conn.consultaBD_DataTableReader("SELECT (rtrim(NombreLocal)) AS NombreLocal FROM DatosLocal WHERE ID=1")
        If dr.Read Then nombreLocal = IIf(IsDBNull(dr.Item("NombreLocal")), "", dr.Item("NombreLocal"))
        dr.Close()

        dr = conn.consultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(37830))
        Dim importe As Double
        Dim fechaCaducidad As Date
        Dim drVale As DataTableReader
        Dim lineaMarco, lineaImporte, textoPersonalizado As String
        Dim ind As Integer
        Dim resaltado As Boolean

        'lineas de cabecera
        If dr.Read Then
            resaltado = CBool(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(54261)))
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(47635))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(47635))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(10127))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(10127))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(18121))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(18121))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(18140))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(18140))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(13381))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(13381))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(18177))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(18177))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(13139))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(13139))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
            textoVale = textoVale & FormateaLinea(IIf(IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(13156))), "", dr.Item(c2116125bdef47f9f4bdc5304693b00c1(13156))), cantCaracteresLinea, resaltado, HorizontalAlignment.Center)
        End If
        dr.Close()

        textoVale = textoVale & vbCrLf

        'importe y fecha del vale
        importe = 0
        fechaCaducidad = New Date(1900, 1, 1)
        ' The voucher is looked up by appending idVale to the query text, and only its first row
        ' is read.
        drVale = conn.consultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(55138) & idVale)
        If drVale.Read Then
            importe = CDbl(drVale.Item(c2116125bdef47f9f4bdc5304693b00c1(55239)))
            fechaCaducidad = CDate(drVale.Item(c2116125bdef47f9f4bdc5304693b00c1(55268)))
        End If

        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(55279), cantCaracteresLinea) & vbCrLf

        'recuadro con el importe
        lineaMarco = c2116125bdef47f9f4bdc5304693b00c1(54309)
        textoVale = textoVale & CentraLinea(lineaMarco, cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(54360), cantCaracteresLinea) & vbCrLf
        ' FormatNumber rounds to nroDecimalesImporteFinal places using the current culture; for
        ' example, 12.5 with 2 decimals gives "12.50" where the period is the decimal separator
        ' and "12,50" where the comma is.
        lineaImporte = FormatNumber(importe, nroDecimalesImporteFinal)
        lineaImporte = CentraLinea(lineaImporte, lineaMarco.Length - 2)
        lineaImporte = c2116125bdef47f9f4bdc5304693b00c1(51692) & lineaImporte & c2116125bdef47f9f4bdc5304693b00c1(51692)
        textoVale = textoVale & CentraLinea(lineaImporte, cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(54360), cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(lineaMarco, cantCaracteresLinea) & vbCrLf
        textoVale = textoVale & CentraLinea(c2116125bdef47f9f4bdc5304693b00c1(54411) & idVale, cantCaracteresLinea) & vbCrLf

        'texto del vale
        textoPersonalizado = ObtenerTextoPieValeDevolucion()
        If textoPersonalizado.Length = 0 Then
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55308)
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55377)
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55454) & nombreLocal & vbCrLf
            textoVale = textoVale & vbCrLf
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55521)
        Else
            textoVale = textoVale & AdaptaTextoMultilinea(cantCaracteresLinea, textoPersonalizado)
        End If

        textoVale = textoVale & vbCrLf

        'fechas
        If fechaCaducidad > New Date(1900, 1, 1) Then
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(63757)
            textoVale = textoVale & c2116125bdef47f9f4bdc5304693b00c1(55671) & System.DateTime.Now.ToShortDateString() & c2116125bdef47f9f4bdc5304693b00c1(55013) & fechaCaducidad & c2116125bdef47f9f4bdc5304693b00c1(63750)
        End If

        ind = GetLineasPieFacturas()

        For i As Integer = 1 To ind
            textoVale = textoVale & vbCrLf
        Next

        Return textoVale
    End Function

    Private Function RellenaEspaciosPorLineas(ByVal cantLineas As Integer) As String
        'introducimos saltos de linea hasta completar las que hayamos indicado como limite
        Dim saltosLinea As String = ""
        ' Each pass adds three characters (a space, CR and LF), so the loop compares total length
        ' with three characters per requested line and produces exactly cantLineas lines. For
        ' example, 6 gives 6 lines and 7 gives 7; zero or less gives an empty string.
        While saltosLinea.Length < cantLineas * 3
            saltosLinea = saltosLinea & " " & vbCrLf
        End While
        Return saltosLinea
    End Function

    ''' <summary>
    ''' cantCaracteres must not be negative, or Substring throws; for example, "ABCDEF" with 4
    ''' returns "ABCD", and a shorter string comes back whole.
    ''' </summary>
    Private Function CortaCadena(ByVal cad As String, ByVal cantCaracteres As Integer) As String
        'pasamos una cadena y una cantidad de caracteres. Si la longitud de la cadena es mayor que la cantidad
        'de caracteres, devolvemos una subcadena de la primera con esa cantidad
        If cad.Length > cantCaracteres Then
            Return (cad.Substring(0, cantCaracteres))
        Else
            Return (cad)
        End If
    End Function

    ''' <summary>
    ''' Lays out three texts in one row of cantTotal characters: t1 is left-aligned in 40 percent of
    ''' the width, and t2 and t3 are right-aligned in 30 percent each. With cantTotal 40, "Pan"
    ''' becomes 16 characters and "2" and "1,50" become 12 each, for 40 in total. Texts already
    ''' longer than their share are never cut.
    ''' </summary>
    Private Function CalculaLineaMedida(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal cantTotal As Integer) As String
        'inserta espacios de manera proporcional entre t1, t2 y t3
        'insertamos espacios por el final del primero, hasta que llegue a la cantidad marcada
        While Len(t1) < cantTotal * 0.4
            t1 = t1 & " "
        End While

        'insertamos espacios al principio del segundo, hasta que llegue a la cantidad marcada
        While Len(t2) < cantTotal * 0.3
            t2 = " " & t2
        End While

        'insertamos espacios al principio del tercero, hasta llegar a la cantidad marcada
        While Len(t3) < cantTotal * 0.3
            t3 = " " & t3
        End While

        'ponemos todos los textos en una cadena
        Dim linea As String = t1 & t2 & t3
        ' An overflow comes from long texts or from fractional shares rounding up: with cantTotal
        ' 42 the parts pad to 17, 13 and 13 characters, which makes 43, so one leading space is
        ' taken from t2. Only t2's leading spaces are removed, so if it has fewer than the excess,
        ' the line stays longer than cantTotal.
        If linea.Length > cantTotal Then
            'en el caso de que la cadena final tenga mas caracteres de los que debe tener,
            'quitamos los espacios del principio del segundo bloque
            Dim dif As Integer = linea.Length - cantTotal
            For y As Integer = 1 To dif
                If Mid(t2, 1, 1) = " " Then
                    'quitamos espacios
                    t2 = Mid(t2, 2)
                End If
            Next
            linea = t1 & t2 & t3
        End If

        Return linea
    End Function

    ''' <summary>
    ''' Returns the configured column when a row exists and the value isn't null; otherwise it
    ''' returns the built-in default set on the first line.
    ''' </summary>
    Private Function ObtenerTextoConfiguracion() As String
        Dim texto As String = c2116125bdef47f9f4bdc5304693b00c1(18272)
        Dim dr As DataTableReader = conn.consultaBD_DataTableReader(c2116125bdef47f9f4bdc5304693b00c1(63810))
        If dr.Read Then
            If Not IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(49425))) Then texto = dr.Item(c2116125bdef47f9f4bdc5304693b00c1(49425))
        End If
        Return texto
    End Function

    Private Function CompruebaVale(ByVal idVale As Long) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Looks up a store name by appending idLocal into the query text; no row, or a null name,
    ''' gives an empty string.
    ''' </summary>
    Private Function ObtenerNombreLocal(ByVal idLocal As Long) As String
        Dim nombre As String = ""
        Dim query As String = c2116125bdef47f9f4bdc5304693b00c1(63875) & idLocal & c2116125bdef47f9f4bdc5304693b00c1(64229)
        Dim dr As DataTableReader = conn.consultaBD_DataTableReader(query)
        If dr.Read Then nombre = IIf(IsDBNull(dr.Item("NombreLocal")), "", dr.Item("NombreLocal"))
        Return nombre
    End Function

    ''' <summary>
    ''' Empty when there is no row or the column is null, which makes CalculaVale fall back to its
    ''' built-in text.
    ''' </summary>
    Private Function ObtenerTextoPieVale() As String
        Dim texto As String = ""
        Dim query As String = c2116125bdef47f9f4bdc5304693b00c1(64276)
        Dim dr As DataTableReader = conn.consultaBD_DataTableReader(query)
        If dr.Read Then
            If Not IsDBNull(dr.Item(c2116125bdef47f9f4bdc5304693b00c1(457))) Then texto = dr.Item(c2116125bdef47f9f4bdc5304693b00c1(457))
        End If
        Return texto
    End Function

    ''' <summary>
    ''' Passes each line of texto to AdaptaLineaTexto and joins the results. The text is split on CR
    ''' only, so every piece after the first still begins with the LF of its CR LF pair. Text with
    ''' no CR LF, including text broken only by lone LF characters, is handled as a single line.
    ''' </summary>
    Private Function AdaptaTextoMultilinea(ByVal cantCaracteresLinea As Integer, ByVal texto As String) As String
        'adaptamos cada linea del texto a la linea de ticket
        Dim resultado As String = ""
        If texto.Contains(vbCrLf) Then
            Dim lineas As String() = texto.Split(ControlChars.Cr)
            For Each linea As String In lineas
                resultado = resultado & AdaptaLineaTexto(cantCaracteresLinea, linea)
            Next
        Else
            resultado = resultado & AdaptaLineaTexto(cantCaracteresLinea, texto)
        End If
        'quitamos el ultimo salto de linea
        If resultado.Length > 2 Then resultado = resultado.Substring(0, resultado.Length - 2)
        Return resultado
    End Function

#End Region

End Class
