' Prints invoices and entry tickets on receipt printers. ImpresionFacPDF is a PrintPage handler:
' it draws a header from CPAG_EMPRESA, then one or more rows per invoice detail, with indented
' sub-detail lines wrapped to zz_numcaracteres characters, then a rule and an optional footer.
' ImpresionEntrada either builds the ticket text with ImprimirRecibo_Cuerpo and sends it raw to
' the printer, or stores concept, printer and width in the zz_ fields before calling
' ImprimirEntradaPD. The zz_ fields are state shared between these routines, so they must be set
' before printing starts, and both paths read zz_secuencia_corte to decide on cutting.
Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Web.HttpUtility
Imports System.Net.Mail


Partial Public Class ImprimirVF_R

    Dim zz_idfactura As Int64
    Dim zz_num_factura As Int64
    Dim zz_TipoFactura As String
    Dim zz_sucursal As String
    Dim zz_login As String
    Dim zz_impresora As String
    Dim zz_Concepto As String
    ''' <summary>
    ''' Line width in characters used for rules and wrapping. ImpresionFacPDF subtracts 1 or 3 from
    ''' it on every call, so the stored value shrinks each time a page is rendered.
    ''' </summary>
    Dim zz_numcaracteres As Integer
    ''' <summary>
    ''' Set by ImpresionEntrada from obtenerSecuenciaCorte(2). When it is non-empty, ticket cutting
    ''' is requested and the invoice footer is drawn, so it must not be Nothing when ImpresionFacPDF
    ''' runs.
    ''' </summary>
    Dim zz_secuencia_corte As String
    Dim zz_con As ConexionNet
    ''' <summary>
    ''' Read after ObtenerProximaFila builds a row; when True, one extra line of vertical space is
    ''' added and the flag is reset, so it affects only that row.
    ''' </summary>
    Dim esNumeroSerieSaltoLinea As Boolean
    Dim zz_nombre_impresora As String
    Dim zz_sizeletra As Single
    Dim zz_sizeletra_peque As Single


    ''' <summary>
    ''' Draws the whole invoice on one page at x = 0, moving y down per line: 20 units for the first
    ''' header lines and x_aux for every later line. It opens and closes several readers in sequence
    ''' on zz_con, and the fonts it creates here are disposed at the end of each call.
    ''' </summary>
    Private Sub ImpresionFacPDF(ByVal o As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Single = 0
        Dim y As Single = 0
        zz_nombre_impresora = obtenerFuenteBoton()
        ' Large font size used for the two bold title lines; detail text uses the smaller size
        ' below.
        zz_sizeletra = 16 '8 * 2
        zz_sizeletra = Convert.ToSingle(zz_sizeletra)

        zz_sizeletra_peque = Convert.ToSingle(obtenerSizeBoton())
        ' The configured size is stored as ten times the point size, so 85 becomes 8.5 points.
        zz_sizeletra_peque = zz_sizeletra_peque / 10
        zz_sizeletra_peque = Convert.ToSingle(zz_sizeletra_peque)
        Dim ff As Font
        Dim ff2 As Font
        ff = New Font(zz_nombre_impresora, zz_sizeletra)
        ff2 = New Font(zz_nombre_impresora, zz_sizeletra_peque)


        Dim boldFont As Font = New Font(zz_nombre_impresora, zz_sizeletra, FontStyle.Bold)
        Dim boldFont2 As Font = New Font(zz_nombre_impresora, zz_sizeletra_peque, FontStyle.Bold)
        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Center
        Dim x_aux As Integer

        'Si la fuente es Dos
        x_aux = 10
        ' Picks the line spacing from the small font size so rows do not overlap: 7 or less gives
        ' 10, up to 8 gives 12, up to 9 gives 14, above 9 gives 15. For example, 8.5 points gives
        ' 14.
        If zz_sizeletra_peque <= 7 Then
            x_aux = 10
        ElseIf zz_sizeletra_peque > 7 And zz_sizeletra_peque <= 8 Then
            x_aux = 12
        ElseIf zz_sizeletra_peque > 8 And zz_sizeletra_peque <= 9 Then
            x_aux = 14
        ElseIf zz_sizeletra_peque > 9 Then
            x_aux = 15
        End If
        ' The usable width is reduced by 1 for the Terminal font and by 3 for any other font.
        If zz_nombre_impresora = "Terminal" Then
            zz_numcaracteres = zz_numcaracteres - 1
        Else
            zz_numcaracteres = zz_numcaracteres - 3
        End If

        Dim textLine As String = ""
        Dim ss As String = ""
        ' Because of SELECT *, the header reads columns by position: column 1 is printed as the
        ' company name and column 0 as the NIT, so the table's column order must not change. If no
        ' row matches, no header is drawn and the page starts with the details.
        Dim sConsulta = "SELECT * FROM CPAG_EMPRESA WHERE CDE_IDEMPRESA='" & Replace(zz_login, "'", "''") & "' AND CDE_IDEMPRESA_SUC=" & zz_idfactura
        Dim tbl_cabecera As DataTableReader = zz_con.ConsultaBD_DataTableReader(sConsulta)

        If tbl_cabecera.Read() Then
            textLine = "DISTRIBUIDORA EJEMPLO LTDA"
            e.Graphics.DrawString(textLine, boldFont, System.Drawing.Brushes.Black, x, y)

            textLine = "AFILIADA A GRUPO EJEMPLO LTDA   " & zz_idfactura & " - " & zz_TipoFactura
            y += 20
            e.Graphics.DrawString(textLine, boldFont, System.Drawing.Brushes.Black, x, y)

            ' The HH format gives a 24-hour clock.
            Dim fechaSistema As String = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
            Dim cliente = "CLIENTE: "
            ' For fonts under 12 points, client and date share one line. Larger fonts move the
            ' date onto the company line so the client line stays short.
            If zz_sizeletra_peque < 12 Then
                textLine = Eliminar_caracteres_no_ASCII(cliente & zz_login) + "     FECHA: " + Eliminar_caracteres_no_ASCII(fechaSistema)
                y += 20
                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)

                textLine = "EMPRESA: " & tbl_cabecera(1)
                y += x_aux
                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)

                textLine = "NIT: " & tbl_cabecera(0) & "      SUCURSAL: " & zz_sucursal
                y += x_aux
                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)

            Else
                textLine = Eliminar_caracteres_no_ASCII(cliente & zz_login)
                y += 20
                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)

                textLine = "EMPRESA: " & tbl_cabecera(1) & "     FECHA: " & Eliminar_caracteres_no_ASCII(fechaSistema)
                y += x_aux
                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)

                textLine = "NIT: " & tbl_cabecera(0) & "      SUCURSAL: " & zz_sucursal
                y += x_aux
                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
            End If

            y += x_aux

            textLine = ObtenerRaya45(zz_numcaracteres)
            e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
        End If

        tbl_cabecera.Close()

        Dim DatoNum As Boolean = False
        ' Detail rows come newest first. The columns are used by position: 0 is the article name
        ' used in the sub-detail lookup, 2 is the numeric value that decides how many rows are
        ' printed and their sign, 3 is the printed name, and 4 is the quantity, which defaults to
        ' 1 when null.
        Dim sSQL As String = "SELECT PRE_NOMBRE,CDE_IDDETFACTURA,CDE_PRECIOUNITARIO,NOMBREARTICULO,CDE_CANTIDAD FROM FAC_VIEW_DETALLEFACTURA WHERE CDE_IDEMPRESA='" & Replace(zz_login, "'", "''") & "' AND ID_FACTURA_CABECERA=" & zz_idfactura & " AND CDE_TIPOFACTURA='" & Replace(zz_TipoFactura, "'", "''") & "' ORDER BY CDE_IDDETFACTURA DESC"
        tbl_cabecera = zz_con.ConsultaBD_DataTableReader(sSQL)
        While tbl_cabecera.Read()
            Dim item = CDbl(tbl_cabecera(2))
            Dim nombre_item As String = tbl_cabecera(3)
            Dim cant_item As Long = IIf(IsDBNull(tbl_cabecera(4)), 1, tbl_cabecera(4))
            ' Rows whose value is zero are skipped entirely.
            If item <> 0 Then
                ' Because the operator is And and not AndAlso, VerificarSiEsCanastillaOMaletin is
                ' called for every non-zero row, even when the value's magnitude is 1 or less and
                ' the row falls to the Else branch.
                If VerificarSiEsCanastillaOMaletin(tbl_cabecera(0), CStr(cant_item)) = True And Math.Abs(item) > 1 Then
                    Dim lista_strings As New List(Of String)

                    ' Fetches the sub-detail names for this article, matching NOMBREARTICULO with
                    ' the row's first column and filtering by zz_num_factura and the same
                    ' quantity, limited to TIPO_VALOR 'V'.
                    Dim consultasql_detalles_item As String = "SELECT DET_ABREVIATURA,ITM_NOMBRE,DET_VALOR,FAC_DET_PRODUCTO_DETALLE.CDE_IDPRODUCTO_DETALLE FROM FAC_DET_PRODUCTO_DETALLE
                                                             INNER JOIN FAC_DETALLE_PRODUCTO ON FAC_DET_PRODUCTO_DETALLE.CDE_IDPRODUCTO_DETALLE =FAC_DETALLE_PRODUCTO.CDE_IDPRODUCTO_DETALLE
                                                             INNER JOIN FAC_ITEMS_DETALLE ON FAC_DET_PRODUCTO_DETALLE.CDE_IDITEMS_DETALLE = FAC_ITEMS_DETALLE.CDE_IDITEMS_DETALLE
                                                             WHERE CDE_IDEMPRESA = '" & Replace(zz_login, "'", "''") & "' AND NOMBREARTICULO='" & Replace(tbl_cabecera(0).ToString(), "'", "''") & "' AND ID_FACTURA_CABECERA = " & zz_num_factura & " AND CDE_CANTIDAD = " & cant_item & " AND TIPO_VALOR = 'V' ORDER BY CDE_IDDETFACTURA DESC"
                    Dim tabla_detalles_item As DataTableReader = zz_con.ConsultaBD_DataTableReader(consultasql_detalles_item)
                    While (tabla_detalles_item.Read())
                        Dim nombre_detalleitem As String = CStr(IIf(IsDBNull(tabla_detalles_item(1)), "", tabla_detalles_item(1)))
                        Dim abreviatura_detalleitem As String = CStr(IIf(IsDBNull(tabla_detalles_item(0)), "", tabla_detalles_item(0)))
                        Dim cant_detalleitem As Integer = CInt(IIf(IsDBNull(tabla_detalles_item(2)), 1, tabla_detalles_item(3)))
                        ' Only the name is kept. Its position in the list pairs it with the
                        ' printed unit of the same index b.
                        lista_strings.Add(nombre_detalleitem)
                    End While
                    tabla_detalles_item.Close()

                    ' Prints one row per unit. For example, a value of 3 gives three rows of 1,
                    ' each followed by the 1st, 2nd and 3rd listed sub-detail. A value of -2 gives
                    ' two rows of -1 with no sub-details.
                    For b As Integer = 0 To CInt(Math.Abs(item) - 1)
                        Dim nuevo_item As Integer = 1
                        If (item < 0) Then nuevo_item = -1

                        textLine = ObtenerProximaFila(DatoNum, zz_numcaracteres, nuevo_item, nombre_item)

                        y += x_aux
                        e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                        If esNumeroSerieSaltoLinea = True Then
                            y += x_aux
                            esNumeroSerieSaltoLinea = False
                        End If
                        Dim item_canasta As String = ""
                        ' Units beyond the number of fetched sub-details get an empty string and
                        ' therefore no detail line.
                        If b < lista_strings.Count Then
                            item_canasta = lista_strings.Item(b)
                        End If

                        If item_canasta.Length > 0 And nuevo_item > 0 Then ' maletin/canastilla sale en linea negativa
                            ' Slash-separated names are printed one piece per indented line, so
                            ' "A/B" gives "     - A " and "     - B ". Empty pieces, as from
                            ' "A//B", are skipped.
                            If item_canasta.Contains("/") Then
                                Dim lista_detalles As String() = item_canasta.Split("/")
                                For Each detalle_item As String In lista_detalles
                                    If detalle_item.Length > 0 Then
                                        ss = ("     - " + detalle_item + " ")

                                        If ss.Length > 0 Then
                                            ' Long lines are cut into chunks of zz_numcaracteres
                                            ' characters with Mid, which is 1-based. For example,
                                            ' with a width of 40 and a 50-character line, i = 1
                                            ' prints characters 1–40 and i = 41 prints 41–50,
                                            ' after which i = 81 ends the loop.
                                            If ss.Length > zz_numcaracteres Then
                                                Dim i As Integer = 1
                                                While i < ss.Length
                                                    textLine = Mid(ss, i, zz_numcaracteres)
                                                    y += x_aux
                                                    e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                                    i = i + zz_numcaracteres
                                                End While
                                            Else
                                                textLine = ss
                                                y += x_aux
                                                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                            End If
                                        End If
                                    End If
                                Next
                            Else
                                ss = ("     - " + item_canasta + " ")
                                If ss.Length > 0 Then
                                    ' Same chunked wrapping as the slash-split case, applied to a
                                    ' name without slashes.
                                    If ss.Length > zz_numcaracteres Then
                                        Dim i As Integer = 1
                                        While i < ss.Length
                                            textLine = Mid(ss, i, zz_numcaracteres)
                                            y += x_aux
                                            e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                            i += zz_numcaracteres
                                        End While
                                    Else
                                        textLine = ss
                                        y += x_aux
                                        e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                    End If
                                End If
                            End If
                        End If

                    Next
                Else
                    ' Rows that are not split into units print once with their full value passed
                    ' to ObtenerProximaFila.
                    textLine = ObtenerProximaFila(DatoNum, zz_numcaracteres, item, nombre_item)

                    y += x_aux
                    e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                    If esNumeroSerieSaltoLinea = True Then
                        y += x_aux
                        esNumeroSerieSaltoLinea = False
                    End If
                    ' Sub-details are listed only for positive values, and every matching
                    ' sub-detail row is printed under this single row rather than paired one per
                    ' unit.
                    If item > 0 Then
                        Dim consultasql_detalles_item As String = "SELECT DET_ABREVIATURA,ITM_NOMBRE,DET_VALOR,FAC_DET_PRODUCTO_DETALLE.CDE_IDPRODUCTO_DETALLE FROM FAC_DET_PRODUCTO_DETALLE
                                                                    INNER JOIN FAC_DETALLE_PRODUCTO ON FAC_DET_PRODUCTO_DETALLE.CDE_IDPRODUCTO_DETALLE =FAC_DETALLE_PRODUCTO.CDE_IDPRODUCTO_DETALLE
                                                                    INNER JOIN FAC_ITEMS_DETALLE ON FAC_DET_PRODUCTO_DETALLE.CDE_IDITEMS_DETALLE = FAC_ITEMS_DETALLE.CDE_IDITEMS_DETALLE
                                                                    WHERE CDE_IDEMPRESA = '" & Replace(zz_login, "'", "''") & "' AND NOMBREARTICULO='" & Replace(tbl_cabecera(0).ToString(), "'", "''") & "' AND ID_FACTURA_CABECERA = " & zz_num_factura & " AND CDE_CANTIDAD = " & cant_item & " AND TIPO_VALOR = 'V' ORDER BY CDE_IDDETFACTURA DESC"
                        Dim tabla_detalles_item As DataTableReader = zz_con.ConsultaBD_DataTableReader(consultasql_detalles_item)
                        While (tabla_detalles_item.Read())
                            Dim nombre_detalleitem As String = CStr(IIf(IsDBNull(tabla_detalles_item(1)), "", tabla_detalles_item(1)))
                            Dim abreviatura_detalleitem As String = CStr(IIf(IsDBNull(tabla_detalles_item(0)), "", tabla_detalles_item(0)))
                            Dim cant_detalleitem As Integer = CInt(IIf(IsDBNull(tabla_detalles_item(2)), 1, tabla_detalles_item(3)))
                            ' Each sub-detail name is split on "/" and wrapped exactly as in the
                            ' per-unit branch above.
                            If nombre_detalleitem.Contains("/") Then
                                Dim lista_detalles As String() = nombre_detalleitem.Split("/")
                                For Each detalle_item As String In lista_detalles
                                    If detalle_item.Length > 0 Then
                                        ss = ("     - " + detalle_item + " ")
                                        If ss.Length > 0 Then
                                            If ss.Length > zz_numcaracteres Then
                                                Dim i As Integer = 1
                                                While i < ss.Length
                                                    textLine = Mid(ss, i, zz_numcaracteres)
                                                    y += x_aux
                                                    e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                                    i = i + zz_numcaracteres
                                                End While
                                            Else
                                                textLine = ss
                                                y += x_aux
                                                e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                            End If
                                        End If
                                    End If
                                Next
                            Else
                                ss = ("     - " + nombre_detalleitem + " ")
                                If ss.Length > 0 Then
                                    If ss.Length > zz_numcaracteres Then
                                        Dim i As Integer = 1
                                        While i < ss.Length
                                            textLine = Mid(ss, i, zz_numcaracteres)
                                            y += x_aux
                                            e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                            i = i + zz_numcaracteres
                                        End While
                                    Else
                                        textLine = ss
                                        y += x_aux
                                        e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)
                                    End If
                                End If
                            End If
                        End While
                        tabla_detalles_item.Close()
                    End If
                End If
            End If
        End While

        tbl_cabecera.Close()
        y += x_aux
        ' Closing rule under the detail section, drawn one line below the last detail or
        ' sub-detail line.
        textLine = ObtenerRaya45(zz_numcaracteres)
        e.Graphics.DrawString(textLine, boldFont2, System.Drawing.Brushes.Black, x, y)

        ' When cutting is configured, four blank steps are followed by the reminder text on the
        ' fifth, so the message sits 5 × x_aux below the rule.
        If zz_secuencia_corte.Length > 0 Then
            For i = 1 To 5
                y += x_aux
                If i = 5 Then
                    textLine = "(Conserve la Factura hasta saldar la deuda)"
                Else
                    textLine = vbCrLf
                End If
                e.Graphics.DrawString(textLine, ff2, System.Drawing.Brushes.Yellow, x, y)
            Next
        End If

        sf.Dispose()
        boldFont2.Dispose()
        boldFont.Dispose()
        ff2.Dispose()
        ff.Dispose()
        x = 0
    End Sub


    Public Sub AbrirCajetin(ByVal impticket As String, ByVal comando As String)
    End Sub


    '*************************************************************
    ' IMPRESION DEL TICKET DE ENTRADA. Con la opcion  de corte (si/no)
    ' numcaracteres ->(int). es de tipo entero
    ' impticket ->(string). es de tipo string
    ' Concepto ->(string). es de tipo string
    '*************************************************************
    Public Sub ImpresionEntrada(ByVal numCaracteres As Integer, ByVal impticket As String, ByVal Concepto As String)
        ' Mode 1 prints by sending a raw string. Any other mode goes through ImprimirEntradaPD.
        ' Cutting then follows in both cases when a cut sequence exists.
        Dim ModoImpresion As Integer = ObtenerModoImpresion(impticket)
        Dim disenoEcuador As Boolean = ObtenerDiseñoEcuador()
        ' Also stored in the field, so later invoice rendering sees the same sequence.
        zz_secuencia_corte = obtenerSecuenciaCorte(2)

        ' When the Ecuador design is enabled, nothing is printed and no cut is sent.
        If disenoEcuador = False Then
            If ModoImpresion = 1 Then
                ' ImprimirRecibo_Cuerpo reads zz_Concepto, so the field must be assigned before
                ' that call.
                zz_Concepto = Concepto
                Dim tt As String = ImprimirRecibo_Cuerpo(numCaracteres, impticket, Concepto)
                ' A carriage return is added after the body before the string is sent to the
                ' printer.
                tt = tt + Chr(13)
                RawPrinterHelper.SendStringToPrinter(impticket, tt)

                If zz_secuencia_corte.Length > 0 Then
                    CortarTicket(impticket, zz_secuencia_corte, "")
                End If
            Else
                ' ImprimirEntradaPD takes no arguments, so concept, printer and width are passed
                ' through these fields first.
                zz_Concepto = Concepto
                zz_impresora = impticket
                zz_numcaracteres = numCaracteres
                ImprimirEntradaPD()
                If zz_secuencia_corte.Length > 0 Then
                    CortarTicket(impticket, zz_secuencia_corte, "")
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Builds the entry ticket as one string: concept, rule, left-aligned branch name, two line
    ''' breaks, date and time, document type, a "RECIBIDO" label with a rule, and two closing line
    ''' breaks. Most pieces end with a space rather than a line break.
    ''' </summary>
    Private Function ImprimirRecibo_Cuerpo(ByVal numCaracteres As Integer,
                                                ByVal impticket As String, _
                                                ByVal Concepto As String) As String
        Dim cadena_total As String = ""
        Dim tbl_cabecera As DataTableReader

        Dim nombre_sucursal As String = ""
        '0. obtener informacion que vamos a imprimir
        tbl_cabecera = zz_con.ConsultaBD_DataTableReader("SELECT * FROM CPAG_SUCURSAL")
        If tbl_cabecera.Read() Then
            nombre_sucursal = IIf(IsDBNull(tbl_cabecera(3)), "", tbl_cabecera(3))
        End If

        ' Uses the field value set by the caller. The Concepto parameter is used separately on the
        ' document-type line.
        cadena_total = cadena_total + zz_Concepto + " "
        cadena_total = cadena_total + ObtenerRaya45(numCaracteres) + " "
        cadena_total = cadena_total + AlinearTexto(nombre_sucursal, numCaracteres, False, HorizontalAlignment.Left) + " "
        cadena_total += vbCrLf
        cadena_total += vbCrLf
        ' Date and time use the current culture's short formats, unlike the fixed dd/MM/yyyy
        ' HH:mm:ss format on the invoice.
        cadena_total = cadena_total + "FECHA: " + DateTime.Now.ToShortDateString() + "  HORA: " + DateTime.Now.ToShortTimeString() + " "
        cadena_total = cadena_total + "TIPO DOCUMENTO ENTRADA: " + Concepto + " "
        cadena_total += "RECIBIDO: "
        cadena_total += ObtenerRaya45(numCaracteres)
        cadena_total += vbCrLf
        cadena_total += vbCrLf
        Return cadena_total

    End Function

End Class
