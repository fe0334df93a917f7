' Builds the text blocks of a pre-ticket as plain strings sized to a column width: the header, the
' payment lines, the component and item listings, and the footer. Most functions run queries
' through the shared objConexion with ConsultaBD_DataTableReader, walk the rows, pad or cut values
' to intCaracteres columns, join lines with vbCrLf and close each reader before reusing the
' variable. objConexion must be set before any of these functions runs, and AutorellenoEspacios
' picks the padding branch in TextoCargoAbono. The header and component blocks end with a
' Repeticion separator, while the invoice and footer blocks end with the number of blank lines
' zLineasAvance returns.
Partial Public Class Imprimir_T

    ''' <summary>
    ''' Every query in these functions goes through this connection, so calling any of them before
    ''' it is assigned fails.
    ''' </summary>
    Dim objConexion As ConexionNet
    ''' <summary>
    ''' TextoCargoAbono takes its own decimales parameter, which hides this field inside that
    ''' function.
    ''' </summary>
    Dim decimales As Integer
    ''' <summary>
    ''' Read only by TextoCargoAbono, where it decides what is put in front of the left-padded
    ''' amount in both of its branches.
    ''' </summary>
    Dim AutorellenoEspacios As Boolean

    ''' <summary>
    ''' Appends every non-null, non-blank NOMBRE row first, then a blank line, then up to four
    ''' zPuntoVentas lines, each kept only when it is not blank. After those come the date, the
    ''' serial number and the preventa number, one per line, then the cashier text, and finally a
    ''' separator of intCaracteres width.
    ''' </summary>
    Private Function CabeceraTickectEmpresa(ByVal intCaracteres As Integer, ByVal idempresa As Long, ByVal fecha As Date, ByVal strNumSerie As String, ByVal strnumPreventa As String, ByVal strCajero As String) As String
        Dim textFinal As String
        textFinal = zNombreLineas("", intCaracteres)

        Dim dataReaderEmpresa As System.Data.DataTableReader
        dataReaderEmpresa = objConexion.ConsultaBD_DataTableReader("")

        ' Every row is read here, while each later block uses only its first row.
        While (dataReaderEmpresa.Read)

            If Not IsDBNull(dataReaderEmpresa("NOMBRE")) Then
                ' Agrego el nombre de la empresa al TextFinal
                Dim pu2 As String = zNombreLineas(CStr(dataReaderEmpresa("NOMBRE")), intCaracteres)
                If Trim(pu2).Length > 0 Then
                    textFinal = textFinal & pu2 & vbCrLf
                End If
            End If

        End While

        ' Closed before the same variable is pointed at the next reader.
        dataReaderEmpresa.Close()

        textFinal = textFinal & vbCrLf

        dataReaderEmpresa = objConexion.ConsultaBD_DataTableReader("")
        ' An empty result leaves the header without this line instead of adding a blank one.
        If dataReaderEmpresa.Read() Then
            If Not IsDBNull(dataReaderEmpresa("NOMBRE")) Then
                Dim linea As String = zPuntoVentas(CStr(dataReaderEmpresa("NOMBRE")), idempresa, 2, False, False, False)
                If linea.Trim.Length > 0 Then
                    textFinal = textFinal + linea + vbCrLf
                End If
            End If
        End If

        dataReaderEmpresa.Close()

        dataReaderEmpresa = objConexion.ConsultaBD_DataTableReader("")
        If dataReaderEmpresa.Read() Then
            If Not IsDBNull(dataReaderEmpresa("NOMBRE")) Then
                Dim linea As String = zPuntoVentas(CStr(dataReaderEmpresa("NOMBRE")), idempresa, 2, False, False, False)
                If linea.Trim.Length > 0 Then
                    textFinal = textFinal + linea + vbCrLf
                End If
            End If
        End If

        dataReaderEmpresa.Close()

        dataReaderEmpresa = objConexion.ConsultaBD_DataTableReader("")
        If dataReaderEmpresa.Read() Then
            If Not IsDBNull(dataReaderEmpresa("NOMBRE")) Then
                Dim linea As String = zPuntoVentas(CStr(dataReaderEmpresa("NOMBRE")), idempresa, 2, False, False, False)
                If linea.Trim.Length > 0 Then
                    textFinal = textFinal + linea + vbCrLf
                End If
            End If
        End If

        dataReaderEmpresa.Close()

        dataReaderEmpresa = objConexion.ConsultaBD_DataTableReader("")
        If dataReaderEmpresa.Read() Then
            If Not IsDBNull(dataReaderEmpresa("NOMBRE")) Then
                Dim linea As String = zPuntoVentas(CStr(dataReaderEmpresa("NOMBRE")), idempresa, 2, False, False, False)
                If linea.Trim.Length > 0 Then
                    textFinal = textFinal + linea + vbCrLf
                End If
            End If
        End If

        dataReaderEmpresa.Close()

        ' ToShortDateString follows the current culture's short date pattern, so the printed
        ' format depends on the machine's settings.
        textFinal = textFinal & "" & fecha.ToShortDateString() & vbCrLf

        textFinal = textFinal & "" & strNumSerie & vbCrLf

        textFinal = textFinal & "" & strnumPreventa & vbCrLf

        textFinal = Replace(textFinal, "", "-" & (strCajero) & vbCrLf)

        textFinal = textFinal & ""

        textFinal = textFinal & Repeticion(intCaracteres) & vbCrLf

        Return textFinal
    End Function


    ''' <summary>
    ''' When idempresa is above -1, writes one line per query row, with the label on the left and
    ''' the amount on the right, filling intCaracteres columns. Otherwise it writes one placeholder
    ''' line starting with "-". The result is empty when the query returns no rows.
    ''' </summary>
    Private Function TextoCargoAbono(ByVal intCaracteres As Integer, ByVal idempresa As Integer, ByVal decimales As Integer, ByVal esPreTotal As Boolean, Optional ByVal esDevolucion As Boolean = False) As String
        Dim textfinal As String = ""

        If idempresa > -1 Then
            Dim strNombreMedioPago As String = "" 'incializamos el valor por defecto
            Dim strDatoMedioPago As String = ""
            If esPreTotal Then
                strNombreMedioPago = ""
                strDatoMedioPago = ""
            End If
            ' Checked after esPreTotal, so when both flags are true these values are the ones used
            ' in the query.
            If esDevolucion Then
                strNombreMedioPago = ""
                strDatoMedioPago = ""
            End If

            Dim dataReaderParmsEjer As System.Data.DataTableReader
            dataReaderParmsEjer = objConexion.ConsultaBD_DataTableReader("" & strNombreMedioPago & "" & strDatoMedioPago & "" & CStr(idempresa))
            While dataReaderParmsEjer.Read
                ' FormatNumber rounds to the given decimales and applies the current culture's
                ' digit grouping.
                Dim mod1 As String = FormatNumber(dataReaderParmsEjer("VALOR"), decimales)
                If esPreTotal Then
                    mod1 = Space(1) & mod1
                End If
                ' When set, a second formatted value from the same row is placed in front of the
                ' padded amount; otherwise a single space is.
                If AutorellenoEspacios Then
                    While mod1.Length < "".Length
                        mod1 = Space(1) & mod1
                    End While
                    mod1 = FormatNumber(dataReaderParmsEjer(""), decimales) & mod1
                Else
                    While mod1.Length < "".Length
                        mod1 = Space(1) & mod1
                    End While
                    mod1 = Space(1) & mod1
                End If

                ' Rows matching these descriptions, for example "EF" or "Cambio", lose their
                ' amount, so the line shows only the padded label.
                If dataReaderParmsEjer("DESCRIPCION") = "EF" Or dataReaderParmsEjer("DESCRIPCION") = "" Then mod1 = ""
                If dataReaderParmsEjer("DESCRIPCION") = "Cambio" Or dataReaderParmsEjer("DESCRIPCION") = "" Then mod1 = ""
                If dataReaderParmsEjer("DESCRIPCION") = "" Then mod1 = ""
                Dim mod2 As String = CStr(dataReaderParmsEjer("DESC_PARAM") & Space(1) & dataReaderParmsEjer("NOM_PARAM"))
                If esPreTotal Then mod2 = Space(1) & mod2

                ' For example, with width 40 and an 8-character amount, 32 columns are left. A
                ' 35-character label is cut to 29 characters plus "...", giving 32, while a
                ' 20-character label is padded to 32. If the width minus the amount and 3 is not
                ' positive, the cut falls back to 10 characters.
                If mod2.Length > intCaracteres - mod1.Length Then
                    Dim numCaracteres As Integer = 10
                    If (intCaracteres - mod1.Length - 3) > 0 Then
                        numCaracteres = intCaracteres - mod1.Length - 3
                    End If
                    mod2 = mod2.Substring(0, numCaracteres) + "..."
                Else
                    While mod2.Length < intCaracteres - mod1.Length
                        mod2 = mod2 & Space(1)
                    End While
                End If

                ' The label always comes first, so the amount stays right-aligned at the end of
                ' the line.
                mod1 = mod2 & mod1
                textfinal = textfinal & mod1 & vbCrLf

            End While

            dataReaderParmsEjer.Close()
        Else
            Dim strCampos As String = ""
            If AutorellenoEspacios Then
                While strCampos.Length < "".Length
                    strCampos = Space(1) & strCampos
                End While
                strCampos = "" & strCampos
            Else
                While strCampos.Length < "".Length
                    strCampos = Space(1) & strCampos
                End While
            End If

            Dim Datos As String = "-"
            ' Datos is padded so that Datos and strCampos together reach intCaracteres. For
            ' example, width 40 with a 10-character strCampos gives "-" plus 29 spaces.
            While Datos.Length < intCaracteres - strCampos.Length
                Datos = Datos & Space(1)
            End While
            strCampos = Datos & strCampos
            textfinal = textfinal & strCampos & vbCrLf
        End If

        Return textfinal
    End Function


    ''' <summary>
    ''' Writes each item on its own line in list order and then a separator. An empty list yields
    ''' only the separator, whose width is the only use of intCaracteres.
    ''' </summary>
    Private Function ListadoComponentesPreTicket(ByVal intCaracteres As Integer, ByVal listaItems As System.Collections.Generic.List(Of String)) As String
        Dim textFinal As String = ""

        For Each item In listaItems
            textFinal = textFinal + item & vbCrLf
        Next

        textFinal = textFinal + Repeticion(intCaracteres) & vbCrLf

        Return textFinal
    End Function


    ''' <summary>
    ''' Always yields exactly two lines, starting with the two headings. Rows whose DESCRIPCION is
    ''' "CODIGO" append their CODIGO_BARRAS to the first line and all other rows append to the
    ''' second, with no separator between values.
    ''' </summary>
    Private Function ListadoVentaPreTicket(ByVal intCaracteres As Integer, ByVal lngNumPreventa As Long) As String
        Dim textFinal As String = ""
        Dim abreviatura As String = "ART./SERV."
        Dim concepto As String = "CONCEPTO"

        ' The preventa number is appended to the query as text.
        Dim strQuery As String = "select DESCRIPCION, CODIGO_BARRAS from ia_presupuesto_items where ID_PRESUPUESTO =" + CStr(lngNumPreventa)

        Dim dataReader As System.Data.DataTableReader
        dataReader = objConexion.ConsultaBD_DataTableReader(strQuery)
        While dataReader.Read
            If dataReader("DESCRIPCION") = "CODIGO" Then
                abreviatura = CStr(abreviatura & dataReader("CODIGO_BARRAS"))
            Else
                concepto = CStr(concepto & dataReader("CODIGO_BARRAS"))
            End If
        End While

        dataReader.Close()
        textFinal = textFinal + abreviatura + vbCrLf
        textFinal = textFinal + concepto + vbCrLf

        Return textFinal
    End Function


    ''' <summary>
    ''' Starts with a separator, then wraps one text value into lines of intCaracteres characters
    ''' and adds the zLineasAvance blank lines.
    ''' </summary>
    Private Function ListadoVentaFacturaPreTicket(ByVal intCaracteres As Integer, ByVal lngNumPreventa As Long) As String
        Dim textFinal As String = ""
        textFinal = Repeticion(intCaracteres) & vbCrLf
        textFinal = textFinal & ""

        Dim lineaTexto As String = ""
        Dim strQuery As String = "" + CStr(lngNumPreventa) + ""

        Dim dataReader As System.Data.DataTableReader
        dataReader = objConexion.ConsultaBD_DataTableReader(strQuery)
        While dataReader.Read
            ' Each row overwrites the previous one, so only the last row is printed; no rows
            ' leaves the text empty.
            lineaTexto = CStr(dataReader("CODIGO_BARRAS") & "" & dataReader(""))
        End While

        dataReader.Close()

        Dim posicion As Integer = 1
        ' For example, 25 characters at width 10 give lines of characters 1 to 10, 11 to 20, and
        ' then the remaining 5. Text that fits the width, or a width of 0 or less, is written
        ' whole.
        If lineaTexto.Length > intCaracteres AndAlso intCaracteres > 0 Then
            textFinal = textFinal & Mid(lineaTexto, posicion, intCaracteres) & vbCrLf
            posicion = intCaracteres + 1
            While posicion <= lineaTexto.Length
                ' Mid is 1-based while Substring is 0-based, hence posicion - 1.
                If lineaTexto.Substring(posicion - 1).Length > intCaracteres Then
                    textFinal = textFinal & Mid(lineaTexto, posicion, intCaracteres) & vbCrLf
                    posicion = posicion + intCaracteres
                Else
                    textFinal = textFinal & lineaTexto.Substring(posicion - 1) & vbCrLf
                    posicion = lineaTexto.Length + 1
                End If
            End While
        Else
            textFinal = textFinal & lineaTexto & vbCrLf
        End If

        ' These blank lines are appended after the text.
        Dim lineas As Integer = zLineasAvance()
        For index As Integer = 1 To lineas
            textFinal = textFinal & vbCrLf
        Next

        Return textFinal
    End Function


    ''' <summary>
    ''' Builds the footer as a String, although it is declared as Object. The first lookup is
    ''' wrapped to the width, the second is centred by zAlinearTexto, and the zLineasAvance blank
    ''' lines follow.
    ''' </summary>
    Private Function PieTicket_T(ByVal intCaracteres As Integer) As Object
        Dim textFinal As String = ""

        Dim textoPie As String = ""
        Dim dataReader As System.Data.DataTableReader
        dataReader = objConexion.ConsultaBD_DataTableReader("")
        ' A missing row leaves textoPie empty, so this part adds only a line break.
        If dataReader.Read Then
            textoPie = CStr(dataReader(""))
        End If
        dataReader.Close()

        Dim posicion As Integer = 1
        ' The wrapping works the same way as in ListadoVentaFacturaPreTicket: full chunks of
        ' intCaracteres characters, then the remainder.
        If textoPie.Length > intCaracteres AndAlso intCaracteres > 0 Then
            textFinal = textFinal & Mid(textoPie, posicion, intCaracteres) & vbCrLf
            posicion = intCaracteres + 1
            While posicion <= textoPie.Length
                If textoPie.Substring(posicion - 1).Length > intCaracteres Then
                    textFinal = textFinal & Mid(textoPie, posicion, intCaracteres) & vbCrLf
                    posicion = posicion + intCaracteres
                Else
                    textFinal = textFinal & textoPie.Substring(posicion - 1) & vbCrLf
                    posicion = textoPie.Length + 1
                End If
            End While
        Else
            textFinal = textFinal & textoPie & vbCrLf
        End If

        Dim textoCentrado As String = ""
        Dim dataReaderCentrado As System.Data.DataTableReader
        dataReaderCentrado = objConexion.ConsultaBD_DataTableReader("")
        ' With no row, an empty string is passed on to be centred.
        If dataReaderCentrado.Read Then
            textoCentrado = CStr(dataReaderCentrado(""))
        End If
        dataReaderCentrado.Close()

        textFinal &= zAlinearTexto(textoCentrado, intCaracteres, False, HorizontalAlignment.Center)
        textFinal &= ""

        Dim lineas As Integer = zLineasAvance()
        For index As Integer = 1 To lineas
            textFinal = textFinal & vbCrLf
        Next

        Return textFinal
    End Function


End Class
