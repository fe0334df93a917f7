' Builds the text blocks of a printed sales ticket for a column of fixed character width. The
' blocks are a comment section from lineamiento rows, label-and-value lines for a code, series and
' number lines, a wrapped invoice description, and a header with the company name and address.
' Most methods read from the database through BD.ConsultaBD_DataTableReader, close the reader when
' done, and return a string in which every line ends in ConstanteSaltoDeLinea. The column width is
' passed into each method, while the class-level _HabilitarDoubleWidth flag changes how value
' lines are padded.
Partial Public Class ImprimirVF_T

    Dim _CantidadDecimalesSubTotales As Integer
    ''' <summary>
    ''' When True, FormatearLineaEnColumnas pads values to the length of LineaCantidad1DL and
    ''' prefixes a quantity. Otherwise it pads to the length of LineaCantidad2DL plus one leading
    ''' space.
    ''' </summary>
    Dim _HabilitarDoubleWidth As Boolean

    ''' <summary>
    ''' Starts from the escaped reminder text and appends every non-blank header lineamiento row,
    ''' then a blank line. It then adds the first row of each of four detail queries, then the date
    ''' and descriptions, then the entity substitution, and ends with a separator and the
    ''' PrintReportSerial output.
    ''' </summary>
    Private Function ImprimirLineaComentario(_CantidadCaracteresPorColumnaReporteVentas As Int32, _FacturaVenta10D As Long, _FechaEmision As Date, _DescripcionAbreviada As String, _DescripcionEmpresa As String, _DescripcionEntidad As String) As String
        Dim _Comentario As String = Escape_serialPrinter(ConstantesBD.RecordatorioTicketOriginal, _CantidadCaracteresPorColumnaReporteVentas)
        'Verificar si los comentarios contienen datos o esta vacio
        Dim _Reader As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(ConstantesBD.sqlLineamientoFacturaCabecera)
        While _Reader.Read
            Dim _TextoComentario As String = Escape_serialPrinter(_Reader(ConstantesBD.CampoLineamiento), _CantidadCaracteresPorColumnaReporteVentas)
            ' Rows that are blank after trimming are dropped, so the ticket gets no empty lines
            ' from them.
            If Trim(_TextoComentario).Length > 0 Then
                _Comentario += _TextoComentario + ConstanteSaltoDeLinea
            End If
        End While
        _Reader.Close()
        ' This extra line break separates the header lineamientos from the detail lineamientos.
        _Comentario += ConstanteSaltoDeLinea
        _Reader = BD.ConsultaBD_DataTableReader(ConstantesBD.SqlLineamientoFacturaDetalle1)
        ' Only the first row of each detail query is used. A null value, or text that formats to
        ' blank, adds nothing. The four blocks are identical except for the query.
        If _Reader.Read Then
            If Not IsDBNull(_Reader(ConstantesBD.CampoLineamiento)) Then
                Dim _TextoComentario As String = FormatearLineamientoFactura(_Reader(ConstantesBD.CampoLineamiento), _FacturaVenta10D, 2, False, False, False)
                If _TextoComentario.Trim.Length > 0 Then
                    _Comentario += _TextoComentario + ConstanteSaltoDeLinea
                End If
            End If
        End If
        _Reader.Close()
        _Reader = BD.ConsultaBD_DataTableReader(ConstantesBD.SqlLineamientoFacturaDetalle2)
        If _Reader.Read Then
            If Not IsDBNull(_Reader(ConstantesBD.CampoLineamiento)) Then
                Dim _TextoComentario As String = FormatearLineamientoFactura(_Reader(ConstantesBD.CampoLineamiento), _FacturaVenta10D, 2, False, False, False)
                If _TextoComentario.Trim.Length > 0 Then
                    _Comentario += _TextoComentario + ConstanteSaltoDeLinea
                End If
            End If
        End If
        _Reader.Close()
        _Reader = BD.ConsultaBD_DataTableReader(ConstantesBD.SqlLineamientoFacturaDetalle3)
        If _Reader.Read Then
            If Not IsDBNull(_Reader(ConstantesBD.CampoLineamiento)) Then
                Dim _TextoComentario As String = FormatearLineamientoFactura(_Reader(ConstantesBD.CampoLineamiento), _FacturaVenta10D, 2, False, False, False)
                If _TextoComentario.Trim.Length > 0 Then
                    _Comentario += _TextoComentario + ConstanteSaltoDeLinea
                End If
            End If
        End If
        _Reader.Close()
        _Reader = BD.ConsultaBD_DataTableReader(ConstantesBD.SqlLineamientoFacturaDetalle4)
        If _Reader.Read Then
            If Not IsDBNull(_Reader(ConstantesBD.CampoLineamiento)) Then
                Dim _TextoComentario As String = FormatearLineamientoFactura(_Reader(ConstantesBD.CampoLineamiento), _FacturaVenta10D, 2, False, False, False)
                If _TextoComentario.Trim.Length > 0 Then
                    _Comentario += _TextoComentario + ConstanteSaltoDeLinea
                End If
            End If
        End If
        _Reader.Close()
        ' ToShortDateString follows the current culture's short date pattern, so the printed date
        ' format depends on machine settings.
        _Comentario += LineaSeparadoraCortaSimple + _
                       "Fecha de Emision: " + _FechaEmision.ToShortDateString + ConstanteSaltoDeLinea
        _Comentario += "Descrip. Abrev.: " + _DescripcionAbreviada + ConstanteSaltoDeLinea
        _Comentario += "Descrip.: " + _DescripcionEmpresa + ConstanteSaltoDeLinea
        ' The replacement runs after the date and description lines are appended, so the marker is
        ' replaced in all of them with the entity wrapped in bold on/off codes. The separator and
        ' report lines added afterward are not affected.
        _Comentario = Replace(_Comentario, ConstanteMarcaEntidad, (ConstantesAnularSaltarComa + ConstanteNegrita + " ") + _DescripcionEntidad + (" " + ConstantesAnularNegrita + ConstantesAnularSaltarUn))
        _Comentario += LineaSeparadoraCortaSimple
        _Comentario += PrintReportSerial(_CantidadCaracteresPorColumnaReporteVentas) + ConstanteSaltoDeLinea
        Return _Comentario
    End Function

    ''' <summary>
    ''' For a code of zero or more, each matching row becomes one line with the label on the left
    ''' and the value on the right, together filling the column width. A negative code produces one
    ''' error line instead.
    ''' </summary>
    Private Function FormatearLineaEnColumnas(_CantidadCaracteresPorColumnaReporteVentas As Int32, _Codigo As Int32, _CantidadDecimalNumerosFormateados As Int32, _UsarCodigoReferencia As Boolean, Optional _UsarCodigoExterno As Boolean = False) As String
        Dim _CadenaRetorno As String = ""
        If _Codigo > -1 Then
            ' The internal-code filter is the default. A reference overrides it, and because the
            ' external check runs last, external wins when both flags are True.
            Dim _Condicion As String = ConstantesBD.filtroSql_CODIGO
            Dim _TipoCodigoCondicion As String = ConstantesBD.filtroSql_CODIGO_INTERNO
            If _UsarCodigoReferencia = True Then
                _Condicion = ConstantesBD.filtroSql_CODIGO_REFERENCIA
                _TipoCodigoCondicion = ConstantesBD.filtroSql_CODIGO_ORIGINAL
            End If
            If _UsarCodigoExterno = True Then
                _Condicion = ConstantesBD.CampoDescripcionEntidad
                _TipoCodigoCondicion = ConstantesBD.filtroSql_CODIGO_EXTERNO
            End If
            'Traer el valor de la columna
            Dim _Reader As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(ConstantesBD.SqlReporteVentaDesdeTablaDescripcionGeneral + _Condicion + ConstantesBD.filtroSql_Y_IndicadorActivo + _TipoCodigoCondicion + ConstantesBD.filtroSql_Y_DescripcionLineamiento + CStr(_Codigo))
            While _Reader.Read
                Dim _Valor As String = FormatNumber(_Reader(ConstantesBD.CampoValor), _CantidadDecimalNumerosFormateados, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                If _UsarCodigoReferencia = True Then
                    _Valor = ConstantePrefijoReferencia + _Valor
                End If
                ' Example for the single-width branch: if LineaCantidad2DL is 10 characters and
                ' the value is "12.50", five spaces are added on the left, then one more, giving
                ' 11 characters. The double-width branch prefixes the unpadded formatted quantity
                ' instead.
                If _HabilitarDoubleWidth = True Then
                    While _Valor.Length < ConstantesBD.LineaCantidad1DL.Length
                        _Valor = ConstanteEspacioLibre + _Valor
                    End While
                    _Valor = FormatNumber(_Reader(ConstantesBD.CampoCantidad), _CantidadDecimalNumerosFormateados, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) + _Valor
                Else
                    While _Valor.Length < ConstantesBD.LineaCantidad2DL.Length
                        _Valor = ConstanteEspacioLibre + _Valor
                    End While
                    _Valor = ConstanteEspacioLibre + _Valor
                End If
                ' These symbol checks replace the padded value entirely, so discount, payment and
                ' no-value rows lose their amount and quantity. The label width is then computed
                ' from the replacement's length.
                If _Reader(ConstantesBD.CampoSimbolo) = ConstanteDescuento2 Or _Reader(ConstantesBD.CampoSimbolo) = ConstanteDescuento Then
                    _Valor = ConstanteStringMenos
                End If
                If _Reader(ConstantesBD.CampoSimbolo) = ConstantePago Or _Reader(ConstantesBD.CampoSimbolo) = ConstantePagoDev Then
                    _Valor = ConstanteStringPago
                End If
                If _Reader(ConstantesBD.CampoSimbolo) = ConstanteSimboloSinValor Then
                    _Valor = ""
                End If
                Dim _Etiqueta As String = _Reader(ConstantesBD.CampoDescripcionVenta) & ConstanteEspacioLibre & _Reader(ConstantesBD.CampoEliminar)
                If _UsarCodigoReferencia = True Then
                    _Etiqueta = ConstantePrefijoReferencia + _Etiqueta
                End If
                ' Example: width 32 and an 11-character value leave 21 characters for the label. A
                ' 25-character label is cut to 32-11-3=18 characters plus PuntosSuspensivos. When
                ' that calculation is not positive, 10 characters are kept instead.
                If _Etiqueta.Length > _CantidadCaracteresPorColumnaReporteVentas - _Valor.Length Then
                    Dim _Longitud As Integer = 10
                    If (_CantidadCaracteresPorColumnaReporteVentas - _Valor.Length - 3) > 0 Then
                        _Longitud = _CantidadCaracteresPorColumnaReporteVentas - _Valor.Length - 3
                    End If
                    _Etiqueta = _Etiqueta.Substring(0, _Longitud) + PuntosSuspensivos
                Else
                    ' A shorter label is padded on the right until label plus value exactly fill
                    ' the column.
                    While _Etiqueta.Length < _CantidadCaracteresPorColumnaReporteVentas - _Valor.Length
                        _Etiqueta = _Etiqueta + ConstanteEspacioLibre
                    End While
                End If
                _Valor = _Etiqueta + _Valor
                _CadenaRetorno += _Valor + ConstanteSaltoDeLinea
            End While
            _Reader.Close()
        Else
            ' The error line mirrors the normal layout. ConstanteNull is padded like a value,
            ' ConstanteSimboloErrores takes the place of the quantity in double width, and the
            ' label is padded but never truncated.
            Dim _Valor As String = ConstanteNull
            If _HabilitarDoubleWidth = True Then
                While _Valor.Length < ConstantesBD.LineaCantidad1DL.Length
                    _Valor = ConstanteEspacioLibre + _Valor
                End While
                _Valor = ConstanteSimboloErrores + _Valor
            Else
                While _Valor.Length < ConstantesBD.LineaCantidad2DL.Length
                    _Valor = ConstanteEspacioLibre + _Valor
                End While
            End If
            Dim _Etiqueta As String = ConstanteEtiquetaErrores
            While _Etiqueta.Length < _CantidadCaracteresPorColumnaReporteVentas - _Valor.Length
                _Etiqueta = _Etiqueta + ConstanteEspacioLibre
            End While
            _Valor = _Etiqueta + _Valor
            _CadenaRetorno += _Valor + ConstanteSaltoDeLinea
        End If
        Return _CadenaRetorno
    End Function

    ''' <summary>
    ''' Writes each list entry on its own line, in list order, followed by the PrintReportSerial
    ''' output. An empty list produces only that last line.
    ''' </summary>
    Private Function ColocarCadenaCodigoIdentificador(_CantidadCaracteresPorColumnaReporteVentas As Int32, _Cadena As List(Of String)) As String
        Dim _CadenaRetorno As String = ""
        For Each _Fila As String In _Cadena
            _CadenaRetorno += _Fila + ConstanteSaltoDeLinea
        Next
        _CadenaRetorno += PrintReportSerial(_CantidadCaracteresPorColumnaReporteVentas) + ConstanteSaltoDeLinea
        Return _CadenaRetorno
    End Function

    ''' <summary>
    ''' Starts from the defaults "Numero" and "Factura". Rows with the series symbol append to the
    ''' first and all other rows append to the second. With no rows, only the defaults are returned.
    ''' </summary>
    Private Function FormatearSerieAnexa(_CantidadCaracteresPorColumnaReporteVentas As Int32, _FacturaVenta10D As Long) As String
        Dim _CadenaRetorno As String = ""
        Dim _DescripcionAbreviada As String = "Numero"
        Dim _DescripcionEmpresa As String = "Factura"
        ' This local query string hides the ConstantesBD member of the same name and filters
        ' directly by the invoice code.
        Dim SqlReporteVentaDesdeTablaDescripcionGeneral = "SELECT descripcion_abreviada, descripcion FROM " + TablasBDFacturacionElectronica.DescripcionGeneral + " WHERE cod_descripcion_general = " + CStr(_FacturaVenta10D)
        Dim _Reader As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(SqlReporteVentaDesdeTablaDescripcionGeneral)
        While _Reader.Read
            If _Reader(ConstantesBD.CampoSimbolo) = ConstanteSimboloSerie Then
                ' The value is appended with no separator, so it is joined directly to the
                ' existing text.
                _DescripcionAbreviada = _DescripcionAbreviada & _Reader(ConstantesBD.CampoDescripcionEmpresa)
            Else
                _DescripcionEmpresa = _DescripcionEmpresa & _Reader(ConstantesBD.CampoDescripcionEmpresa)
            End If
        End While
        _Reader.Close()
        _CadenaRetorno += _DescripcionAbreviada + ConstanteSaltoDeLinea
        _CadenaRetorno += _DescripcionEmpresa + ConstanteSaltoDeLinea
        Return _CadenaRetorno
    End Function

    Private Function FormatearDescripcionFactura(_CantidadCaracteresPorColumnaReporteVentas As Int32, _FacturaVenta10D As Long) As String
        Dim _CadenaRetorno As String = ""
        _CadenaRetorno = PrintReportSerial(_CantidadCaracteresPorColumnaReporteVentas) + ConstanteSaltoDeLinea
        _CadenaRetorno += ConstanteTituloDescripcionFactura
        Dim _Cadena As String = ""
        Dim _Sql As String = ConstantesBD.SqlDescripcionFactura + CStr(_FacturaVenta10D) + ConstantesBD.filtroSql_OrdenDescripcion
        Dim _Reader As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(_Sql)
        ' Each row overwrites _Cadena, so only the last row in the query's order is printed. No
        ' rows leaves an empty string and prints one blank line.
        While _Reader.Read
            _Cadena = _Reader(ConstantesBD.CampoDescripcionEmpresa) & ConstanteSeparadorDescripcion & _Reader(ConstantesBD.CampoDescripcionAbreviada)
        End While
        _Reader.Close()

        ' Mid is 1-based and Substring is 0-based, hence the _Tamaño - 1. Example: width 32 and 70
        ' characters give chunks 1-32 and 33-64, then the remaining 6 characters; _Tamaño becomes
        ' 71 and the loop ends. Chunks can split words.
        Dim _Tamaño As Integer = 1
        If _Cadena.Length > _CantidadCaracteresPorColumnaReporteVentas Then
            _CadenaRetorno += Mid(_Cadena, _Tamaño, _CantidadCaracteresPorColumnaReporteVentas) + ConstanteSaltoDeLinea
            _Tamaño = _CantidadCaracteresPorColumnaReporteVentas + 1
            While _Tamaño <= _Cadena.Length
                If (_Cadena.Substring(_Tamaño - 1).Length > _CantidadCaracteresPorColumnaReporteVentas) Then
                    _CadenaRetorno += Mid(_Cadena, _Tamaño, _CantidadCaracteresPorColumnaReporteVentas) + ConstanteSaltoDeLinea
                    _Tamaño = _Tamaño + _CantidadCaracteresPorColumnaReporteVentas
                Else
                    _CadenaRetorno += _Cadena.Substring(_Tamaño - 1) + ConstanteSaltoDeLinea
                    _Tamaño = _Cadena.Length + 1
                End If
            End While
        Else
            _CadenaRetorno += _Cadena + ConstanteSaltoDeLinea
        End If
        ' Adds NumeroLineasDeGastoDePapel blank lines. A count of zero or less adds none, because
        ' the For loop does not run.
        Dim NumeroLineasGastoPapel = NumeroLineasDeGastoDePapel()
        For counter = 1 To NumeroLineasGastoPapel
            _CadenaRetorno += ConstanteSaltoDeLinea
        Next
        Return _CadenaRetorno
    End Function

    ''' <summary>
    ''' Has no As clause, so the declared return type is Object even though a String is built. The
    ''' output is the company name wrapped to the column width, the centered address, a separator,
    ''' and blank paper lines.
    ''' </summary>
    Private Function RedomdearNombrePrincipal(_CantidadCaracteresPorColumnaReporteVentas As Int32)
        Dim _CadenaRetorno As String = ""
        Dim Texto As String = ""
        Dim _Reader As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(ConstantesBD.sqlRazonSocial)
        ' Only the first row is read. With no row, Texto stays empty and a single blank line is
        ' printed.
        If _Reader.Read Then
            Texto = _Reader(ConstantesBD.CampoEmpresa)
        End If
        _Reader.Close()

        ' Uses the same chunked wrapping as FormatearDescripcionFactura, cutting the name every
        ' column-width characters.
        Dim Tamaño As Integer = 1
        If Texto.Length > _CantidadCaracteresPorColumnaReporteVentas Then
            _CadenaRetorno += Mid(Texto, Tamaño, _CantidadCaracteresPorColumnaReporteVentas) + ConstanteSaltoDeLinea
            Tamaño = _CantidadCaracteresPorColumnaReporteVentas + 1
            While Tamaño <= Texto.Length
                If (Texto.Substring(Tamaño - 1).Length > _CantidadCaracteresPorColumnaReporteVentas) Then
                    _CadenaRetorno += Mid(Texto, Tamaño, _CantidadCaracteresPorColumnaReporteVentas) + ConstanteSaltoDeLinea
                    Tamaño = Tamaño + _CantidadCaracteresPorColumnaReporteVentas
                Else
                    _CadenaRetorno += Texto.Substring(Tamaño - 1) + ConstanteSaltoDeLinea
                    Tamaño = Texto.Length + 1
                End If
            End While
        Else
            _CadenaRetorno += Texto + ConstanteSaltoDeLinea
        End If

        Dim Direccion As String = ""
        Dim _ReaderDireccion As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(ConstantesBD.sqlDireccion)
        ' An address that is missing leaves Direccion empty before it is passed to AlinearTexto
        ' for centering.
        If _ReaderDireccion.Read Then
            Direccion = _ReaderDireccion(ConstantesBD.CampoDireccion)
        End If
        _ReaderDireccion.Close()
        _CadenaRetorno += AlinearTexto(Direccion, _CantidadCaracteresPorColumnaReporteVentas, False, HorizontalAlignment.Center)
        _CadenaRetorno += LineaSeparadoraCortaSimple

        ' Trailing blank lines come from the same NumeroLineasDeGastoDePapel count as the invoice
        ' description block.
        Dim NumeroLineasGastoPapel = NumeroLineasDeGastoDePapel()
        For counter = 1 To NumeroLineasGastoPapel
            _CadenaRetorno += ConstanteSaltoDeLinea
        Next
        Return _CadenaRetorno
    End Function
End Class
