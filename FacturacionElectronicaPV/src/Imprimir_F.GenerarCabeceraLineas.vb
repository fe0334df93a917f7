' Builds the fixed-width text blocks of a printed document: a header, detail lines, simple lines,
' free-text lines and a footer, each returned as one concatenated string. Every SQL text, column
' name, label and fixed piece comes from CadenasProtegidas.Leer by number, and rows are read
' through the shared conexion field, which must be set before any of these functions runs. Widths
' come from each call's ancho argument. Padding always repeats entry 12931 until a target length
' is reached. The mostrarPrecioUnitario field switches the detail and simple lines between two
' column layouts.
Imports FacturacionElectronicaPV.ConexionNet
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.ServiceModel
Imports FacturacionElectronicaPV.ConexionSD
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography

Partial Public Class Imprimir_F


    ''' <summary>
    ''' Every query in these functions goes through this connection, and nothing here assigns it, so
    ''' it must be assigned before any Generar call.
    ''' </summary>
    Private conexion As ConexionNet
    ''' <summary>
    ''' GenerarLineasDetalle and GenerarLineasSimples take a parameter with the same name, which
    ''' hides this field inside them.
    ''' </summary>
    Private decimales As Integer
    ''' <summary>
    ''' When True, the unit value goes before the amount and the amount is padded to the length of
    ''' entry 57517. When False, the amount is padded to the length of entry 57534 and one more pad
    ''' string is added in front.
    ''' </summary>
    Private mostrarPrecioUnitario As Boolean

    ''' <summary>
    ''' Assembles, in order: a centred title, the centred non-blank rows of one query, up to four
    ''' single-row texts expanded by ReemplazarVariables, the date, number and holder lines, a
    ''' global substitution, a closing string and a separator line.
    ''' </summary>
    Private Function GenerarCabecera(ancho As Integer, idDocumento As Long, fecha As Date, numero As String, titular As String, reemplazo As String) As String

        Dim resultado As String = ""

        ' Assigns rather than appends, so the title always comes first.
        resultado = CentrarTexto(CadenasProtegidas.Leer(57268), ancho)


        ' Each row is centred before the blank test, so rows whose text trims to nothing add no
        ' line and no terminator.
        Dim lector As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56884))

        While (lector.Read())
            Dim linea As String = CentrarTexto(lector(CadenasProtegidas.Leer(55819)), ancho)

            If Trim(linea).Length > 0 Then
                resultado = resultado & linea & CadenasProtegidas.Leer(50067)
            End If
        End While
        ' This terminator is added once after the loop, even when the query returned no rows.
        resultado = resultado & CadenasProtegidas.Leer(50067)


        ' Each of the four queries here uses only its first row. A DBNull field or a text that
        ' trims to empty adds nothing, so an empty result shortens the header instead of failing.
        lector = conexion.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56218))

        If lector.Read() Then
            If Not IsDBNull(lector(CadenasProtegidas.Leer(55819))) Then
                Dim texto1 As String = ReemplazarVariables(lector(CadenasProtegidas.Leer(55819)), idDocumento, 2, False, False, False, False)

                If texto1.Trim.Length > 0 Then
                    resultado = resultado & texto1 & CadenasProtegidas.Leer(50067)
                End If
            End If
        End If


        lector = conexion.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56370))

        If lector.Read() Then
            If Not IsDBNull(lector(CadenasProtegidas.Leer(55819))) Then
                Dim texto2 As String = ReemplazarVariables(lector(CadenasProtegidas.Leer(55819)), idDocumento, 2, False, False, False, False)

                If texto2.Trim.Length > 0 Then
                    resultado = resultado & texto2 & CadenasProtegidas.Leer(50067)
                End If
            End If
        End If


        lector = conexion.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56465))

        If lector.Read() Then
            If Not IsDBNull(lector(CadenasProtegidas.Leer(55819))) Then
                Dim texto3 As String = ReemplazarVariables(lector(CadenasProtegidas.Leer(55819)), idDocumento, 2, False, False, False, False)

                If texto3.Trim.Length > 0 Then
                    resultado = resultado & texto3 & CadenasProtegidas.Leer(50067)
                End If
            End If
        End If


        lector = conexion.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(57024))

        If lector.Read() Then
            If Not IsDBNull(lector(CadenasProtegidas.Leer(55819))) Then
                Dim texto4 As String = ReemplazarVariables(lector(CadenasProtegidas.Leer(55819)), idDocumento, 2, False, False, False, False)

                If texto4.Trim.Length > 0 Then
                    resultado = resultado & texto4 & CadenasProtegidas.Leer(50067)
                End If
            End If
        End If

        ' ToShortDateString follows the current culture, so the date layout depends on the machine
        ' running this code.
        resultado = resultado & CadenasProtegidas.Leer(57195) & fecha.ToShortDateString & CadenasProtegidas.Leer(50067)

        resultado = resultado & CadenasProtegidas.Leer(57228) & numero & CadenasProtegidas.Leer(50067)

        resultado = resultado & CadenasProtegidas.Leer(57247) & titular & CadenasProtegidas.Leer(50067)
        ' Replace scans the whole header built so far, so every occurrence of entry 56824, in the
        ' title, the rows or the texts, becomes reemplazo wrapped in entries 57319 and 57336. The
        ' closing string and separator are appended afterwards and are not scanned.
        resultado = Replace(resultado, CadenasProtegidas.Leer(56824), CadenasProtegidas.Leer(57319) & reemplazo & CadenasProtegidas.Leer(57336))


        resultado = resultado & CadenasProtegidas.Leer(49211)

        resultado = resultado & LineaSeparadora(ancho) & CadenasProtegidas.Leer(50067)

        Return resultado
    End Function

    ''' <summary>
    ''' An idDocumento of -1 or below skips the query and yields one placeholder line. esAbono and
    ''' estiloAlternativo choose the three alias strings. estiloAlternativo is checked second, so
    ''' its aliases win when both are True, but esAbono still adds the prefix to amounts and
    ''' descriptions.
    ''' </summary>
    Private Function GenerarLineasDetalle(ancho As Integer, idDocumento As Integer, decimales As Integer, esAbono As Boolean, Optional estiloAlternativo As Boolean = False) As String

        Dim resultado As String = ""

        If idDocumento > -1 Then

            Dim alias1 As String = CadenasProtegidas.Leer(10649)
            Dim alias2 As String = CadenasProtegidas.Leer(13545)

            Dim alias3 As String = CadenasProtegidas.Leer(14243)

            If esAbono Then
                alias1 = CadenasProtegidas.Leer(11540)
                alias2 = CadenasProtegidas.Leer(15250)

                alias3 = CadenasProtegidas.Leer(14819)
            End If

            If estiloAlternativo Then
                alias1 = CadenasProtegidas.Leer(37925)
                alias2 = CadenasProtegidas.Leer(49180)

                alias3 = CadenasProtegidas.Leer(15227)
            End If

            ' The aliases are spliced into the SQL text several times, and idDocumento is appended
            ' as a number at the end.
            Dim consulta As String = CadenasProtegidas.Leer(49721) & alias2 & CadenasProtegidas.Leer(57353) & alias2 & CadenasProtegidas.Leer(14537) & alias1 & CadenasProtegidas.Leer(15352) & alias2 & CadenasProtegidas.Leer(2222) & alias3 & CadenasProtegidas.Leer(14603) & alias1 & CadenasProtegidas.Leer(49983) & alias3 & CadenasProtegidas.Leer(14603) & idDocumento

            Dim lector As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)


            While (lector.Read())
                Dim calPrecio As Double = lector(CadenasProtegidas.Leer(14230))
                Dim cPrecio As Double = lector(CadenasProtegidas.Leer(50014))

                ' The amount uses decimales fraction digits. The other FormatNumber options are
                ' left at their defaults.
                Dim importe As String = FormatNumber(calPrecio, decimales, )

                If esAbono Then
                    importe = CadenasProtegidas.Leer(12366) & importe
                End If

                ' Each pass prepends entry 12931 and stops once the target is reached. For
                ' example, a target length of 10 and a 5-character amount take five passes with a
                ' one-character pad.
                If mostrarPrecioUnitario Then
                    While importe.Length < CadenasProtegidas.Leer(57517).Length
                        importe = CadenasProtegidas.Leer(12931) & importe
                    End While
                    importe = FormatNumber(cPrecio, decimales, ) & importe
                Else
                    While importe.Length < CadenasProtegidas.Leer(57534).Length
                        importe = CadenasProtegidas.Leer(12931) & importe
                    End While
                    importe = CadenasProtegidas.Leer(12931) & importe
                End If

                ' These checks on column 50043 run after padding, so a replacement text is not
                ' padded. A later match overrides an earlier one. When the amount becomes empty,
                ' the description gets the full width.
                If lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57559) Or lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57564) Then
                    importe = CadenasProtegidas.Leer(57571)
                End If

                If lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57598) Or lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57605) Then
                    importe = CadenasProtegidas.Leer(57616)
                End If

                If lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57643) Then
                    importe = ""
                End If

                Dim descripcion As String = lector(CadenasProtegidas.Leer(3664)) & CadenasProtegidas.Leer(12931) & lector(CadenasProtegidas.Leer(14100))

                If esAbono Then
                    descripcion = CadenasProtegidas.Leer(12366) & descripcion
                End If

                ' On overflow, ancho - importe.Length - 3 characters are kept and entry 57648 is
                ' appended. For example, with ancho 40 and a 12-character amount, a 35-character
                ' description keeps 25 characters. Substring rejects a negative length, so this
                ' branch needs ancho of at least importe.Length + 3.
                If descripcion.Length > ancho - importe.Length Then
                    descripcion = descripcion.Substring(0, ancho - importe.Length - 3) & CadenasProtegidas.Leer(57648)
                Else
                    ' A short description is right-padded to ancho - importe.Length, so the amount
                    ' column ends at ancho.
                    While descripcion.Length < ancho - importe.Length
                        descripcion = descripcion & CadenasProtegidas.Leer(12931)
                    End While
                End If
                importe = descripcion & importe


                resultado = resultado & importe & CadenasProtegidas.Leer(50067)
            End While

        Else
            ' The placeholder text is padded like an amount. Unlike data rows, it gets no extra
            ' pad in the False layout, and it gets entry 57655 in front in the True layout.
            Dim texto As String = CadenasProtegidas.Leer(49693)

            If mostrarPrecioUnitario Then
                While texto.Length < CadenasProtegidas.Leer(57517).Length
                    texto = CadenasProtegidas.Leer(12931) & texto
                End While
                texto = CadenasProtegidas.Leer(57655) & texto
            Else
                While texto.Length < CadenasProtegidas.Leer(57534).Length
                    texto = CadenasProtegidas.Leer(12931) & texto
                End While
            End If

            Dim etiqueta As String = CadenasProtegidas.Leer(57668)

            ' The label is right-padded to fill the rest of ancho, matching the description column
            ' of data rows.
            While etiqueta.Length < ancho - texto.Length
                etiqueta = etiqueta & CadenasProtegidas.Leer(12931)
            End While
            texto = etiqueta & texto

            resultado = resultado & texto & CadenasProtegidas.Leer(50067)
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Uses the same column layout as GenerarLineasDetalle, but with one fixed query, no alias
    ''' choice and no sign prefix. A negative idDocumento returns an empty string rather than a
    ''' placeholder.
    ''' </summary>
    Private Function GenerarLineasSimples(ancho As Integer, idDocumento As Integer, decimales As Integer) As String
        Dim resultado As String = ""
        If idDocumento > -1 Then
            Dim lector As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(57689) & idDocumento)

            While (lector.Read())
                ' Here the raw column value goes straight to FormatNumber, without first being
                ' assigned to a Double.
                Dim importe As String = FormatNumber(lector(CadenasProtegidas.Leer(14230)), decimales, )

                If mostrarPrecioUnitario Then
                    While importe.Length < CadenasProtegidas.Leer(57517).Length
                        importe = CadenasProtegidas.Leer(12931) & importe
                    End While
                    importe = FormatNumber(lector(CadenasProtegidas.Leer(50014)), decimales, ) & importe
                Else
                    While importe.Length < CadenasProtegidas.Leer(57534).Length
                        importe = CadenasProtegidas.Leer(12931) & importe
                    End While
                    importe = CadenasProtegidas.Leer(12931) & importe
                End If

                ' Same overrides as in GenerarLineasDetalle: a later match wins, and an empty
                ' amount frees the full width for the description.
                If lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57559) Or lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57564) Then
                    importe = CadenasProtegidas.Leer(57571)
                End If

                If lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57598) Or lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57605) Then
                    importe = CadenasProtegidas.Leer(57616)
                End If

                If lector(CadenasProtegidas.Leer(50043)) = CadenasProtegidas.Leer(57643) Then
                    importe = ""
                End If

                Dim descripcion As String = lector(CadenasProtegidas.Leer(3664)) & CadenasProtegidas.Leer(12931) & lector(CadenasProtegidas.Leer(14100))

                ' The truncation and padding rules, including the minimum width, match
                ' GenerarLineasDetalle.
                If descripcion.Length > ancho - importe.Length Then
                    descripcion = descripcion.Substring(0, ancho - importe.Length - 3) & CadenasProtegidas.Leer(57648)
                Else
                    While descripcion.Length < ancho - importe.Length
                        descripcion = descripcion & CadenasProtegidas.Leer(12931)
                    End While
                End If
                importe = descripcion & importe


                resultado = resultado & importe & CadenasProtegidas.Leer(50067)
            End While
        End If
        Return resultado
    End Function
    ''' <summary>
    ''' Lines are appended verbatim with no width check. ancho only sizes the separator, so an empty
    ''' list yields just the separator.
    ''' </summary>
    Private Function GenerarLineasTexto(ancho As Integer, lineas As List(Of String)) As String

        Dim resultado As String = ""

        For Each linea In lineas
            resultado = resultado & linea & CadenasProtegidas.Leer(50067)
        Next

        resultado = resultado & LineaSeparadora(ancho) & CadenasProtegidas.Leer(50067)

        Return resultado
    End Function

    ''' <summary>
    ''' Always returns exactly two lines, even with no rows, in which case each holds only its
    ''' starting label.
    ''' </summary>
    Private Function GenerarLineasPie(ancho As Integer, idDocumento As Long) As String

        Dim resultado As String = ""


        Dim linea1 As String = CadenasProtegidas.Leer(57889)
        Dim linea2 As String = CadenasProtegidas.Leer(57906)

        Dim consulta As String = CadenasProtegidas.Leer(57925) & idDocumento
        Dim lector As System.Data.DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        ' Rows whose column 58065 equals entry 24168 extend the first line, and all other rows
        ' extend the second. Values are joined with nothing between them, and row order decides
        ' their order.
        While (lector.Read())
            If lector(CadenasProtegidas.Leer(58065)) = CadenasProtegidas.Leer(24168) Then
                linea1 = linea1 & lector(CadenasProtegidas.Leer(58086))
            Else
                linea2 = linea2 & lector(CadenasProtegidas.Leer(58086))
            End If
        End While

        resultado = resultado & linea1 & CadenasProtegidas.Leer(50067)
        resultado = resultado & linea2 & CadenasProtegidas.Leer(50067)
        Return resultado
    End Function

End Class
