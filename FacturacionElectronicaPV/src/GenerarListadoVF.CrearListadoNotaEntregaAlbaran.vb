' Builds the report data for one sale, NumeroVentaImprimir, as two lists of DatosListados that end
' up in listaResultado and listaSubInforme. Line rows come from a first query and accumulate tax
' totals. A second query reads one sale row, whose IRPF, totals, customer or shipping address,
' company data and dates are then copied onto every line row. A separate query fills the sub-list,
' and a last pass writes translated labels onto each line row. All column names and SQL text are
' fetched through leerTextoInternacionalizacion.BuscarValor, and EsConfirmacionPedido, set at the
' start, steers the tax arithmetic, the row labels and the sub-list query.
Imports System.IO

Partial Public Class GenerarListadoVF

    ''' <summary>
    ''' Expects NumeroVentaImprimir, BD, iDec and the company members to be set on the instance
    ''' beforehand. The step order matters: the line loop starts the totals, the sale query finishes
    ''' them, and only then are they copied onto the rows.
    ''' </summary>
    Public Sub CrearListadoNotaEntregaAlbaran()


        Dim Cadena As String = NombreEmpresa
        Dim EsPorTarifaPlana As Boolean = False
        Dim EsPorHorasTrabajadasPorTF As Boolean = False
        Dim ListaDatosListado As List(Of DatosListados) = New List(Of DatosListados)
        Dim TextoIRPF As String = ""
        Dim ImporteIRPF As Double = 0
        Dim TotalIvaTodos As Double = 0
        Dim TotalSinIVASinRecargoSinIRPFTodos As Double = 0
        Dim ImporteRecargoEquivalencia As Double = 0
        Dim FechaVencimiento As Date = Date.Now
        Dim ConceptoFacturaCompleto As String = ""
        Dim fechaFacturacion As String = ""

        ' Read once, then written to Texto16 on every header row.
        Dim TextoCalcularIVaIncluidoPorGanancia As String = leerTextoInternacionalizacion.BuscarValor(43648)
        Dim UsarDireccionEnvio As Boolean = False

        'Recuperar si se marca o no usar los datos de envio
        UsarDireccionEnvio = UsarDatosEnvio()


        'VARIABLE para usar o no los datos de envio
        Dim UsarDatosEnvioBD As String = leerTextoInternacionalizacion.BuscarValor(21080)
        ' UCase folds only the Empresa_Asunto_XDefecto side, so the comparison ignores its case
        ' but the looked-up text is matched exactly; the chosen value ends up in Texto36.
        Dim cambiarMin = UCase(Empresa_Asunto_XDefecto)
        If cambiarMin = leerTextoInternacionalizacion.BuscarValor(21089) Then
            UsarDatosEnvioBD = leerTextoInternacionalizacion.BuscarValor(21104)
        End If

        ' EsConfirmacionPedido is an instance member, not a local; it is set here and read again
        ' for Numerico6, the total adjustment, the row label and the choice of sub-list query.
        EsConfirmacionPedido = ComprobarConfirmacionPedido(leerTextoInternacionalizacion.BuscarValor(37925), NumeroVentaImprimir)
        Dim ConsultaSQL As String = leerTextoInternacionalizacion.BuscarValor(37958) & NumeroVentaImprimir

        'Creando lista de datos de la factura
        Dim Registros As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(ConsultaSQL)
        ' Each row of this query becomes one list row, stamped in Numerico1 with the sale number.
        While Registros.Read
            Dim NuevoRegistro As DatosListados = New DatosListados
            NuevoRegistro.Numerico1 = NumeroVentaImprimir
            NuevoRegistro.Texto18 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(21974))
            NuevoRegistro.Texto19 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(14100))
            ' The flag is sticky: once one row matches, later rows are not tested again.
            If Not EsPorTarifaPlana Then
                If Registros.Item(leerTextoInternacionalizacion.BuscarValor(14100)).ToString.Contains(leerTextoInternacionalizacion.BuscarValor(24360)) Then
                    EsPorTarifaPlana = True
                End If
            End If

            'Averiguar si la venta se ha hecho por horas de trabajo (ampliar)
            If Not EsPorHorasTrabajadasPorTF Then
                ' Calls, through late binding, the Microsoft.VisualBasic.Strings shared function
                ' whose name comes from the looked-up text, passing the same column as its only
                ' argument, then searches the result's text; like the flag above, it stops testing
                ' once set.
                If Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), leerTextoInternacionalizacion.BuscarValor(33171), New Object() {Registros.Item(leerTextoInternacionalizacion.BuscarValor(14100))}, Nothing, Nothing, Nothing).ToString.Contains(leerTextoInternacionalizacion.BuscarValor(33182)) Then
                    EsPorHorasTrabajadasPorTF = True
                End If
            End If

            NuevoRegistro.Numerico2 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(3664))
            NuevoRegistro.Numerico3 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(14027))
            NuevoRegistro.Numerico4 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(14081))
            NuevoRegistro.Numerico5 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(14056))
            NuevoRegistro.Numerico6 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(14230))

            'Si no es CONFIRMACION del pedido, hay que sumarle el iva
            If Not EsConfirmacionPedido Then
                ' In confirmation mode Numerico6 keeps the plain column value; the running totals
                ' below use the plain value in both modes.
                NuevoRegistro.Numerico6 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(14230)) + Registros.Item(leerTextoInternacionalizacion.BuscarValor(10979))
            End If
            ' Example: over two rows whose 14230 column holds 10 and 20 and whose 14081 column
            ' holds 1 and 2, TotalIvaTodos ends at 30, TotalSinIVASinRecargoSinIRPFTodos at 33 and
            ' ImporteRecargoEquivalencia at 3.
            TotalIvaTodos += Registros.Item(leerTextoInternacionalizacion.BuscarValor(14230))
            TotalSinIVASinRecargoSinIRPFTodos += Registros.Item(leerTextoInternacionalizacion.BuscarValor(14230)) + Registros.Item(leerTextoInternacionalizacion.BuscarValor(14081))
            ImporteRecargoEquivalencia += Registros.Item(leerTextoInternacionalizacion.BuscarValor(14081))

            ListaDatosListado.Add(NuevoRegistro)
        End While
        ' Closed before the same variable is pointed at the sale query.
        Registros.Close()

        ' Default signature image path, replaced only when a file built from RutaFirmaDist exists
        ' under the startup folder.
        Dim fot_Firma As String = Application.StartupPath & leerTextoInternacionalizacion.BuscarValor(33201)
        If IsDBNull(RutaFirmaDist) Or RutaFirmaDist.Length > 0 Then
            If File.Exists(Application.StartupPath & leerTextoInternacionalizacion.BuscarValor(26378) & RutaFirmaDist) Then
                fot_Firma = Application.StartupPath & leerTextoInternacionalizacion.BuscarValor(26378) & RutaFirmaDist
            End If
        End If

        Dim logoPedidoAgencia = ""

        ' Only the first row of this query is read.
        Dim sqlVenta As String = leerTextoInternacionalizacion.BuscarValor(43679) & logoPedidoAgencia & leerTextoInternacionalizacion.BuscarValor(40236) & NumeroVentaImprimir
        Registros = BD.ConsultaBD_DataTableReader(sqlVenta)


        ' With no row, none of the block runs: header fields on the rows stay at their defaults,
        ' TextoIRPF and ImporteIRPF stay empty and zero, and the confirmation subtraction is
        ' skipped.
        If Registros.Read Then

            ' DBNull and zero both leave the previous values in place.
            If Not IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(16467))) Then
                If (Registros.Item(leerTextoInternacionalizacion.BuscarValor(16467)) <> 0) Then
                    TextoIRPF = leerTextoInternacionalizacion.BuscarValor(25979)
                    ImporteIRPF = Registros.Item(leerTextoInternacionalizacion.BuscarValor(16467))
                End If
            End If
            ' Checked after the column above, so when both are non-zero this one decides TextoIRPF
            ' and ImporteIRPF.
            If Not IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(16436))) Then
                If (Registros.Item(leerTextoInternacionalizacion.BuscarValor(16436))) <> 0 Then
                    TextoIRPF = leerTextoInternacionalizacion.BuscarValor(25988)
                    ImporteIRPF = Registros.Item(leerTextoInternacionalizacion.BuscarValor(16436))
                End If
            End If

            ' Only the IVA total is rounded, to iDec decimals with halves away from zero: 30 minus
            ' 4.125 with iDec 2 gives 25.875, stored as 25.88. The other total is reduced without
            ' rounding.
            If EsConfirmacionPedido Then
                TotalSinIVASinRecargoSinIRPFTodos -= Registros.Item(leerTextoInternacionalizacion.BuscarValor(10979))
                TotalIvaTodos = Math.Round(TotalIvaTodos - Registros.Item(leerTextoInternacionalizacion.BuscarValor(10979)), iDec, MidpointRounding.AwayFromZero)
            End If

            ' Every line row receives the same header values, so the header is repeated on each
            ' row; an empty line list means none of this reaches the output.
            For Each Cabecera In ListaDatosListado
                Cabecera.Texto31 = IIf(EsConfirmacionPedido, leerTextoInternacionalizacion.BuscarValor(468), leerTextoInternacionalizacion.BuscarValor(13294))
                Cabecera.Numerico30 = iDec
                Cabecera.Numerico7 = TotalSinIVASinRecargoSinIRPFTodos
                Cabecera.Numerico8 = ImporteRecargoEquivalencia
                Cabecera.Numerico9 = TotalIvaTodos
                Cabecera.Numerico10 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(10979))
                Cabecera.Numerico11 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(10968))
                Cabecera.Texto21 = TextoIRPF
                Cabecera.Numerico20 = ImporteIRPF
                ' The same date column supplies the year in Texto17 and the fallback at the end of
                ' fechaFacturacion.
                Cabecera.Fecha1 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(10909))
                Cabecera.Texto20 = TextoFechaFacturacion

                'VARIABLES PARA USAR O NO LOS DATOS DE ENVIO
                Dim TextoDNI As String = ""
                Dim TextoNombre As String = ""
                Dim TextoDomicilio1 As String = ""
                Dim TextoCP As String = ""
                Dim TextoPoblacion As String = ""
                Dim TextoTlf As String = ""
                Dim TextoProvincia As String = ""
                Dim TextoPais As String = ""
                Dim UsarDatosEnvioSqlReader As Boolean = False

                ' UsarDatosEnvioVenta is an instance member, separate from the local
                ' UsarDireccionEnvio; when set, the shipping query runs inside the loop, once for
                ' each row.
                If UsarDatosEnvioVenta Then

                    Dim sqlEnvio As String = leerTextoInternacionalizacion.BuscarValor(33626) & NumeroVentaImprimir & leerTextoInternacionalizacion.BuscarValor(40538)
                    Dim RegistrosEnvio As System.Data.DataTableReader = BD.ConsultaBD_DataTableReader(sqlEnvio)
                    If RegistrosEnvio.Read Then
                        ' IIf is an ordinary function, so both arguments are evaluated; passing
                        ' DBNull as an Object argument does not fail, and the condition only
                        ' chooses which one is returned, turning DBNull into an empty string.
                        TextoDNI = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(12995))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(12995)))
                        TextoNombre = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13478))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13478)))
                        TextoDomicilio1 = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(34037))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(34037)))
                        TextoCP = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(34066))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(34066)))
                        TextoPoblacion = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13381))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13381)))
                        TextoTlf = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13139))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13139)))
                        TextoProvincia = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13463))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(13463)))
                        TextoPais = IIf(IsDBNull(RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(26072))), "", RegistrosEnvio.Item(leerTextoInternacionalizacion.BuscarValor(26072)))
                        ' Set only when the shipping query returns a row; with no row the sale row
                        ' is used below instead.
                        UsarDatosEnvioSqlReader = True
                    End If
                    RegistrosEnvio.Close()
                End If

                ' Both branches fill the same slots with the same column keys, e.g. 12995 into
                ' Texto8 and 13381 into Texto9, so consumers read one layout either way.
                If UsarDatosEnvioSqlReader Then
                    Cabecera.Texto8 = TextoDNI
                    Cabecera.Texto9 = TextoPoblacion
                    Cabecera.Texto10 = TextoNombre
                    Cabecera.Texto11 = TextoTlf
                    Cabecera.Texto12 = TextoPais
                    Cabecera.Texto13 = TextoProvincia
                    Cabecera.Texto14 = TextoDomicilio1
                    Cabecera.Texto15 = TextoCP
                Else
                    ' In this fallback Texto8, Texto9 and Texto11 always come from the sale row;
                    ' UsarDireccionEnvio only changes the address block.
                    Cabecera.Texto8 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(12995))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(12995)))
                    Cabecera.Texto9 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(13381))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(13381)))
                    Cabecera.Texto11 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(13139))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(13139)))
                    ' Selects which of two column sets of the sale row feeds Texto10, Texto12 to
                    ' Texto15 and Texto40 to Texto42.
                    If UsarDireccionEnvio Then
                        Cabecera.Texto10 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(34095))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(34095)))
                        Cabecera.Texto12 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(34122))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(34122)))
                        Cabecera.Texto13 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(34139))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(34139)))
                        Cabecera.Texto14 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(34152))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(34152)))
                        Cabecera.Texto15 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(34179))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(34179)))
                        Cabecera.Texto40 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43406))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43433)))
                        Cabecera.Texto41 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43460))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43460)))
                        Cabecera.Texto42 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43477))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43477)))

                        'Datos de envio de pedido a tienda
                        Dim datosTiendaInfo As String = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43498))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43498)))
                        Dim datosTiendaDomicilio As String = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43523))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43523)))
                        ' Non-empty store values replace the Texto8 and Texto11 just taken from
                        ' the sale row; empty or DBNull values leave them as they were.
                        If datosTiendaInfo.Length > 0 Then Cabecera.Texto8 = datosTiendaInfo
                        If datosTiendaDomicilio.Length > 0 Then Cabecera.Texto11 = datosTiendaDomicilio


                    Else
                        Cabecera.Texto10 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26043))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(26043)))
                        Cabecera.Texto12 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26072))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(26072)))
                        Cabecera.Texto13 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26091))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(26091)))
                        Cabecera.Texto14 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26106))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(26106)))
                        Cabecera.Texto15 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26135))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(26135)))
                        Cabecera.Texto40 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43548))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43577)))
                        Cabecera.Texto41 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43606))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43606)))
                        Cabecera.Texto42 = IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(43625))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(43625)))

                    End If
                End If

                Cabecera.Texto16 = TextoCalcularIVaIncluidoPorGanancia
                Cabecera.Texto26 = TextoCalcularIVaIncluidoPorGanancia

                ' Each company text falls back to a looked-up default when empty, e.g. an empty
                ' Empresa2 gives the default text in Texto2, while Texto4 falls back to an empty
                ' string. Calling Length requires these members not to be Nothing.
                Cabecera.Texto1 = IIf(Cadena.Length = 0, leerTextoInternacionalizacion.BuscarValor(26426), Cadena)
                Cabecera.Texto2 = IIf(Empresa2.Length = 0, leerTextoInternacionalizacion.BuscarValor(26467), Empresa2)
                Cabecera.Texto7 = IIf(Empresa7.Length = 0, leerTextoInternacionalizacion.BuscarValor(30564), Empresa7)
                Cabecera.Texto3 = IIf(Empresa3.Length = 0, leerTextoInternacionalizacion.BuscarValor(34229), Empresa3)
                Cabecera.Texto6 = IIf(Empresa6.Length = 0, leerTextoInternacionalizacion.BuscarValor(26514), Empresa6)
                Cabecera.Texto4 = IIf(Empresa4.Length = 0, "", Empresa4)
                Cabecera.Texto5 = IIf(Empresa5.Length = 0, leerTextoInternacionalizacion.BuscarValor(26556), Empresa5)

                Cabecera.Texto34 = FirmaCliente
                Cabecera.Texto35 = fot_Firma
                Cabecera.Texto36 = UsarDatosEnvioBD
                ' Year is taken from the sale date column; when EsFacturacionEspana is False the
                ' field is an empty string.
                Cabecera.Texto17 = IIf(EsFacturacionEspana, Year(Registros.Item(leerTextoInternacionalizacion.BuscarValor(10909))), "")
                Cabecera.Texto22 = ColorCabeceraTablas
                Cabecera.Texto28 = ColorFondoTablas
                Cabecera.Texto25 = IIf(Empresa_Asunto_XDefecto.Length = 0, "", Empresa_Asunto_XDefecto)
                Cabecera.Texto26 = IIf(Empresa_Metodopago_XDefecto.Length = 0, "", Empresa_Metodopago_XDefecto)
                Cabecera.Texto27 = IIf(Empresa_Observaciones_XDefecto.Length = 0, "", Empresa_Observaciones_XDefecto)

                'Cabecera Tienda 
                Cabecera.Numerico29 = AgenciaPreferente
                ' Numerico29 and Numerico28 copy instance members unchanged onto every row.
                Cabecera.Numerico28 = PermisoVendedorNunca
                'FACTURADO
                If Not IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26594))) Then
                    ' Set only when the column equals -1 and never cleared inside the loop, so
                    ' once set it stays for the remaining rows.
                    If Registros.Item(leerTextoInternacionalizacion.BuscarValor(26594)) = -1 Then ConceptoFacturaCompleto = leerTextoInternacionalizacion.BuscarValor(26619)
                End If
                'FACTURADO ALBARAN

                fechaFacturacion = leerTextoInternacionalizacion.BuscarValor(26634) & IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26643))), "", Registros.Item(leerTextoInternacionalizacion.BuscarValor(26643)))
                fechaFacturacion = fechaFacturacion & IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26676))), "", leerTextoInternacionalizacion.BuscarValor(26709) & Registros.Item(leerTextoInternacionalizacion.BuscarValor(26676)))
                fechaFacturacion = fechaFacturacion & IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26714))), "", leerTextoInternacionalizacion.BuscarValor(26709) & Registros.Item(leerTextoInternacionalizacion.BuscarValor(26714)))
                fechaFacturacion = fechaFacturacion & leerTextoInternacionalizacion.BuscarValor(26747)
                ' Uses the 26798 column, or the sale date column when that is DBNull; with both
                ' optional columns above also DBNull the result is prefix, first column, fixed
                ' text and date.
                fechaFacturacion = fechaFacturacion & IIf(IsDBNull(Registros.Item(leerTextoInternacionalizacion.BuscarValor(26798))), Registros.Item(leerTextoInternacionalizacion.BuscarValor(10909)), Registros.Item(leerTextoInternacionalizacion.BuscarValor(26798)))

            Next
        End If


        'Creando Sublista de Datos
        Dim ListaDatosSubListado As List(Of DatosListados) = New List(Of DatosListados)
        ' The base query depends on confirmation mode; both get the sale number followed by the
        ' same appended text.
        If Not EsConfirmacionPedido Then
            sqlVenta = leerTextoInternacionalizacion.BuscarValor(40563) & NumeroVentaImprimir
        Else
            sqlVenta = leerTextoInternacionalizacion.BuscarValor(40903) & NumeroVentaImprimir
        End If
        sqlVenta = sqlVenta & leerTextoInternacionalizacion.BuscarValor(27410)
        Registros = BD.ConsultaBD_DataTableReader(sqlVenta)

        ' Sub-list rows are independent of the line rows; each also carries FirmaCliente and iDec
        ' so it can be rendered on its own.
        While Registros.Read
            Dim NuevoRegistro As DatosListados = New DatosListados
            NuevoRegistro.Numerico1 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(27457))
            NuevoRegistro.Numerico2 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(14896))
            NuevoRegistro.Numerico3 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(27472))
            NuevoRegistro.Numerico4 = Registros.Item(leerTextoInternacionalizacion.BuscarValor(27489))
            NuevoRegistro.Texto34 = FirmaCliente
            NuevoRegistro.Numerico30 = iDec
            ListaDatosSubListado.Add(NuevoRegistro)
        End While

        leer_fpago_Texto()
        Dim IVAIncluido As Boolean = False
        ' If the sale row was missing, or the first query returned no rows, this gives 0.
        Dim TotalAcumulado As Double = If(ListaDatosListado.Count > 0, ListaDatosListado(0).Numerico11, 0)

        'Variables Para el Calculo del iva incluido Sobre ganancia
        Dim PreciosConsultados As Boolean = False


        ' Runs after the header loop, so the labels written here are the final values on each row;
        ' traducirTexto is called with BD and the same key for every row.
        For Each Cabecera In ListaDatosListado
            Cabecera.Texto48 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34744))
            Cabecera.Texto51 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34757))
            Cabecera.Texto29 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(28998))
            Cabecera.Texto31 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34780))
            Cabecera.Texto52 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34795))
            Cabecera.Texto53 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34806))
            Cabecera.Texto45 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(8800))
            Cabecera.Texto44 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34817))
            Cabecera.Texto47 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(28937))
            Cabecera.Texto46 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34840))
            Cabecera.Texto37 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(28880))
            Cabecera.Texto38 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(28897))
            Cabecera.Texto39 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(28918))
            Cabecera.Texto40 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34867))
            Cabecera.Texto43 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34874))
            Cabecera.Texto41 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34885))
            Cabecera.Texto42 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(34906))
            Cabecera.Texto50 = traducirTexto(BD, leerTextoInternacionalizacion.BuscarValor(35727))

        Next

        ' Assigns the list references to the instance members that hold the result.
        listaResultado = ListaDatosListado
        listaSubInforme = ListaDatosSubListado
        ' TieneIRPF is only ever set to True here and never cleared, so a False value must already
        ' hold before the call.
        If ImporteIRPF <> 0 Then TieneIRPF = True
    End Sub
End Class
