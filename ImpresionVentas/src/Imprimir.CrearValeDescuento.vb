' Builds the complete text of a discount voucher as one string laid out for a width of
' numCaracteres characters, and returns it without printing. It reads a short text from one query
' and up to eight header lines from a second, centering each non-empty header line. It then adds
' fixed reminder lines, with the discount value framed by decoration on both sides, and the
' voucher number. After that comes either the configured closing observations or a default closing
' block, an optional validity date range, and trailing blank lines. TextoCentro does all the
' centering.
Imports System.Data.SqlClient
Partial Public Class Imprimir


#Region "CREAR VALE DESCUENTO"

    ''' <summary>
    ''' Crea un VALE DCTO
    ''' CABECERA
    ''' GRACIAS
    ''' VALE DESCUENTO
    ''' 20%
    ''' VALIDO du a xx  YY
    ''' NUMERO vale
    ''' OBSERVACIONES large finales
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CrearValeDescuento(ByVal numCaracteres As Integer, ByVal descuento As String, ByVal fechahasta As String, ByVal numvale As String, minproxCompra As String) As String
        Dim textoCorto = ""
        Dim texto As String = ""

        Dim dbLector As DataTableReader
        'Recuperamos la Cabecera del mensaje.
        dbLector = _database.ConsultaBD_DataTableReader(Strings.AGG_Imprimir_Tabla_Spool_Valedescuento)
        ' Only the first row is read. With no rows, textoCorto stays "", and it is used only in
        ' the default closing block at 112.
        If dbLector.Read() Then
            textoCorto = IIf(IsDBNull(dbLector.Item("texcorto")) = True, "", dbLector.Item("texcorto"))
        End If
        Dim texto_normal As String = ""
        ' The same variable is reused for the header query. If this query returns no row, no
        ' header lines are added and the voucher opens with the blank line from 90.
        dbLector = _database.ConsultaBD_DataTableReader(Strings.AGG_Imprimir_Tabla_Codigos_Qry_textos_cab_secundario)


        If dbLector.Read() Then
            Dim esSecundario As Boolean = dbLector.Item("secur")
            ' All eight header columns follow one pattern: DBNull becomes "", the value passes
            ' through AddTextoOnOffNuevo, and only a non-empty result is centered and added as its
            ' own line. Missing columns therefore leave no gaps, and the column order fixes the
            ' print order.
            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textor")) = True, "", dbLector.Item("textor")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine
            End If

            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textorapido")) = True, "", dbLector.Item("textorapido")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine
            End If

            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textorapido2")) = True, "", dbLector.Item("textorapido2")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine
            End If

            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textorapido3")) = True, "", dbLector.Item("textorapido3")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine
            End If

            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textorapido4")) = True, "", dbLector.Item("textorapido4")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine
            End If


            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textorapido5")) = True, "", dbLector.Item("textorapido5")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine

            End If

            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textorapirecom")) = True, "", dbLector.Item("textorapirecom")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine

            End If

            texto_normal = (AddTextoOnOffNuevo((IIf(IsDBNull(dbLector.Item("textorapido6")) = True, "", dbLector.Item("textorapido6")))))
            If texto_normal <> "" Then
                texto_normal = TextoCentro(texto_normal, numCaracteres)
                texto += texto_normal + vbNewLine

            End If
        End If

        dbLector.Close()
        texto += vbNewLine

        texto += TextoCentro(Strings.IMP_Recordatorio_vale, numCaracteres) + vbNewLine
        ' m1 is kept in a variable because its length sets the width of the discount frame at 99,
        ' and it is printed again at 103. The discount value thus sits between mirrored label
        ' lines.
        Dim m1 As String = Strings.IMP_solo_un_uso
        texto += TextoCentro(m1, numCaracteres) + vbNewLine
        Dim m2 As String = Strings.IMP_descuento_vale
        texto += TextoCentro(m2, numCaracteres) + vbNewLine
        Dim dto As String
        dto = descuento 'Antes le pasabamos 20...pero ahora le pasaremos el valor introducido por el usuario
        ' The value is centered in a narrower field, wrapped in the decoration constant, and then
        ' centered in the full width. For example, if m1 has 20 characters and the constant is 4,
        ' the value is padded within 16 characters first.
        dto = TextoCentro(dto, m1.Length - Strings.AGP_Imprimir_ValeDto_Long_NumeroDeco)
        dto = Strings.AGP_Papel_Guion_Simple + dto + Strings.AGP_Papel_Guion_Simple
        texto += TextoCentro(dto, numCaracteres) + vbNewLine 'AQUI LE PONEMOS EL VALOR DE DTO EN DECORADO
        texto += TextoCentro(Strings.IMP_descuento_vale, numCaracteres) + vbNewLine
        texto += TextoCentro(m1, numCaracteres) + vbNewLine
        ' The voucher number is appended directly after the constant text, with no separator added
        ' here.
        texto += TextoCentro(Strings.AGG_Imprimir_String_cod_letra_valido_hasta_text + numvale, numCaracteres) + vbNewLine


        'Leeemos los textos secundarios del final
        Dim obs As String = ObtenerObsFinalesValeDescuento()
        ' Empty observations select the built-in closing block. Otherwise the observations are
        ' passed with the line width to CortarTextoLargo instead.
        If obs.Length = 0 Then
            texto += Strings.AGG_Imprimir_Tabla_Codigos_Qry_SQL_textos_caje_agg
            texto += Strings.AGG_Imprimir_Tabla_Codigos_Qry_textos_vale_titulo
            texto += Strings.AGG_Imprimir_Tabla_Codigos_Qry_textos_actividad + textoCorto + vbNewLine
            texto += vbNewLine
            ' CDbl throws on a non-numeric string, so the caller must pass a number. The
            ' minimum-purchase lines appear only when the amount is above zero; "0" skips them.
            If CDbl(minproxCompra) > 0 Then
                texto += Strings.AGG_Imprimir_Tabla_Codigos_cajeSQLagg
                texto += Strings.AGG_Imprimir_Tabla_Codigos_Qry_SQL_textos_label + minproxCompra + vbNewLine
                texto += vbNewLine
            End If
            texto += Strings.AGG_Imprimir_Tabla_Codigos_Qry_SQL_textos_caje_ctagg
        Else
            texto += CortarTextoLargo(numCaracteres, obs)
        End If

        texto += vbNewLine
        ' The date lines are added only when fechahasta is non-empty. The start date is today in
        ' the current culture's short format, and fechahasta is inserted as given, without
        ' parsing.
        If fechahasta.Length > 0 Then
            texto += Strings.AGG_Imprimir_String_Fecha_valedto
            ' The array holds eight elements but only six are filled. String.Concat treats the
            ' unset ones as empty, so the result is texto followed by the five date pieces.
            Dim campos(7) As String
            campos(0) = texto
            campos(1) = Strings.AGG_CodigoSQL_end_of_query
            campos(2) = Date.Now.ToShortDateString
            campos(3) = Strings.AGG_Imprimir_String_hasta_fecha
            campos(4) = fechahasta
            campos(5) = Strings.AGG_Imprimir_Tabla_Codigos_Qry_textos_caje
            texto = String.Concat(campos)
        End If
        Dim num_lineas As Integer = ObtenerNumLineasEnBlanco()
        ' The loop runs num_lineas + 1 times. For example, 3 adds four line breaks, and 0 still
        ' adds one.
        For i = 0 To num_lineas
            texto += vbNewLine
        Next

        Return texto

    End Function

#End Region
End Class
