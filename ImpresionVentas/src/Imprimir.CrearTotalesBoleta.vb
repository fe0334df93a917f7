' Builds the totals footer of a sale receipt as plain text of a fixed character width.
' CrearTotalesBoleta reads the sale's tax breakdown and stored totals through
' _database.ConsultaBD_DataTableReader. It pads each label and amount with spaces so the amount
' ends at the width. It then appends the format lines built by GenerarLinea, the sale's order text
' wrapped to the width, and the trailing blank lines counted by ObtenerNumLineasEnBlanco. The
' caller's numCaracteres and numDecimales govern every line.
Imports ConexionBD.ConexionBD
Imports Configuracion
Imports System.Media
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class Imprimir
    ''' <summary>
    ''' Returns the whole footer as one string with vbNewLine breaks. numCaracteres is the target
    ''' line width and numDecimales the decimals shown for every amount.
    ''' </summary>
    Private Function CrearTotalesBoleta(ByVal numCaracteres As Integer, ByVal numVenta As Integer, ByVal numDecimales As Integer, Optional ByVal entrega As String = "", Optional ByVal devolucion As String = "") As String
        Dim textoImprimir As String = ""
        Dim dt As DataTableReader
        Dim baseImponible As Double = 0
        ' The footer always opens with a dash line as wide as the receipt, even when no sale is
        ' given.
        textoImprimir = CrearGuiones(numCaracteres) & vbNewLine

        ' With numVenta zero or negative, the tax and totals section is skipped, but the format
        ' lines, order text and blank lines below are still added.
        If numVenta > 0 Then '<------- se va a imprimir ticket desde la venta (informe imprimir) o devolucion de una venta
            '***************************************************************************************************************
            'Desglose impuestos
            '***************************************************************************************************************
            Dim lineaImpuestos As String = ""
            Dim sql As String = ""

            'Sacar los impuestos aplicados a la factura
            sql = "SELECT IMP.Imp_idImpuesto,  " &
                  "       IMP.Imp_TipoImpositivo, " &
                  "       sum(VTL.Vtl_ImporteBase) AS Base, " &
                  "       sum(VTL.Vtl_Impuesto) AS Impuesto " &
                  "FROM impuestos as IMP, " &
                  "     ventas_lineas AS VTL, " &
                  "     ventas as VTA " &
                  "WHERE VTL.Vta_idVenta = " & numVenta & " and " &
                  "      VTL.Vta_idVenta = VTA.Vta_idVenta and " &
                  "      VTL.Imp_idImpuesto = IMP.Imp_idImpuesto " &
                  "GROUP BY IMP.Imp_idImpuesto, " &
                  "         IMP.Imp_TipoImpositivo " &
                  "ORDER BY IMP.Imp_idImpuesto"

            ' One row comes back per tax id and rate used by the sale's lines, ordered by tax id,
            ' with the bases and taxes summed per group.
            dt = _database.ConsultaBD_DataTableReader(sql)
            Dim base, importe As Double
            Do While dt.Read
                base = dt("Base")
                ' Truncates toward zero rather than rounding. For example, 12.347 becomes 1234.7,
                ' is truncated to 1234, and gives 12.34.
                base = Truncate(10 ^ 2 * base) / 10 ^ 2 'Truncamos a dos decimales
                importe = dt("Impuesto") - base
                importe = Truncate(10 ^ 2 * importe) / 10 ^ 2 'Truncamos a dos decimales

                ' Each tax group adds one line made of the tax name, its rate and the truncated
                ' base formatted to numDecimales.
                lineaImpuestos = lineaImpuestos & LineaDesglosesImpuestos(ObtenerNombreImpuesto() & " " & dt("Imp_TipoImpositivo") & ":" & "   ", "", FormatNumber(base, numDecimales), numCaracteres) & vbNewLine
            Loop
            textoImprimir = textoImprimir + lineaImpuestos

            '***************************************************************************************************************
            'Calula los totales (Base imponible) -> IVA -> TOTAL
            '***************************************************************************************************************
            Dim actual As DataTableReader
            sql = "SELECT Vta_PrecioTotalSinImpuestos, " &
                  "       Vta_Impuestos, " &
                  "       Vta_PrecioTotal, " &
                  "       Vta_importeEntrega, " &
                  "       Vta_importeDevolucion, " &
                  "       Vta_fechaBaja " &
                  "FROM ventas " &
                  "WHERE Vta_idVenta = " & numVenta

            actual = _database.ConsultaBD_DataTableReader(sql)
            ' If the sale row is missing, every totals line is skipped and only the separator-free
            ' remainder of the footer follows.
            If actual.Read Then
                baseImponible = actual("Vta_PrecioTotalSinImpuestos")
                If IsDBNull(actual("Vta_Impuestos")) = False Then
                    ' A zero tax amount prints no tax line.
                    If actual("Vta_Impuestos") <> 0 Then
                        ' For example, 1234.5 with two decimals gives "1234.50" without a group
                        ' separator.
                        Dim impuestos As String = FormatNumber(actual("Vta_Impuestos"), numDecimales, , , TriState.False) 'ponemos el False para que la coma separtoria de miles no aparezca
                        Dim espacio As String = "IVA:" & actual("Vta_Impuestos") & ":" & "   "
                        ' Spaces are added until label plus amount reach numCaracteres, so the
                        ' amount ends at the right edge. With a width of 40 and "21.00", the label
                        ' is padded to 35. A label already longer than that gets no padding, and
                        ' the line overflows.
                        Do While espacio.Length < (numCaracteres - impuestos.Length)
                            espacio = espacio + " "
                        Loop
                        textoImprimir = textoImprimir & espacio & impuestos & vbNewLine
                    End If
                End If
                If IsDBNull(actual("Vta_importeEntrega")) = False Then 'Hay entrega a cuenta
                    If actual("Vta_importeEntrega") <> 0 Then

                        ' Unlike the tax line, this call keeps the default group-digit setting, so
                        ' a regional thousands separator may appear.
                        Dim entrega_a_cuenta As String = FormatNumber(actual("Vta_importeEntrega"), numDecimales, True)
                        Dim entrega_espacio As String = "Entrega:" & actual("Vta_importeEntrega") & ":" & "   "
                        Do While entrega_espacio.Length < (numCaracteres - entrega_a_cuenta.Length)
                            entrega_espacio = entrega_espacio + " "
                        Loop
                        textoImprimir = textoImprimir & entrega_espacio & entrega_a_cuenta & vbNewLine
                    End If
                End If
                If IsDBNull(actual("Vta_importeDevolucion")) = False Then 'Hay devolucion
                    ' Only a positive refund is printed, whereas the deposit line above prints any
                    ' non-zero value, including a negative one.
                    If actual("Vta_importeDevolucion") > 0 Then

                        Dim _devolucion As String = FormatNumber(actual("Vta_importeDevolucion"), numDecimales, True)
                        ' Each tab counts as one character in Length, so the printed alignment
                        ' depends on how the printer expands tabs.
                        Dim devolucion_espacio As String = vbTab & vbTab

                        Do While devolucion_espacio.Length < (numCaracteres - _devolucion.Length)
                            devolucion_espacio = devolucion_espacio + " "
                        Loop
                        textoImprimir = textoImprimir & devolucion_espacio & _devolucion & vbNewLine
                    End If
                End If
                'Linea separadora

                textoImprimir = textoImprimir & TextoDerecha(CrearGuiones(13), numCaracteres) & vbNewLine

                'Base imponible
                Dim totales As String = FormatNumber(actual("Vta_PrecioTotalSinImpuestos"), numDecimales, , , TriState.False)
                ' Padding happens in two steps. First the amount is left-padded until label plus
                ' amount fill half the width. Then the whole pair is left-padded to the full
                ' width, which places it in the right half. With a width of 40, a 10-character
                ' label and "100.00", the steps give 4 spaces, then 20 characters, then 20 leading
                ' spaces.
                While totales.Length < (numCaracteres / 2) - mensajeBaseImponible.Length
                    totales = " " & totales
                End While

                totales = mensajeBaseImponible & totales

                While totales.Length < numCaracteres
                    totales = " " & totales
                End While
                textoImprimir = textoImprimir & totales & vbNewLine
            End If
        End If
        'bloque para lineas formato negrita
        Dim linea As String = ""
        ' For codes 8 to 12, only the first row is used. If there is no row or the id is null, an
        ' empty string still goes through TextoCentro, so each of these five blocks always adds a
        ' line.
        dt = _database.ConsultaBD_DataTableReader(ConsultarFormatoLinea(8)) 'Negrita - tipo maquina de escribir
        If dt.Read Then
            If IsDBNull(dt("Fmp_idFormatoLinea")) = False Then
                linea = GenerarLinea(dt("Fmp_idFormatoLinea"), numVenta, numDecimales)
            End If
        End If
        linea = TextoCentro(linea, numCaracteres)
        textoImprimir = textoImprimir & linea & vbNewLine

        linea = ""
        dt = _database.ConsultaBD_DataTableReader(ConsultarFormatoLinea(9)) 'Negrita dos veces el tamaño
        If dt.Read Then
            If IsDBNull(dt("Fmp_idFormatoLinea")) = False Then
                linea = GenerarLinea(dt("Fmp_idFormatoLinea"), numVenta, numDecimales)
            End If
        End If
        linea = TextoCentro(linea, numCaracteres)
        textoImprimir = textoImprimir & linea & vbNewLine

        linea = ""
        dt = _database.ConsultaBD_DataTableReader(ConsultarFormatoLinea(10)) 'Negrita dos veces el tamaño *2
        If dt.Read Then
            If IsDBNull(dt("Fmp_idFormatoLinea")) = False Then
                linea = GenerarLinea(dt("Fmp_idFormatoLinea"), numVenta, numDecimales)
            End If
        End If
        linea = TextoCentro(linea, numCaracteres)
        textoImprimir = textoImprimir & linea & vbNewLine

        linea = ""
        dt = _database.ConsultaBD_DataTableReader(ConsultarFormatoLinea(11)) 'Negrita dos veces el tamaño *4
        If dt.Read Then
            If IsDBNull(dt("Fmp_idFormatoLinea")) = False Then
                linea = GenerarLinea(dt("Fmp_idFormatoLinea"), numVenta, numDecimales)
            End If
        End If
        linea = TextoCentro(linea, numCaracteres)
        textoImprimir = textoImprimir & linea & vbNewLine

        linea = ""
        dt = _database.ConsultaBD_DataTableReader(ConsultarFormatoLinea(12)) 'Negrita dos veces el tamaño *8
        If dt.Read Then
            If IsDBNull(dt("Fmp_idFormatoLinea")) = False Then
                linea = GenerarLinea(dt("Fmp_idFormatoLinea"), numVenta, numDecimales)
            End If
        End If
        linea = TextoCentro(linea, numCaracteres)
        textoImprimir = textoImprimir & linea & vbNewLine

        linea = ""
        ' Every row for code 14 is concatenated without separators and without centering, and the
        ' result ends with a single line break.
        dt = _database.ConsultaBD_DataTableReader(ConsultarFormatoLinea(14)) '8 lineas separadas
        While dt.Read
            If IsDBNull(dt("Fmp_idFormatoLinea")) = False Then
                linea = linea & GenerarLinea(dt("Fmp_idFormatoLinea"), numVenta, numDecimales)
            End If
        End While
        textoImprimir = textoImprimir & linea & vbNewLine

        ' The table name is built by prefixing the database name with FRV_. Only the first row's
        ' Vta_pedido is printed.
        Dim sqldesc As String = "Select FRV_" & _database.obtenerNombreBD() & ".Vta_idventa, vta_pedido " &
                                        "FROM FRV_" & _database.obtenerNombreBD() & "," & " VENTAS" &
                                        " WHERE FRV_" & _database.obtenerNombreBD() & ".vta_idventa = " & numVenta
        Dim dt_descof As DataTableReader = _database.ConsultaBD_DataTableReader(sqldesc)
        If dt_descof.Read Then
            ' A null order text becomes an empty string, which prints nothing.
            linea = IIf(IsDBNull(dt_descof("Vta_pedido")), "", dt_descof("Vta_pedido"))
            If linea.Length > 0 Then
                textoImprimir += vbNewLine
                ' Long text is cut into fixed-width pieces using Mid, which starts at 1, and words
                ' may be split mid-word. With 50 characters and a width of 40, the pieces are
                ' characters 1–40 and 41–50.
                If linea.Length > numCaracteres Then
                    Dim inicio As Integer = 1
                    While inicio <= linea.Length
                        textoImprimir = textoImprimir & Mid(linea, inicio, numCaracteres) & vbNewLine
                        inicio = inicio + numCaracteres
                    End While
                Else
                    textoImprimir = textoImprimir & linea & vbNewLine
                End If
            End If
        End If

        ' A result of zero or less adds no blank lines, because the loop below then never runs.
        Dim lineasEnBlanco As Int32 = ObtenerNumLineasEnBlanco()


        For x As Integer = 1 To lineasEnBlanco Step 1
            textoImprimir = textoImprimir & vbNewLine
        Next

        Return textoImprimir

    End Function

    ''' <summary>
    ''' Reads the first system parameter whose name contains LINEASENBLANCOALFINAL and returns its
    ''' extra-text value as an Integer. The result is 0 when there is no row or when the value is
    ''' null or empty. Text that cannot convert to an integer raises InvalidCastException at the
    ''' assignment.
    ''' </summary>
    Friend Function ObtenerNumLineasEnBlanco() As Int32
        Dim lineasEnBlanco As Integer = 0

        Dim sql_blacosalfinal As String = "SELECT sis_textoparametroadicional FROM sistema where sis_nombreparametro like " & "'" & "%LINEASENBLANCOALFINAL%" & "'"
        Dim dt_blancos As DataTableReader = _database.ConsultaBD_DataTableReader(sql_blacosalfinal)
        If dt_blancos.Read Then
            If IsDBNull(dt_blancos("sis_textoparametroadicional")) = False Then
                If dt_blancos("sis_textoparametroadicional").ToString.Length > 0 Then
                    lineasEnBlanco = dt_blancos("sis_textoparametroadicional")
                End If

            End If
        End If
        Return lineasEnBlanco
    End Function

End Class
