' Helpers for ticket printing: reading print settings from the Prefactura and configuracion tables
' through _database, sending a character test page and a raw cut command to a named printer,
' padding text to a fixed width, and expanding a user-defined template line into printed text.
' GenerarLinea splits a template on spaces, uses EsPrincipioEtiqueta and EsFinEtiqueta to find
' bracketed tags that may span several words, and passes each complete tag to cObtenerDato for its
' value. ImprimirCaracteresImpresora prints through impresionTicket and then calls CortarTicket
' when both a cut sequence and a port are given.
Imports System.Drawing.Printing
Imports ConexionBD

Partial Public Class Imprimir

    Public Function MostarTextoProteccionDatos() As Boolean
        'Mostramos el texto de la ley de protección de datos
        Dim Mostrar As Boolean = 0

        Dim Sql As String = "Select ProteccionDatos from Prefactura"
        Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(Sql)
        ' Only the first Prefactura row is examined.
        If dtr.Read Then Mostrar = 0
        dtr.Close()

        Return Mostrar
    End Function

    Public Function ObtenerTextoProteccionDatos() As String
        Dim textoProteccionDatos As String = ""
        Dim Sql As String = "Select TextoProteccionDatos from Prefactura"
        Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(Sql)
        ' Only the first Prefactura row is read; a NULL column or no row at all gives an empty
        ' string.
        If dtr.Read Then textoProteccionDatos = IIf(IsDBNull(dtr("TextoProteccionDatos")) = True, "", dtr("TextoProteccionDatos"))
        dtr.Close()

        Return textoProteccionDatos
    End Function

    Public Sub ImprimirCaracteresImpresora(impresora As String, secuenciaCorte As String, puerto As String, Optional nomFuente As String = "Consolas", Optional tamLetra As String = "72")
        If impresora.Length > 0 Then
            Dim texto As String = ""

            ' The sample covers capitals, lowercase, accented vowels, digits and symbols so the
            ' font and character set can be checked on paper; Epson printers get extra punctuation
            ' and superscript characters appended.
            texto = "ABCDEFGHIJKLMNOPQRSTUVWXYZ abcdefghijklmnopqrstuvwxyz áéíóúàèìòùáéíóúÁÉÍÓÚÀÈÌÒÙ °!123456789-/@&%$€|#*_:,.;?çÇ=ºª"
            If LCase(impresora).Contains("epson") Then texto += "¡¿„_" & ChrW(&H201D) & "³²¹ºª·"

            Dim impre As New impresionTicket
            ' The size is parsed as a number and divided by six, so the default "72" becomes 12;
            ' Convert.ToSingle throws if tamLetra is not numeric. tamLetraCuerpo and tipoLetra are
            ' not local, so they stay set after this call.
            tamLetraCuerpo = Convert.ToSingle(tamLetra)
            tamLetraCuerpo = tamLetraCuerpo / 6
            tipoLetra = nomFuente
            impre.SetFont(tamLetraCuerpo, tipoLetra, False)
            ' The font is set first, then the page is opened, written and closed in that order.
            impre.InicioImpresion(impresora)
            impre.EscribirLinea(texto)
            impre.FinImpresion()

            ' The cut runs only when both the sequence and the port are non-empty, although
            ' CortarTicket sends to the printer name and does not use the port.
            If secuenciaCorte.Length > 0 And puerto.Length > 0 Then CortarTicket(impresora, secuenciaCorte, puerto)
        Else
            MsgBox("No ha especificado ninguna impresora", vbOKOnly, "Error de impresión")
        End If
    End Sub

    Public Sub CortarTicket(impresora As String, secuencia As String, puerto As String)
        'Modifica estas bytes con los bytes hexadecimales del comando para cortar el papel de la impresora
        Dim c1 As String = ""
        Dim c2 As String = ""
        Dim c3 As String = ""
        Dim c4 As String = ""
        Dim c5 As String = ""

        ' secuencia is a comma-separated list of decimal byte codes; up to five are taken and any
        ' missing position stays empty. For example "29,86,65,5" fills c1 to c4 and leaves c5
        ' empty.
        If UBound(Split(secuencia, ",")) >= 0 Then c1 = Split(secuencia, ",").GetValue(0)
        If UBound(Split(secuencia, ",")) >= 1 Then c2 = Split(secuencia, ",").GetValue(1)
        If UBound(Split(secuencia, ",")) >= 2 Then c3 = Split(secuencia, ",").GetValue(2)
        If UBound(Split(secuencia, ",")) >= 3 Then c4 = Split(secuencia, ",").GetValue(3)
        If UBound(Split(secuencia, ",")) >= 4 Then c5 = Split(secuencia, ",").GetValue(4)

        'ejemplo secuencia para Epson TM-T88II y Star SP500
        'COMANDO PARA CORTAR CON CORTE COMPLETO
        ' CHR(29)+CHR(86)+'A'+CHR(5);

        'COMANDO PARA CORTAR CON CORTE PARCIAL
        ' CHR(29)+CHR(86)+'A'+CHR(6);

        RawPrinterHelper.SendStringToPrinter(impresora, String.Concat(New String() {Chr(Val(c1)), Chr(Val(c2)), Chr(Val(c3)), Chr(Val(c4)), Chr(Val(c5))}))
    End Sub


    Friend Function ImpCodBarras() As Boolean
        Dim Sql As String = "Select ImprimirCodBarrasEnFactura from configuracion"
        Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(Sql)
        If dtr.Read Then
            ' Only the value "S" in the first configuracion row gives True; any other value, or no
            ' row, gives False.
            Return IIf(dtr("ImprimirCodBarrasEnFactura") = "S", 1, 0)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Cuts texto to numCaracteres, then pads with spaces alternately on the right and the left
    ''' until that width is reached, so an odd extra space lands on the right. Example: "ab" with
    ''' width 5 becomes " ab  ".
    ''' </summary>
    Private Function TextoCentro(texto As String, numCaracteres As Integer) As String
        Dim cadena As String = ""
        Dim num, exceso As Integer

        num = texto.Length
        If num > numCaracteres Then
            exceso = num - numCaracteres
            cadena = texto.Remove(numCaracteres, exceso)
        Else
            cadena = texto
        End If

        num = (numCaracteres - cadena.Length) \ 2
        While cadena.Length < numCaracteres
            cadena = cadena + Space(1)
            If cadena.Length < numCaracteres Then cadena = Space(1) + cadena
        End While

        Return cadena
    End Function

    ''' <summary>
    ''' Cuts texto to numCaracteres, then prefixes spaces; the loop runs from 0 to num inclusive, so
    ''' num + 1 spaces are added. Example: "ab" with width 5 gives num = 3 and four leading spaces,
    ''' "    ab".
    ''' </summary>
    Private Function TextoDerecha(texto As String, numCaracteres As Integer) As String
        Dim cadena As String = ""
        Dim num, exceso As Integer

        num = texto.Length
        If num > numCaracteres Then
            exceso = num - numCaracteres
            cadena = texto.Remove(numCaracteres, exceso)
        Else
            cadena = texto
        End If

        num = (numCaracteres - cadena.Length)
        For i As Integer = 0 To num
            cadena = Space(1) + cadena
        Next

        Return cadena
    End Function
    ''' <summary>
    ''' Expands one template line for sale numVenta: plain words are copied, and each bracketed tag
    ''' is replaced by what cObtenerDato returns for it, with the document-type flags passed
    ''' through.
    ''' </summary>
    Private Function GenerarLinea(cadena As String, numVenta As Long, numdecimales As Integer, Optional abono As Boolean = False, Optional albaran As Boolean = False, Optional Boleta As Boolean = False, Optional ByVal Venta_Temporal As Boolean = False) As String
        'Generamos las cadenas introducidas por el usuario en su formato de salida
        Dim i As Integer
        Dim anad As Boolean = 1
        Dim anad2 As Boolean
        Dim linea As String
        Dim etiqueta As String = ""
        Dim valorEtiqueta As String

        Dim comprobar_etiqueta As String

        anad2 = 0
        linea = ""

        'Metemos la fecha de impresión en el abono
        If abono And InStr(cadena, "factura") Then cadena = "Abono nº" & numVenta & " FECHA: " & System.DateTime.Now.ToShortDateString

        ' For a delivery note, the text before the first ">" in a line containing "factura" is
        ' replaced with "ALBARAN", and the rest of the line is kept.
        If albaran And InStr(cadena, "factura") Then
            comprobar_etiqueta = Mid(cadena, 1, cadena.IndexOf(">"))
            cadena = cadena.Replace(comprobar_etiqueta, "ALBARAN")

        End If

        ' A line containing "factura" is replaced whole by a header built from numVenta and
        ' today's date, so any tags it held are dropped.
        If Boleta And InStr(cadena, "factura") Then cadena = "BOLETA NUMERO: " & numVenta & " FECHA: " & System.DateTime.Now.ToShortDateString

        'Ahora empezamos a analizar la cadena
        Dim aCadena() As String

        ' Splitting on single spaces means a tag containing spaces arrives in several pieces;
        ' etiqueta gathers them, rejoined with single spaces, until a piece ending in "]" closes
        ' it.
        aCadena = Split(cadena, " ")

        For i = 0 To UBound(aCadena)
            ' Si la cadena es una etiqueta inicial
            If EsPrincipioEtiqueta(aCadena(i)) Then
                anad2 = 1
                etiqueta = aCadena(i)
                ' A piece that both starts with "[" and ends with "]" is a one-word tag and is
                ' resolved at once.
                If EsFinEtiqueta(aCadena(i)) Then
                    'Lanzamos cObtenerDato con la etiqueta que nos ha llegado
                    valorEtiqueta = cObtenerDato(etiqueta, numVenta, numdecimales, abono, albaran, Boleta, "", "", Venta_Temporal)
                    linea = linea & valorEtiqueta

                    ' When this tag yields only blanks, everything built so far on the line is
                    ' discarded; later words are still appended.
                    If (etiqueta = "[ACumFecha]" Or etiqueta = "[ACumAcumulado") And valorEtiqueta.Trim.Length = 0 Then
                        linea = ""
                    End If
                    anad2 = 0
                End If

            Else
                'Si anad2 está activo estamos analizando una etiqueta sin cerrar porque le quedan más datos (que están separados con espacios)
                If anad2 Then
                    etiqueta = etiqueta & " " & aCadena(i)
                    If EsFinEtiqueta(aCadena(i)) Then
                        'Lanzamos cObtenerDato con la etiqueta que nos ha llegado
                        valorEtiqueta = cObtenerDato(etiqueta, numVenta, numdecimales, abono, albaran, Boleta, "", "", Venta_Temporal)
                        linea = linea & valorEtiqueta

                        If (etiqueta = "[ACumFecha]" Or etiqueta = "[ACumAcumulado") And valorEtiqueta.Trim.Length = 0 Then
                            linea = ""
                        End If

                        anad2 = 0
                    End If

                Else
                    ' Each plain word is prefixed with a space, which is why one leading space is
                    ' stripped after the loop.
                    linea = linea & " " & aCadena(i)
                    anad = 0
                End If
            End If
        Next

        'Si la primera letra comienza con 1 espacio en blanco se lo eliminamos
        If Left(linea, 1) = " " Then linea = Mid(linea, 2)

        'Abonos: no queremos que salgan los totales ni medios pagos, solo el producto comprado y su precio. ( Pareja de campos Concepto y Total)
        If abono And linea.Contains("Total") Then linea = ""
        ' On credit notes any line containing "Total" comes back empty.
        Return linea
    End Function

    ''' <summary>
    ''' A piece starts a tag only if its first character is "["; an empty piece does not.
    ''' </summary>
    Private Function EsPrincipioEtiqueta(cadena As String) As Boolean
        If Left(cadena, 1) = "[" = True Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' A piece ends a tag only if its last character is "]", so "[Nombre]," with trailing
    ''' punctuation does not close the tag.
    ''' </summary>
    Private Function EsFinEtiqueta(cadena As String) As Boolean
        If Right(cadena, 1) = "]" = True Then
            Return 1
        Else
            Return 0
        End If
    End Function
End Class
