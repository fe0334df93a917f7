' Builds the plain-text body of a gift-card printout and supplies small layout and lookup helpers
' for printed tickets. CrearTarjetaRegalo queries the shop header name, the company lines and the
' card's amount and expiry through _database, then joins centred lines separated by Chr(10). It
' closes with either the configured closing remarks, wrapped by CortarTextoLargo and CorteTexto,
' or a default footer, followed by trailing blank lines. The other helpers pad or truncate strings
' to a column width, or fetch single values such as the tax name, the payment method and the
' voucher remarks, reading only the first row of each query.
Imports System.Drawing.Printing
Imports Redimensionar
Imports System.Drawing
Imports ConexionBD
Imports System.Windows.Forms
Imports Configuracion
Imports FacturacionElectronicaPV
Imports Utilidades
Imports VB = Microsoft.VisualBasic
Imports WindowsApp2

Partial Public Class Imprimir
    'Parametros Configuracion

#Region "Metodos Privados"
    ''' <summary>
    ''' numCaracteres is the printable line width used for every centring and wrapping step. The
    ''' card number is appended straight into the SQL text to select the card row.
    ''' </summary>
    Private Function CrearTarjetaRegalo(numCaracteres As Integer, numTarjetaRegalo As Long) As String
        Dim texto As String = ""
        Dim cabecera As String = ""
        Dim dr As DataTableReader
        ' The header name read here is only printed in the default footer, when no gift-card
        ' remarks are configured.
        dr = _database.ConsultaBD_DataTableReader(SQL_TARJETA_REGALO_CABECERA)
        If dr.Read Then
            cabecera = IIf(IsDBNull(dr(CAMPO_NOMBRE)), "", dr(CAMPO_NOMBRE))
        End If
        dr.Close()
        dr = _database.ConsultaBD_DataTableReader(SQL_OBTENER_DATOS_EMPRESA)
        If dr.Read Then
            ' The one bold flag from this row is applied to all eight company lines below. Null
            ' text columns print as empty strings.
            Dim cond As Boolean = dr(CAMPO_NEGRITA)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP_CABECERA)), "", dr(CAMPO_EMP_CABECERA)), numCaracteres, cond, HorizontalAlignment.Center)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP1)), "", dr(CAMPO_EMP1)), numCaracteres, cond, HorizontalAlignment.Center)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP2)), "", dr(CAMPO_EMP2)), numCaracteres, cond, HorizontalAlignment.Center)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP3)), "", dr(CAMPO_EMP3)), numCaracteres, cond, HorizontalAlignment.Center)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP5)), "", dr(CAMPO_EMP5)), numCaracteres, cond, HorizontalAlignment.Center)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP_LINEA_A)), "", dr(CAMPO_EMP_LINEA_A)), numCaracteres, cond, HorizontalAlignment.Center)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP6)), "", dr(CAMPO_EMP6)), numCaracteres, cond, HorizontalAlignment.Center)
            texto += AddTextoOnOff(IIf(IsDBNull(dr(CAMPO_EMP_LINEA_B)), "", dr(CAMPO_EMP_LINEA_B)), numCaracteres, cond, HorizontalAlignment.Center)
        End If
        dr.Close()
        texto = texto & Chr(10)
        Dim importe As Double = 0
        ' 1900-01-01 serves as the "no expiry" marker. It stays in place when the card row is
        ' missing, and the check further down then skips the expiry block.
        Dim fechaCaducidad As New DateTime(1900, 1, 1)
        dr = _database.ConsultaBD_DataTableReader(SQL_OBTENER_DATOS_TARJETA_REGALO & numTarjetaRegalo)
        If dr.Read Then
            importe = dr(CAMPO_IMPORTE)
            fechaCaducidad = dr(CAMPO_FECHA_CADUCIDAD)
        End If
        texto = texto & TextoCentro("TARJETA REGALO", numCaracteres) & Chr(10)
        ' This text is printed above and below the amount to frame it.
        Dim texto2 = CLI_LOPD5
        texto = texto & TextoCentro(texto2, numCaracteres) & Chr(10)
        texto = texto & TextoCentro("Ver condiciones de uso", numCaracteres) & Chr(10)
        Dim strImporte As String
        strImporte = FormatNumber(importe, numDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        ' The amount is centred in a field five characters narrower than the framing text, then
        ' given one space on each side before being centred on the full line.
        strImporte = TextoCentro(strImporte, texto2.Length - 5)
        strImporte = " " & strImporte & " "
        texto = texto & TextoCentro(strImporte, numCaracteres) & Chr(10)
        texto = texto & TextoCentro("Ver condiciones de uso", numCaracteres) & Chr(10)
        texto = texto & TextoCentro(texto2, numCaracteres) & Chr(10)
        texto = texto & TextoCentro("Tarjeta Regalo: " & numTarjetaRegalo, numCaracteres) & Chr(10)
        Dim cad As String
        cad = ObtenerObsFinalesTRegalo()
        ' Empty remarks select the built-in footer. Otherwise the remarks are wrapped to the line
        ' width.
        If cad.Length = 0 Then
            texto = texto & Chr(10) & Chr(10)
            texto = texto & GlobalCadenas.telefono_web
            texto = texto & PIE_TARJETA_REGALO & cabecera & Chr(10)
            texto = texto & Chr(10)
            texto = texto & "GRACIAS POR SU VISITA"
        Else
            texto += CortarTextoLargo(numCaracteres, cad)
        End If
        texto = texto & Chr(10)
        ' Prints the label, then today's short date, then the expiry value, each on its own line.
        If fechaCaducidad > New DateTime(1900, 1, 1) Then
            texto = texto & "Fecha fin validez: "
            texto = texto & vbCrLf & "Hora Impresion: " & Date.Now.ToShortDateString & vbCrLf & fechaCaducidad & vbCrLf
        End If
        Dim num As Integer
        num = ObtenerNumLineasEnBlanco()
        ' Adds one Chr(10) per configured blank line. A count of zero or less adds none.
        For i As Integer = 1 To num
            texto = texto & Chr(10)
        Next
        Return texto
    End Function


    ''' <summary>
    ''' Appends underscores one at a time until the width is reached, so a width of zero or less
    ''' returns "".
    ''' </summary>
    Private Function CrearGuiones(numCaracteres As Integer) As String
        Dim texto As String = ""
        While texto.Length < numCaracteres
            texto = texto & "_"
        End While
        Return texto
    End Function
    ''' <summary>
    ''' Truncates to numCaracteres. For example, "ABCDEF" with 4 gives "ABCD", and shorter text is
    ''' returned unchanged.
    ''' </summary>
    Private Function cortarTexto(texto As String, numCaracteres As Integer) As String
        If texto.Length > numCaracteres Then
            texto = texto.Substring(0, numCaracteres)
        Else
            cortarTexto = texto
        End If
        Return texto
    End Function
    ''' <summary>
    ''' Pads the name on the right to at least numCaracteres/4 and the base and tax on the left to
    ''' at least numCaracteres/3, using fractional division. At width 40 that gives 10, 14 and 14
    ''' characters, 38 in total.
    ''' </summary>
    Private Function LineaDesglosesImpuestos(nombre As String, base As String, impuesto As String, numCaracteres As Integer) As String
        Dim texto As String
        While Len(nombre) < numCaracteres / 4
            nombre = nombre & " "
        End While
        While Len(base) < numCaracteres / 3
            base = " " & base
        End While
        While Len(impuesto) < numCaracteres / 3
            impuesto = " " & impuesto
        End While
        texto = nombre & base & impuesto
        ' On overflow, leading spaces are removed from the base only, one per excess character,
        ' while it still starts with a space. A 16-character name at width 40 gives 44 characters,
        ' so the base loses 4 spaces.
        If texto.Length > numCaracteres Then
            Dim limite As Integer
            limite = texto.Length - numCaracteres
            For i As Integer = 1 To limite Step 1
                If Mid(base, 1, 1 * 1) = " " Then
                    base = Mid(base, 1 * 1 + 1)
                End If
            Next
            texto = nombre & base & impuesto
        End If
        Return texto
    End Function
    Private Function ObtenerNombreImpuesto() As String
        Dim texto As String = "IVA"
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(SQL_NOMBRE_IVA)
        If dr.Read Then
            ' Comparing IsDBNull with 0 tests for False, meaning the column is not null. Without a
            ' row or a value, "IVA" is returned.
            If IsDBNull(dr(CAMPO_INDICE_IVA_TICKET)) = 0 Then
                texto = dr(CAMPO_INDICE_IVA_TICKET)
            End If
        End If
        Return texto
    End Function
    ''' <summary>
    ''' Always returns False, whatever sale number is passed.
    ''' </summary>
    Private Function TieneDeuda(numVenta As Long) As Boolean
        Return False
    End Function
    Private Function obtenerFormaPago(numventa As Long) As String
        Dim fpago As String = ""
        Dim sql As String
        ' The sale number goes between two SQL fragments. Only the first payment method name is
        ' returned, and no row or a null name gives "".
        sql = SQL_FORMAS_PAGO_VENTA_1 & numventa & SQL_FORMAS_PAGO_VENTA_2
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            fpago = IIf(IsDBNull(dr(CAMPO_NOMBRE)), "", dr(CAMPO_NOMBRE))
        End If
        Return fpago
    End Function
    Private Function ObtenerObsFinalesValeDescuento() As String
        Dim observaciones As String = ""
        Dim sql As String
        sql = SQL_OBSERVACIONES_VALES_DESCUENTO
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' Returns "" when no row exists or the value is null.
            If IsDBNull(dr(CAMPO_VALOR_VARCHAR)) = 0 Then
                observaciones = dr(CAMPO_VALOR_VARCHAR)
            End If
        End If
        Return observaciones
    End Function
    ''' <summary>
    ''' Wraps each LF-separated line separately. Every wrapped piece ends in Chr(10), and the final
    ''' character is then removed so the result has no trailing line break.
    ''' </summary>
    Private Function CortarTextoLargo(numcaracteres As Integer, texto As String) As String
        Dim textoCortado As String = ""
        If texto.Contains(Chr(10)) Then
            Dim lista = texto.Split(vbLf)
            For Each linea As String In lista
                textoCortado &= CorteTexto(numcaracteres, linea)
            Next

        Else
            textoCortado &= CorteTexto(numcaracteres, texto)
        End If
        If textoCortado.Length > 0 Then
            textoCortado = textoCortado.Substring(0, textoCortado.Length - 1)
        End If

        Return textoCortado
    End Function
    Private Function CorteTexto(numCaracteres As Integer, texto As String) As String
        Dim textoPartido As String = ""
        ' Lines of one character or fewer produce nothing, so blank lines between paragraphs
        ' disappear. The length is checked before a leading carriage return is removed.
        If texto.Length > 1 Then
            Dim pos As Integer = 1
            If (Asc(texto.Chars(0)) = 13) Then
                texto = texto.Substring(1)
            End If
            ' Cuts the text into chunks of numCaracteres, each followed by Chr(10). For example,
            ' 25 characters at width 10 give chunks of 10, 10 and 5.
            If texto.Length > numCaracteres Then
                textoPartido &= Mid(texto, pos, numCaracteres) & Chr(10)
                pos = numCaracteres + 1
                While pos <= texto.Length
                    ' Takes another full chunk while more than a line's width remains. Otherwise
                    ' it appends the rest and moves pos past the end to stop the loop.
                    If texto.Substring(pos - 1).Length > numCaracteres Then
                        textoPartido &= Mid(texto, pos, numCaracteres) & Chr(10)
                        pos += numCaracteres
                    Else
                        textoPartido &= texto.Substring(pos - 1) & Chr(10)
                        pos = texto.Length + 1
                    End If
                End While
            Else
                textoPartido &= texto & Chr(10)
            End If
        End If
        Return textoPartido
    End Function
    Private Function ObtenerObsFinalesTRegalo() As String
        Dim observaciones As String = ""
        Dim sql As String
        sql = SQL_OBS_CABECERA_TRegalo
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' An empty result makes CrearTarjetaRegalo print its default footer instead.
            If IsDBNull(dr(CAMPO_VALOR_VARCHAR)) = 0 Then
                observaciones = dr(CAMPO_VALOR_VARCHAR)
            End If
        End If
        Return observaciones
    End Function
#End Region
End Class
