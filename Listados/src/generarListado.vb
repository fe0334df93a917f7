' Builds a listing of stock modifications for the date range desde to hasta and stores it in
' listaResultado. A header query yields one row per modification, and for each of those rows a
' detail query yields its lines; each detail row becomes a DatosListados line, and extra lines are
' added for parked and damage amounts. The same pass runs twice, tagging lines with cdb.TextoA and
' then with cdb.TextoC, and each pass is followed by a count query that adds to Unidades. Totals
' per modification type are summed across both passes and then copied, with warehouse, company,
' filter and date labels, onto every line. The method reads class state it does not set: cdb,
' desde, hasta, formatoFecha, garantia, codigoVendedor, tipoVenta, alma, nomAlma, nomEmpr and
' filtroListado.
Partial Public Class GenerarListado


    ''' <summary>
    ''' The four type totals and Unidades are locals that are never reset between passes, so the
    ''' figures copied onto each line cover both the TextoA and the TextoC pass.
    ''' </summary>
    Public Sub CrearListadoModificaciones()
        ' Lines are gathered here in the order they are produced and handed to listaResultado only
        ' at the end, so a query that throws midway leaves listaResultado unchanged.
        Dim Lista As New List(Of DatosListados)
        Dim datos2 As DatosListados
        Dim datos3 As DatosListados
        Dim tabla, tabla2 As DataTableReader
        Dim Entradas As Double = 0
        Dim Salidas As Double = 0
        Dim Averia As Double = 0
        Dim AjusteInventario As Double = 0
        Dim Unidades As Long = 0

        Dim cadena, cadena2 As String
        Dim prefijo As String = ""
        Dim prefijoDetalle As String = ""
        ' Read once up front and later written to Texto30 on every line.
        Dim identificador As String = cdb.CampoIdentificador

        prefijo = ""
        prefijoDetalle = ""

        'Consultas datos normales
        cadena = "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & Format(desde, formatoFecha) & "" & Format(hasta, formatoFecha) & ""
        If garantia Then cadena = cadena.Replace(prefijo & "", "" & prefijo & "")
        ' The seller filter is appended only when codigoVendedor is 0 or greater; -1 or lower
        ' means no seller restriction.
        If codigoVendedor > -1 Then cadena = cadena & "" & prefijo & "" & CStr(codigoVendedor)
        ' The header row stays current for the whole inner loop, so each line mixes header fields
        ' from tabla with detail fields from tabla2.
        tabla = cdb.ConsultaBD_DataTableReader(cadena)
        While tabla.Read

            ' Worked out once per header row and copied into Texto23 of every detail line of that
            ' row.
            cadena2 = ObtenerTipoVenta(tipoVenta, CLng(tabla(cdb.CampoIdentificador)))
            'Busco los artículos modificados 
            cadena = "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & tabla(cdb.CampoDescripcionModif)
            ' cadena is overwritten with the detail query; the header query text is not needed
            ' again once its reader is open.
            tabla2 = cdb.ConsultaBD_DataTableReader(cadena)
            While tabla2.Read
                Dim sTipoIva As String
                ' A null header IVA type defaults to cdb.TextoMercaderia2, which sends the row
                ' into the positive-sign branch below.
                sTipoIva = CStr(IIf(IsDBNull(tabla(cdb.CampoTipoIva)), cdb.TextoMercaderia2, tabla(cdb.CampoTipoIva)))
                datos2 = New DatosListados
                datos2.Fecha3 = tabla(cdb.CampoFechaModif)
                ' Texto10 joins the modification description and the header identifier, with
                ' cdb.TextoPunto between them.
                datos2.Texto10 = CStr(tabla(cdb.CampoDescripcionModif) & cdb.TextoPunto & tabla(cdb.CampoIdentificador))
                datos2.Texto2 = CStr(IIf(IsDBNull(tabla(cdb.CampoCodArticulo)), cdb.TextoServicio, tabla(cdb.CampoCodArticulo)))
                ' The cdb.TipoArticulo type is displayed as cdb.TextoArticulos; any other type is
                ' shown as it is.
                datos2.Texto4 = CStr(IIf(sTipoIva = cdb.TipoArticulo, cdb.TextoArticulos, sTipoIva))
                ' Mid keeps at most the first 120 characters; shorter descriptions are kept whole.
                datos2.Texto3 = Mid(CStr(tabla2(cdb.CampoDescripcion)), 1, 120)


                ' Sign depends on the IVA type. With Cantidad 10 and CALCULO 2, a return in this
                ' branch gives Numerico2 8, Numerico3 2 and Numerico4 10. A non-return gives
                ' Numerico2 10 and Numerico4 12. The Else branch gives the same figures negated.
                If sTipoIva = cdb.TextoMercaderia2 Then
                    'Quantity
                    datos2.Numerico2 = tabla2(cdb.CampoCantidad) - tabla2("CALCULO")
                    'Price
                    datos2.Numerico3 = tabla2("CALCULO")
                    'Pvp
                    datos2.Numerico4 = tabla2(cdb.CampoCantidad)
                    ' In a single-line If, both statements after the colon belong to the
                    ' condition, so they run only for non-returns; Numerico3 keeps the CALCULO
                    ' value.
                    If tabla(cdb.CampoEsDevolucion) = False Then datos2.Numerico2 = tabla2(cdb.CampoCantidad) : datos2.Numerico4 = tabla2(cdb.CampoCantidad) + tabla2("CALCULO")
                Else
                    'Quantity
                    datos2.Numerico2 = -(tabla2(cdb.CampoCantidad) - tabla2("CALCULO"))
                    'Price
                    datos2.Numerico3 = -tabla2("CALCULO")
                    'Pvp
                    datos2.Numerico4 = -tabla2(cdb.CampoCantidad)
                    ' Negated counterpart of the non-return adjustment above, for example -10 and
                    ' -12 with Cantidad 10 and CALCULO 2.
                    If tabla(cdb.CampoEsDevolucion) = False Then datos2.Numerico2 = -tabla2(cdb.CampoCantidad) : datos2.Numerico4 = -(tabla2(cdb.CampoCantidad) + tabla2("CALCULO"))
                End If
                datos2.Texto5 = CStr(IIf(IsDBNull(tabla(cdb.CampoNumProveedor)), "", tabla(cdb.CampoNumProveedor)))
                datos2.Numerico20 = tabla(cdb.CampoIvaImportePv)
                datos2.Numerico21 = tabla(cdb.CampoEquivalencia)
                datos2.Texto6 = CStr(tabla(cdb.CampoCampoAux))
                ' Null lot, serial and model fields become empty text so the report gets strings
                ' rather than DBNull.
                datos2.Texto20 = IIf(IsDBNull(tabla(cdb.CampoNumLote)), "", tabla(cdb.CampoNumLote))
                datos2.Texto21 = IIf(IsDBNull(tabla(cdb.CampoNumSerie)), "", tabla(cdb.CampoNumSerie))
                datos2.Texto22 = IIf(IsDBNull(tabla(cdb.CampoModelo)), "", tabla(cdb.CampoModelo))
                ' A null detail IVA amount is stored as 0.
                datos2.Numerico22 = IIf(IsDBNull(tabla2(cdb.CampoIvaImporte)), 0, tabla2(cdb.CampoIvaImporte))
                datos2.Texto23 = cadena2
                datos2.Texto24 = cdb.TextoA
                Lista.Add(datos2)
                ' Kept as Object, so the comparisons below are late-bound.
                Dim tipo As Object = tabla2(cdb.CampoTipoModif)

                ' Each detail line's Numerico4 goes into at most one total, chosen by its
                ' modification type; a line whose type matches none of the four is listed but not
                ' counted.
                If tipo = cdb.TextoSalida Then
                    Salidas += datos2.Numerico4
                ElseIf tipo = cdb.TextoEntrada Then
                    Entradas += datos2.Numerico4
                ElseIf tipo = cdb.TextoAveria Then
                    Averia += datos2.Numerico4
                ElseIf tipo = cdb.TextoAjusteInventario Then
                    AjusteInventario += datos2.Numerico4
                End If

                ' The parked line is added only when the header's parked field is non-null and
                ' non-zero, and it is added once for every detail row of that header.
                If IsDBNull(tabla(cdb.CampoAparcado)) = False Then

                    If tabla(cdb.CampoAparcado) <> 0 Then
                        datos3 = New DatosListados
                        datos3.Fecha3 = tabla(cdb.CampoFechaModif)
                        datos3.Texto10 = tabla(cdb.CampoDescripcionModif)
                        datos3.Texto2 = CStr(IIf(IsDBNull(tabla(cdb.CampoCodArticulo)), cdb.TextoServicio, tabla(cdb.CampoCodArticulo)))
                        datos3.Texto4 = sTipoIva

                        Dim cantAparc As Double = tabla2(cdb.CampoCantidad)
                        ' For returns, the detail row's parked amount is subtracted from the
                        ' quantity first, so Cantidad 10 with 3 parked gives 7.
                        If tabla(cdb.CampoEsDevolucion) = True Then cantAparc = cantAparc - tabla2(cdb.CampoAparcado)
                        ' FuncIVA combines the detail IVA amount (0 if null) with the adjusted
                        ' quantity. The result fills both the price and total columns while the
                        ' quantity stays 0, and it is not added to any type total.
                        Dim importeIvaAparc As Double = FuncIVA(IIf(IsDBNull(tabla2(cdb.CampoIvaImporte)), 0, tabla2(cdb.CampoIvaImporte)), cantAparc)
                        ' Texto3 shows the formatted IVA amount placed between cdb.TextoBlanco and
                        ' cdb.TextoParentesis.
                        datos3.Texto3 = cdb.TextoBlanco + FormatDinamico(CStr(IIf(IsDBNull(tabla2(cdb.CampoIvaImporte)), 0, tabla2(cdb.CampoIvaImporte)))) + cdb.TextoParentesis
                        datos3.Numerico2 = 0
                        datos3.Numerico3 = importeIvaAparc
                        datos3.Numerico4 = importeIvaAparc
                        datos3.Texto5 = CStr(IIf(IsDBNull(tabla(cdb.CampoNumProveedor)), "", tabla(cdb.CampoNumProveedor)))
                        datos3.Numerico20 = tabla(cdb.CampoIvaImportePv)
                        datos3.Numerico21 = tabla(cdb.CampoEquivalencia)
                        datos3.Texto6 = CStr(tabla(cdb.CampoCampoAux))
                        Lista.Add(datos3)
                    End If

                End If

            End While
            ' The detail reader is closed before the next header row runs a new detail query.
            tabla2.Close()
            ' The damage line is added once per header row, after all of its detail lines, and
            ' only when the header damage field is non-null and non-zero. Its amount is not added
            ' to the Averia total, which sums detail lines only.
            If IsDBNull(tabla(cdb.CampoAveria)) = False Then
                If tabla(cdb.CampoAveria) <> 0 Then
                    datos3 = New DatosListados
                    datos3.Fecha3 = tabla(cdb.CampoFechaModif)
                    datos3.Texto10 = tabla(cdb.CampoDescripcionModif)
                    datos3.Texto2 = CStr(IIf(IsDBNull(tabla(cdb.CampoCodArticulo)), cdb.TextoServicio, tabla(cdb.CampoCodArticulo)))
                    datos3.Texto4 = CStr(IIf(IsDBNull(tabla(cdb.CampoTipoIva)), cdb.TextoMercaderia2, tabla(cdb.CampoTipoIva)))
                    ' Texto3 wraps the header's auxiliary field in the same blank and parenthesis
                    ' text used for parked lines.
                    datos3.Texto3 = CStr(cdb.TextoBlanco & tabla(cdb.CampoCampoAux) & cdb.TextoParentesis)
                    datos3.Numerico2 = 0
                    datos3.Numerico3 = tabla(cdb.CampoAveria)
                    datos3.Numerico4 = tabla(cdb.CampoAveria)
                    datos3.Texto5 = CStr(IIf(IsDBNull(tabla(cdb.CampoNumProveedor)), "", tabla(cdb.CampoNumProveedor)))
                    datos3.Numerico20 = tabla(cdb.CampoIvaImportePv)
                    datos3.Numerico21 = tabla(cdb.CampoEquivalencia)
                    datos3.Texto6 = CStr(tabla(cdb.CampoCampoAux))
                    Lista.Add(datos3)
                End If
            End If
        End While

        ' Count query for the first pass. Only its first row is read; a null count adds 0, and an
        ' empty result adds nothing.
        cadena = "" & prefijo & "" & prefijo & "" & prefijo & "" & Format(desde, formatoFecha) & "" & Format(hasta, formatoFecha) & ""
        If garantia Then cadena = cadena.Replace(prefijo & "", "" & prefijo & "")
        If codigoVendedor > -1 Then cadena = cadena & "" & prefijo & "" & CStr(codigoVendedor)
        tabla = cdb.ConsultaBD_DataTableReader(cadena)
        If tabla.Read Then Unidades = Unidades + IIf(IsDBNull(tabla(cdb.CampoContador)), 0, tabla(cdb.CampoContador))

        ' The prefixes are cleared again before the second pass builds its queries.
        prefijo = ""
        prefijoDetalle = ""
        ' The second pass repeats the first pass's logic on its own queries. Its lines differ only
        ' in being tagged cdb.TextoC in Texto24, and they add to the same totals.
        cadena = "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & prefijo & "" & Format(desde, formatoFecha) & "" & Format(hasta, formatoFecha) & ""
        If garantia Then cadena = cadena.Replace(prefijo & "", "" & prefijo & "")
        If codigoVendedor > -1 Then cadena = cadena & "" & prefijo & "" & CStr(codigoVendedor)
        tabla = cdb.ConsultaBD_DataTableReader(cadena)
        While tabla.Read

            cadena2 = ObtenerTipoVenta(tipoVenta, CLng(tabla(cdb.CampoIdentificador)))
            'Busco los artículos modificados 
            cadena = "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & prefijoDetalle & "" & tabla(cdb.CampoDescripcionModif)
            tabla2 = cdb.ConsultaBD_DataTableReader(cadena)
            While tabla2.Read
                Dim sTipoIva As String
                sTipoIva = CStr(IIf(IsDBNull(tabla(cdb.CampoTipoIva)), cdb.TextoMercaderia2, tabla(cdb.CampoTipoIva)))
                datos2 = New DatosListados
                datos2.Fecha3 = tabla(cdb.CampoFechaModif)
                datos2.Texto10 = CStr(tabla(cdb.CampoDescripcionModif) & cdb.TextoPunto & tabla(cdb.CampoIdentificador))
                datos2.Texto2 = CStr(IIf(IsDBNull(tabla(cdb.CampoCodArticulo)), cdb.TextoServicio, tabla(cdb.CampoCodArticulo)))
                datos2.Texto4 = CStr(IIf(sTipoIva = cdb.TipoArticulo, cdb.TextoArticulos, sTipoIva))
                datos2.Texto3 = Mid(CStr(tabla2(cdb.CampoDescripcion)), 1, 120)


                If sTipoIva = cdb.TextoMercaderia2 Then
                    'Quantity
                    datos2.Numerico2 = tabla2(cdb.CampoCantidad) - tabla2("CALCULO")
                    'Price
                    datos2.Numerico3 = tabla2("CALCULO")
                    'Pvp
                    datos2.Numerico4 = tabla2(cdb.CampoCantidad)
                    If tabla(cdb.CampoEsDevolucion) = False Then datos2.Numerico2 = tabla2(cdb.CampoCantidad) : datos2.Numerico4 = tabla2(cdb.CampoCantidad) + tabla2("CALCULO")
                Else
                    'Quantity
                    datos2.Numerico2 = -(tabla2(cdb.CampoCantidad) - tabla2("CALCULO"))
                    'Price
                    datos2.Numerico3 = -tabla2("CALCULO")
                    'Pvp
                    datos2.Numerico4 = -tabla2(cdb.CampoCantidad)
                    If tabla(cdb.CampoEsDevolucion) = False Then datos2.Numerico2 = -tabla2(cdb.CampoCantidad) : datos2.Numerico4 = -(tabla2(cdb.CampoCantidad) + tabla2("CALCULO"))
                End If
                datos2.Texto5 = CStr(IIf(IsDBNull(tabla(cdb.CampoNumProveedor)), "", tabla(cdb.CampoNumProveedor)))
                datos2.Numerico20 = tabla(cdb.CampoIvaImportePv)
                datos2.Numerico21 = tabla(cdb.CampoEquivalencia)
                datos2.Texto6 = CStr(tabla(cdb.CampoCampoAux))
                datos2.Texto20 = IIf(IsDBNull(tabla(cdb.CampoNumLote)), "", tabla(cdb.CampoNumLote))
                datos2.Texto21 = IIf(IsDBNull(tabla(cdb.CampoNumSerie)), "", tabla(cdb.CampoNumSerie))
                datos2.Texto22 = IIf(IsDBNull(tabla(cdb.CampoModelo)), "", tabla(cdb.CampoModelo))
                datos2.Numerico22 = IIf(IsDBNull(tabla2(cdb.CampoIvaImporte)), 0, tabla2(cdb.CampoIvaImporte))
                datos2.Texto23 = cadena2
                ' This tag separates second-pass lines from the cdb.TextoA lines of the first
                ' pass.
                datos2.Texto24 = cdb.TextoC
                Lista.Add(datos2)
                Dim tipo As Object = tabla2(cdb.CampoTipoModif)

                If tipo = cdb.TextoSalida Then
                    Salidas += datos2.Numerico4
                ElseIf tipo = cdb.TextoEntrada Then
                    Entradas += datos2.Numerico4
                ElseIf tipo = cdb.TextoAveria Then
                    Averia += datos2.Numerico4
                ElseIf tipo = cdb.TextoAjusteInventario Then
                    AjusteInventario += datos2.Numerico4
                End If

                If IsDBNull(tabla(cdb.CampoAparcado)) = False Then

                    If tabla(cdb.CampoAparcado) <> 0 Then
                        datos3 = New DatosListados
                        datos3.Fecha3 = tabla(cdb.CampoFechaModif)
                        datos3.Texto10 = tabla(cdb.CampoDescripcionModif)
                        datos3.Texto2 = CStr(IIf(IsDBNull(tabla(cdb.CampoCodArticulo)), cdb.TextoServicio, tabla(cdb.CampoCodArticulo)))
                        datos3.Texto4 = sTipoIva

                        Dim cantAparc As Double = tabla2(cdb.CampoCantidad)
                        If tabla(cdb.CampoEsDevolucion) = True Then cantAparc = cantAparc - tabla2(cdb.CampoAparcado)
                        Dim importeIvaAparc As Double = FuncIVA(IIf(IsDBNull(tabla2(cdb.CampoIvaImporte)), 0, tabla2(cdb.CampoIvaImporte)), cantAparc)
                        datos3.Texto3 = cdb.TextoBlanco + FormatDinamico(CStr(IIf(IsDBNull(tabla2(cdb.CampoIvaImporte)), 0, tabla2(cdb.CampoIvaImporte)))) + cdb.TextoParentesis
                        datos3.Numerico2 = 0
                        datos3.Numerico3 = importeIvaAparc
                        datos3.Numerico4 = importeIvaAparc
                        datos3.Texto5 = CStr(IIf(IsDBNull(tabla(cdb.CampoNumProveedor)), "", tabla(cdb.CampoNumProveedor)))
                        datos3.Numerico20 = tabla(cdb.CampoIvaImportePv)
                        datos3.Numerico21 = tabla(cdb.CampoEquivalencia)
                        datos3.Texto6 = CStr(tabla(cdb.CampoCampoAux))
                        Lista.Add(datos3)
                    End If

                End If

            End While
            tabla2.Close()
            If IsDBNull(tabla(cdb.CampoAveria)) = False Then
                If tabla(cdb.CampoAveria) <> 0 Then
                    datos3 = New DatosListados
                    datos3.Fecha3 = tabla(cdb.CampoFechaModif)
                    datos3.Texto10 = tabla(cdb.CampoDescripcionModif)
                    datos3.Texto2 = CStr(IIf(IsDBNull(tabla(cdb.CampoCodArticulo)), cdb.TextoServicio, tabla(cdb.CampoCodArticulo)))
                    datos3.Texto4 = CStr(IIf(IsDBNull(tabla(cdb.CampoTipoIva)), cdb.TextoMercaderia2, tabla(cdb.CampoTipoIva)))
                    datos3.Texto3 = CStr(cdb.TextoBlanco & tabla(cdb.CampoCampoAux) & cdb.TextoParentesis)
                    datos3.Numerico2 = 0
                    datos3.Numerico3 = tabla(cdb.CampoAveria)
                    datos3.Numerico4 = tabla(cdb.CampoAveria)
                    datos3.Texto5 = CStr(IIf(IsDBNull(tabla(cdb.CampoNumProveedor)), "", tabla(cdb.CampoNumProveedor)))
                    datos3.Numerico20 = tabla(cdb.CampoIvaImportePv)
                    datos3.Numerico21 = tabla(cdb.CampoEquivalencia)
                    datos3.Texto6 = CStr(tabla(cdb.CampoCampoAux))
                    Lista.Add(datos3)
                End If
            End If
        End While

        ' Count for the second pass, added to the same Unidades as the first pass's count.
        cadena = "" & prefijo & "" & prefijo & "" & prefijo & "" & Format(desde, formatoFecha) & "" & Format(hasta, formatoFecha) & ""
        If garantia Then cadena = cadena.Replace(prefijo & "", "" & prefijo & "")
        If codigoVendedor > -1 Then cadena = cadena & "" & prefijo & "" & CStr(codigoVendedor)
        tabla = cdb.ConsultaBD_DataTableReader(cadena)
        If tabla.Read Then Unidades = Unidades + IIf(IsDBNull(tabla(cdb.CampoContador)), 0, tabla(cdb.CampoContador))


        'Recorro los resultados para corregir el identificador almacén
        For Each datos2 In Lista
            ' Every line, whether detail, parked or damage, gets the same labels and grand totals,
            ' so any line can supply the report header.
            datos2.Texto35 = alma
            datos2.Texto34 = nomAlma
            datos2.Texto33 = nomEmpr
            datos2.Texto30 = identificador
            datos2.Texto31 = filtroListado
            ' The date labels use the current culture's short date format, whereas the query text
            ' used formatoFecha.
            datos2.Texto36 = desde.ToShortDateString
            datos2.Texto37 = hasta.ToShortDateString
            datos2.Numerico13 = Entradas
            datos2.Numerico14 = Salidas
            datos2.Numerico9 = Averia
            datos2.Numerico19 = AjusteInventario
            datos2.Numerico17 = Unidades
        Next


        ' Replaces any earlier listaResultado rather than appending to it.
        listaResultado = Lista
    End Sub


End Class
