' Builds the plain-text kitchen order ticket for the current transaction and cash register, and
' records the dispatch in the database as it goes. It reads the kitchen-order header row, and only
' when that row exists and carries a parent invoice id above zero does it add the heading, the
' settings-driven separator, the detail lines with their complements, the customer line and the
' footer. While walking the detail lines it writes one tbEnvioCocina row, one tbDetalleEnvioCocina
' row per line with a non-zero net quantity, the sent quantity on the line table and the dispatch
' id on pending complements. It relies on shared state such as conn, gNumeroTransaccion,
' gNumeroCaja and the printer line width being set beforehand, and it can overwrite
' gCodigoNegocio. Without a qualifying header row it returns an empty string.
Imports FacturacionElectronicaPV.FE_Funciones


Partial Public Class ImprimirVF_R

    Private Function ObtenerTextoComandaCocina() As String

        ' Accumulates the whole ticket; every section below appends to it, and nothing is appended
        ' outside the header check, so the empty value is what callers get when no kitchen order
        ' exists.
        Dim strTextoComanda As String = ""

        ' bucamos si se mandaron pedidos a cocina
        Dim strConsulta As String = ModuloGeneral.SQL_ComandaCocina_CAB & " " & gNumeroTransaccion & " AND iNumeroCaja = " & CStr(gNumeroCaja)
        ' The transaction number is appended straight after the header query prefix, so that
        ' prefix must end in a comparison that expects this value.
        Dim dtrComandaCocinaCAB As DataTableReader = conn.ConsultaBD_DataTableReader(strConsulta)

        If dtrComandaCocinaCAB.Read() Then

            ' A null parent invoice id becomes -1, which fails the test below, so such a header
            ' produces no ticket text.
            Dim iIDFacturaMatriz As Long = IIf(IsDBNull(dtrComandaCocinaCAB("iID_FacturaMatriz")), -1, dtrComandaCocinaCAB("iID_FacturaMatriz"))

            If iIDFacturaMatriz > 0 Then

                ' constante de orden de venta de express
                Dim strIdDocumento = ModuloGeneral.ORDEN_VENTA_REST_
                Dim strCodigoCocina = ""

                ' obtenemos el id del envío a cocina
                Dim idEnvio As Integer = 1
                ' With date tracing off, a fresh dispatch id is derived from the transaction; with
                ' it on, the ticket is marked as a trace and reuses the last id held in
                ' gIdEnvioCocina.
                If gTrazaFechasEnvio = False Then
                    idEnvio = obtenerIdEnvioCocina(gNumeroTransaccion)
                Else
                    strTextoComanda += "   (TRAZA)" + vbNewLine

                    ' para la impresión tomamos el último id de envío
                    idEnvio = gIdEnvioCocina
                End If

                ' The dispatch id is printed as the part number, so reprints under tracing show
                ' the same part.
                strTextoComanda += ("  Part:" + CStr(idEnvio) + " Transaccion:" + gTipoDocFiscal + ModuloGeneral.gCadenaSaltoLinea)
                Dim strFechaCocina = DateTime.Now.ToString("yyyy/MM/dd")
                Dim strFecha As String = ModuloGeneral.cCOPETAR_FECHAPEDIDOS
                strTextoComanda += (TextoAlineadoIzquierdo(strFecha & gNumeroTransaccion) + " " + TextoAlineadoIzquierdo(strFechaCocina) + ModuloGeneral.gCadenaSaltoLinea)
                strTextoComanda += ("  Comanda: " + gNumeroComanda + ModuloGeneral.gCadenaSaltoLinea)
                strTextoComanda += ("  Num:" + gNumeroMesa + " - " + gCodigoNegocio + ModuloGeneral.gCadenaSaltoLinea)

                ' obtenemos del envío las observaciones
                Dim observacionesEnvio As String = ""
                ' Observations are appended only when non-empty, and without a trailing line break
                ' of their own.
                observacionesEnvio = ObtenerObservacionesEntrega(conn, gNumeroTransaccion)
                If observacionesEnvio.Length > 0 Then
                    strTextoComanda += TextoAlineadoIzquierdo(observacionesEnvio)
                End If

                ' Contains matches the business code as a substring, not as an exact value.
                If gCodigoNegocio.Contains(ModuloGeneral.CODIGO_NEGOCIO_LADRILLO) Then

                    ' obtenemos las fechas de todos los pedidos a reserva
                    strTextoComanda += $"{ObtenerFechaPedidosReserva(gFechaDocumento)}{gCadenaSaltoLinea}"
                    ' Adds a blank line after the reservation dates.
                    If strTextoComanda.Length > 0 Then
                        strTextoComanda += gCadenaSaltoLinea
                    End If

                End If

                ' Default table names spliced into the detail query: the first is the FROM table,
                ' the second the joined table and prefix of the selected columns, the third the
                ' table used in the ON and WHERE clauses.
                Dim cComandaEtiqueta = CADENA_TEXTO_NORMAL
                Dim cComandaNegrita = CADENA_TEXTO_NEGRITA
                Dim cComandaTxtEtq = CADENA_TEXTO_COMANDA_ETIQ
                Dim esNegrita As Boolean = False

                ' strIdDocumento was set to ORDEN_VENTA_REST_ above; each branch swaps in the
                ' table names for its business type.
                If strIdDocumento = CODIGO_NEGOCIO_FARMACIA Then

                    cComandaEtiqueta = CODIGO_NEGOCIO_FARMACIA
                    cComandaNegrita = CADENA_TEXTO_NORMAL_
                    cComandaTxtEtq = CADENA_TEXTO_COMANDA_ETIQ_

                    esNegrita = True
                ElseIf strIdDocumento = ModuloGeneral.NEGOCIO_ANAQUELES Then

                    cComandaEtiqueta = ModuloGeneral.NEGOCIO_ANAQUELES
                    cComandaNegrita = CADENA_TEXTO_NEGRITA_ANAQUELES
                    cComandaTxtEtq = CADENA_TEXTO_COMANDA_TITU

                ElseIf strIdDocumento = CODIGO_NEGOCIO_MARKET Then

                    cComandaEtiqueta = CODIGO_NEGOCIO_MARKET
                    cComandaNegrita = CADENA_TEXTO_NORMAL_MARKET
                    cComandaTxtEtq = CADENA_TEXTO_COMANDA_TITU
                ElseIf strIdDocumento = ModuloGeneral.ORDEN_VENTA_REST_ Then
                    cComandaEtiqueta = ModuloGeneral.ORDEN_VENTA_REST_
                    cComandaNegrita = CADENA_TEXTO_NEGRITA_REST
                    cComandaTxtEtq = CADENA_TEXTO_COMANDA_TITU
                End If

                strTextoComanda += ModuloGeneral.gCadenaFeedVariante

                ' parametro para controlar si es una factura del sistema Clock o ventas extremas
                Dim esFacturaSistemaClock As Boolean = False
                Dim esVEnta_ExpresExtremas As Boolean = False

                Dim strNombreSistema As String = ""
                Dim strVersionDB As String = ""
                Dim strRutaLogo As String = ""
                Dim strDependienteDoc As String = ""
                Dim esOrdenVentaMesa As Boolean = False
                Dim bMostrarParrillas As Boolean = False
                Dim strCajeroDoc As String = ""
                Dim strCentroConsumoDoc As String = ""
                Dim strFechaPedidos As String = ""
                Dim strNombreMesa As String = ""
                Dim strNombreSalon As String = ""
                Dim strRutaImpresora As String = ""
                Dim iNumeroLineasFinal As Integer = 0
                Dim bMostrarSalonSeleccionarMesasLocal As Boolean = False
                Dim bImprimirNegrita As Boolean = False
                ' Shared flag reset before the settings are read; it becomes True only when
                ' iTipoImpresora is -1 and the line width is at least 32, e.g. width 40 qualifies,
                ' width 30 does not.
                esImpresoraCocina = False


                Dim iRepeticiones As Integer = 2
                ' obtenemos nombre sistema y otros datos de la empresa
                Dim dtrParam As DataTableReader = conn.ConsultaBD_DataTableReader("SELECT * FROM tbParametrosGenerales_データベース")
                ' Only the first settings row is read; without one, the locals keep their defaults
                ' and no opening separator is printed.
                If dtrParam.Read() Then

                    esFacturaSistemaClock = dtrParam("bEsSistemaClock")
                    esVEnta_ExpresExtremas = dtrParam("bEsVentaExpresExtremas")
                    strNombreSistema = dtrParam("sNombreSistema")
                    strVersionDB = dtrParam("sVersion")
                    strRutaLogo = dtrParam("sRutaLogo")
                    strDependienteDoc = dtrParam("sCodigoDependiente")
                    esOrdenVentaMesa = dtrParam("esOrdenVentaMesa")
                    ' And evaluates both operands, so iTipoImpresora is read even when the width
                    ' is below 32.
                    If dtrParam("iTipoImpresora") = -1 And longitudLineaDetalleImpresionLocalCocina >= 32 Then esImpresoraCocina = True
                    bMostrarParrillas = dtrParam("bMostrarParrillasPedidosEnComedor")
                    strCajeroDoc = dtrParam("sCodigoCajero")
                    strCentroConsumoDoc = dtrParam("sDescripcionAreaOCentroConsumo")
                    strFechaPedidos = dtrParam("sConcepto2")
                    strNombreSalon = dtrParam("sNombreSalon")
                    strNombreMesa = dtrParam("sNombreMesa")
                    strRutaImpresora = dtrParam("sRutaImpresora")
                    iNumeroLineasFinal = dtrParam("iLineasFinalComanda")
                    bMostrarSalonSeleccionarMesasLocal = dtrParam("bMostrarSeleccionarMesasLocal")
                    bImprimirNegrita = dtrParam("bImprimirNegrita")
                    strTextoComanda += LineaSeparadoraComanda(longitudLineaDetalleImpresionLocalCocina) + gCadenaSaltoLinea
                    dtrParam.Close()
                End If
                ' Overrides the value read from settings, so every later formatting call receives
                ' True.
                bImprimirNegrita = True

                ' registramos el envío a cocina
                Dim strCamposEnvio As String = ""
                ' Field list in "name = value, " form, every pair including the last ending with a
                ' comma and space; values are inserted as written, without quoting.
                strCamposEnvio = "iID_Envio_Cocina = " + CStr(idEnvio) + ", "
                strCamposEnvio += "iNumeroTransaccion = " + gNumeroTransaccion + ", "
                strCamposEnvio += "sNumeroComanda = " + gNumeroComanda + ", "
                strCamposEnvio += "sHoraEnvio = " + DateTime.Now.ToShortTimeString() + ", "
                strCamposEnvio += "sReferencia = " + gNumeroComanda + ", "
                strCamposEnvio += "sFechaEnvio = " + DateTime.Now.ToShortDateString() + ", "
                strCamposEnvio += "dFechaDocumento = " + CStr(gFechaDocumento) + ", "
                strCamposEnvio += "sTipo_Documento_Fiscal = " + gTipoDocFiscal + ", "
                strCamposEnvio += "iNumeroCaja = " + CStr(gNumeroCaja) + ", "
                strCamposEnvio += "iIndiceEnvio = " + CStr(obtenerIndiceEnvioCocina(gNumeroTransaccion)) + ", "
                ' The dispatch row is written before any detail is read, so it exists even when no
                ' line has a quantity left to send.
                conn.Insert_BD_Local("tbEnvioCocina", strCamposEnvio, "", False, "")

                Dim strTituloComanda As String = "-"
                Dim strTituloDetalle As String = "DETALLE"
                Dim strObservacion As String = ""
                Dim strTituloPie As String = "-"
                Dim strDescripcionEnvio As String = "ENVIO"
                ' Holds the kitchen group of the last detail row read; it stays a single space
                ' when there are no rows and later decides the customer-line label.
                Dim strIdGrupoCocina As String = " "
                Dim strPieComanda As String = ""

                ' A negative transaction number such as -1 skips the details and prints only the
                ' column heading; a non-numeric value makes CDbl throw.
                If CDbl(gNumeroTransaccion) > -1 Then

                    strDescripcionEnvio = ObtenerDescripcionEnvioCocina(gNumeroTransaccion)

                    ' Lines come back ordered by iNumeroLinea, so the ticket lists products in
                    ' entry order.
                    Dim strConsultaDetalle As String = "SELECT " + cComandaNegrita + ".iMontoTotalLinea, " + cComandaNegrita + ".iMontoDescuentoLinea, " + cComandaNegrita +
                        ".sNombreProducto, iCodigoFamilia, iIdGrupoCocina, iNumeroLinea, iNumeroOrden, " + cComandaNegrita + ".iID FROM " + cComandaEtiqueta +
                        " INNER JOIN " + cComandaNegrita + " ON " + cComandaTxtEtq + ".iNumeroTransaccion = " + cComandaEtiqueta + ".iNumeroTransaccion WHERE " +
                        cComandaTxtEtq + ".iNumeroTransaccion = " + gNumeroTransaccion + " AND " + cComandaNegrita + ".iNumeroCaja = " + CStr(gNumeroCaja) + " ORDER BY iNumeroLinea"

                    Dim dtrGrupo As DataTableReader = conn.ConsultaBD_DataTableReader(strConsultaDetalle)
                    While dtrGrupo.Read()

                        ' Net quantity is line total minus line discount, e.g. 3 and 1 give 2; a
                        ' zero result skips the line entirely.
                        Dim iCantidadProducto As Double = (dtrGrupo("iMontoTotalLinea") - dtrGrupo("iMontoDescuentoLinea"))
                        Dim sNombreProducto As String = dtrGrupo("sNombreProducto")
                        ' A null kitchen group falls back to the default group constant.
                        strIdGrupoCocina = IIf(IsDBNull(dtrGrupo("iIdGrupoCocina")), ID_GRUPO_COCINA_DEFECTO, dtrGrupo("iIdGrupoCocina"))

                        If Not IsDBNull(dtrGrupo("iCodigoFamilia")) Then

                            ' A positive family code prefixes the trimmed name, e.g. family 12 and
                            ' " Pizza " give the family prefix followed by "12 Pizza".
                            If dtrGrupo("iCodigoFamilia") > 0 Then

                                sNombreProducto = sNombreProducto.Trim
                                sNombreProducto = FAMILIA_DEL_PRODUCTO & dtrGrupo("iCodigoFamilia") & " " & sNombreProducto

                            End If

                        End If

                        If iCantidadProducto <> 0 Then

                            ' A null order number defaults to 1 and is then used to match this
                            ' line's complements.
                            Dim iNumeroOrden As Long = IIf(IsDBNull(dtrGrupo("iNumeroOrden")), 1, dtrGrupo("iNumeroOrden"))

                            ' Marks the line as sent using the gross total, not the net quantity
                            ' printed on the ticket.
                            conn.Update_BD_Local(CADENA_TEXTO_NEGRITA_REST, "iCantidadEnviada = " & dtrGrupo("iMontoTotalLinea") & ", ", "", False,
                                                 "iNumeroTransaccion = " & gNumeroTransaccion & " AND iNumeroLinea = " & dtrGrupo("iNumeroLinea") & " ", False, "", "", "", -1)

                            ' Single quotes in text values are doubled so they stay inside the SQL
                            ' literals; values are positional, so their order must match the
                            ' table's column order.
                            conn.GrabacionBD("INSERT INTO tbDetalleEnvioCocina VALUES (" & CStr(idEnvio) & ", '" & sNombreProducto.Replace("'", "''") & "', '" & gTipoDocFiscal.Replace("'", "''") & "', " & CStr(iCantidadProducto) &
                                             ", " & gNumeroTransaccion & ", " & dtrGrupo("iNumeroLinea") & ", " & gNumeroCaja & ", " & iNumeroOrden & ")")

                            ' The quantity is passed as text and the product name indented by two
                            ' spaces.
                            strTextoComanda += TextoLineaDetalleComanda(bImprimirNegrita, longitudLineaDetalleImpresionLocalCocina, CStr(iCantidadProducto), "  " + sNombreProducto) + gCadenaSaltoLinea

                            ' Complements are matched on transaction, line, register and order
                            ' number, and printed in iID order.
                            Dim strConsultaComplementos As String = "SELECT * FROM tbComplementosLinea WHERE iNumeroTransaccion = " & gNumeroTransaccion & " AND iNumeroLinea = " & dtrGrupo("iNumeroLinea") &
                                                                    " AND iNumeroCaja = " & gNumeroCaja & " AND iNumeroOrden = " & iNumeroOrden & " ORDER BY iID"
                            Dim dtrComplementos As DataTableReader = conn.ConsultaBD_DataTableReader(strConsultaComplementos)

                            While dtrComplementos.Read()

                                Dim sComentario As String = IIf(IsDBNull(dtrComplementos("sComentario")), "", dtrComplementos("sComentario"))
                                Dim sComplemento As String = IIf(IsDBNull(dtrComplementos("sComplemento")), "", dtrComplementos("sComplemento"))
                                Dim iCantidadComplemento As Integer = IIf(IsDBNull(dtrComplementos("iCantidad")), 1, dtrComplementos("iCantidad"))

                                ' Each complement prints as an indented asterisk line built from
                                ' its comment.
                                strCodigoCocina = "  * " + sComentario + gCadenaSaltoLinea

                                If strCodigoCocina.Length > 0 Then

                                    ' Longer text is cut into width-sized pieces with Mid, e.g.
                                    ' width 32 and 70 characters give pieces starting at 1, 33 and
                                    ' 65, of 32, 32 and 6 characters.
                                    If strCodigoCocina.Length > longitudLineaDetalleImpresionLocalCocina Then
                                        Dim iPosicion As Integer = 1
                                        While iPosicion <= strCodigoCocina.Length
                                            strTextoComanda += Mid(strCodigoCocina, iPosicion, longitudLineaDetalleImpresionLocalCocina) + gCadenaSaltoLinea
                                            iPosicion += longitudLineaDetalleImpresionLocalCocina
                                        End While
                                    Else
                                        strTextoComanda += strCodigoCocina + gCadenaSaltoLinea
                                    End If

                                    ' Stamps this dispatch id on the line's complements not yet
                                    ' printed; the same update runs once per complement row read.
                                    conn.Update_BD_Local("tbComplementosLinea", "iID_Envio_Cocina = " + CStr(idEnvio) + ", ", "", False,
                                                         "iNumeroTransaccion = " & gNumeroTransaccion & " AND iNumeroLinea = " & dtrGrupo("iNumeroLinea") &
                                                         " AND iNumeroCaja = " & gNumeroCaja & " AND bImpreso = 0" & " AND iNumeroOrden = " & iNumeroOrden, False, "", "", "", -1)
                                End If

                            End While

                            dtrComplementos.Close()

                        End If

                    End While
                    dtrGrupo.Close()

                Else

                    ' Shown only for non-positive transaction numbers; the column title gains "/
                    ' MESA" when the select-tables option is on.
                    Dim strTituloColumna As String = "PRODUCTO"
                    If bMostrarSalonSeleccionarMesasLocal Then strTituloColumna = "PRODUCTO / MESA"
                    strTextoComanda += TextoCabeceraDetalleComanda(bImprimirNegrita, longitudLineaDetalleImpresionLocalCocina, "Cant", strTituloColumna, "|", "-", esImpresoraCocina) + gCadenaSaltoLinea

                End If

                Dim strNombreCliente As String = ""
                ' The customer line is added only for a positive customer code.
                If gCodigoCliente > 0 Then

                    strNombreCliente = ObtenerNombreClienteXCodigo(conn, gCodigoCliente)

                    ' The groups MESA, BARRA, TERRAZA and LLEVAR replace the shared gCodigoNegocio
                    ' with their label, which stays changed after return; e.g. group BARRA with
                    ' table 5 prints "BARRA: 5" followed by the customer name.
                    If strIdGrupoCocina = "MESA" Then
                        gCodigoNegocio = "MESA:"
                        strTextoComanda += TextoAlineadoIzquierdo(gCodigoNegocio + " " & IIf(gNumeroMesa.Length > 0, gNumeroMesa, "") & " " & strNombreCliente) + gCadenaSaltoLinea
                    ElseIf strIdGrupoCocina = "BARRA" Then
                        gCodigoNegocio = "BARRA:"
                        strTextoComanda += TextoAlineadoIzquierdo(gCodigoNegocio + " " & IIf(gNumeroMesa.Length > 0, gNumeroMesa, "") & " " & strNombreCliente) + gCadenaSaltoLinea
                    ElseIf strIdGrupoCocina = "TERRAZA" Then
                        gCodigoNegocio = "TERRAZA:"
                        strTextoComanda += TextoAlineadoIzquierdo(gCodigoNegocio + " " & IIf(gNumeroMesa.Length > 0, gNumeroMesa, "") & " " & strNombreCliente) + gCadenaSaltoLinea
                    ElseIf strIdGrupoCocina = "LLEVAR" Then
                        gCodigoNegocio = "LLEVAR:"
                        strTextoComanda += TextoAlineadoIzquierdo(gCodigoNegocio + " " & IIf(gNumeroMesa.Length > 0, gNumeroMesa, "") & " " & strNombreCliente) + gCadenaSaltoLinea
                    Else
                        ' Other groups keep the current business code and prefix the table number
                        ' with "Num.".
                        strTextoComanda += TextoAlineadoIzquierdo(gCodigoNegocio + " " & IIf(gNumeroMesa.Length > 0, "Num. " + gNumeroMesa, "") & " " & strNombreCliente) + gCadenaSaltoLinea
                    End If

                End If

                ' Closing separator sized to the same line width as the opening one.
                strTextoComanda += LineaSeparadoraComanda(longitudLineaDetalleImpresionLocalCocina) + gCadenaSaltoLinea

                ' Adds one feed sequence per configured final line; zero or a negative count adds
                ' none.
                For iLinea As Integer = 1 To iNumeroLineasFinal
                    strTextoComanda += ModuloGeneral.gCadenaFeedVariante
                Next

            End If
        End If
        ' The header reader is closed on both the ticket and the empty path.
        dtrComandaCocinaCAB.Close()

        Return strTextoComanda
    End Function


End Class
