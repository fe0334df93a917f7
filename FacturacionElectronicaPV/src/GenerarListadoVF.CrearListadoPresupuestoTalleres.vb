' Fills the report rows for one sale, picked by NumeroVentaImprimir, from a chain of queries whose
' table names switch on esPresupuesto. One DatosListados is made per job row, and then the header
' values, totals, issuer data, vehicle data, supplier-guarantee data and translated labels are
' copied onto every row, so the report can read them from any row. A second query fills the
' sub-report list, and payment lines or fallback texts go into listaObservaciones. When
' esPresupuesto is false and VerifactuActivado is set, a QR image is built from the stored
' fingerprint and its path is put on each row. The results end up in the fields listaResultado and
' listaSubInforme.
Imports System.IO

Partial Public Class GenerarListadoVF


    Public Sub CrearListadoPresupuestoTalleres()
        ' Garantia is only used to fill Texto1 on each row, and an empty value is replaced by a
        ' fixed text there.
        Dim Garantia As String = Sucursal
        Dim bGarantia As Boolean = False
        Dim lstDatosTrabajosGarantia As New List(Of DatosListados)
        Dim TituloFactura As String = ""
        Dim TotalFactura As Double = 0
        Dim TotalIVAFactura As Double = 0
        Dim TotalBancadaFactura As Double = 0
        Dim TotalFacturaSinIva As Double = 0
        Dim FechaFactura As DateTime = Date.Now
        Dim TituloObservaciones As String = ""
        Dim TextoFacturaRapida As String = ""
        Dim bMostrarFechaFactura As Boolean = False
        ' The prefix and suffix are spliced into every SQL text below, so a single body of code
        ' serves both values of esPresupuesto. The defaults apply when esPresupuesto is true, and
        ' the If below swaps both for the other case.
        Dim prefijoTablas As String = RutinasComunes.ObtenerCadena(32917)
        Dim sufijoTablas As String = RutinasComunes.ObtenerCadena(32958)
        If Not esPresupuesto Then
            prefijoTablas = RutinasComunes.ObtenerCadena(10649)
            sufijoTablas = RutinasComunes.ObtenerCadena(13545)
        End If

        If esPresupuesto Then
            ' bMostrarFechaFactura can only become True here, so it is False whenever
            ' esPresupuesto is false. Later checks on it rely on that.
            bMostrarFechaFactura = UsarDatosEnvio()
        End If
        Dim colorFechaFactura As String = RutinasComunes.ObtenerCadena(21080)
        ' The color defaults to one fixed text and is replaced only when the uppercased
        ' CampoVentaConcatenar equals the text for key 21089. It is copied to Texto36 on each row.
        If UCase(CampoVentaConcatenar) = RutinasComunes.ObtenerCadena(21089) Then
            colorFechaFactura = RutinasComunes.ObtenerCadena(21104)
        End If
        ' bEsGarantia is a class field rather than a local, so the value set here for this sale
        ' drives several later branches: per-row Numerico6, the header total adjustment, Texto31
        ' and the choice of sub-report query.
        bEsGarantia = obtenerServicioEsGarantia(prefijoTablas, NumeroVentaImprimir)
        Dim obsOperario As String = ObtenerRegTaller(BD)
        Dim tipoFactura As Integer = 0
        Dim Conductor As String = ""
        If Not esPresupuesto Then
            ' tipoFactura stays 0 for budgets, so the single-observation branch near the end,
            ' taken when tipoFactura > 0, can only run when esPresupuesto is false.
            tipoFactura = ObtenertipoFacturaTaller(BD, prefijoTablas, NumeroVentaImprimir)

        End If
        ' The job-line query takes the table suffix between fragments and ends with the sale
        ' number. An extra fragment is inserted only when esPresupuesto is false, before the
        ' closing part.
        Dim sSQL As String = RutinasComunes.ObtenerCadena(21121) & sufijoTablas & RutinasComunes.ObtenerCadena(21136) & sufijoTablas & RutinasComunes.ObtenerCadena(21175) & sufijoTablas & RutinasComunes.ObtenerCadena(21218) & sufijoTablas & RutinasComunes.ObtenerCadena(21255) & sufijoTablas & RutinasComunes.ObtenerCadena(21304) & sufijoTablas & RutinasComunes.ObtenerCadena(21343) & sufijoTablas & RutinasComunes.ObtenerCadena(21388) & sufijoTablas & RutinasComunes.ObtenerCadena(24283) & sufijoTablas & RutinasComunes.ObtenerCadena(21425) & sufijoTablas & RutinasComunes.ObtenerCadena(21554)
        If Not esPresupuesto Then
            sSQL += RutinasComunes.ObtenerCadena(21571)
        End If
        sSQL += RutinasComunes.ObtenerCadena(21829) & sufijoTablas & RutinasComunes.ObtenerCadena(21844) & sufijoTablas & RutinasComunes.ObtenerCadena(21859) & NumeroVentaImprimir

        ' Each row read here becomes one report row, and the three running totals are summed over
        ' all of them. With no rows, the list stays empty and every later per-row step does
        ' nothing.
        Dim dr As DataTableReader = BD.ConsultaBD_DataTableReader(sSQL)
        While dr.Read
            Dim listaC As New DatosListados
            listaC.Numerico1 = NumeroVentaImprimir
            ' The section text is derived from two columns of the same row through
            ' obtenerNombreSeccion.
            listaC.Texto71 = obtenerNombreSeccion(dr(RutinasComunes.ObtenerCadena(14123)), dr(RutinasComunes.ObtenerCadena(24343)))
            listaC.Texto18 = dr(RutinasComunes.ObtenerCadena(21974))
            listaC.Texto19 = dr(RutinasComunes.ObtenerCadena(14100))
            If Not bGarantia Then
                If dr(RutinasComunes.ObtenerCadena(14100)).ToString.Contains(RutinasComunes.ObtenerCadena(24360)) Then
                    bGarantia = True
                End If
            End If
            listaC.Numerico2 = dr(RutinasComunes.ObtenerCadena(3664))
            listaC.Numerico3 = dr(RutinasComunes.ObtenerCadena(14027))
            listaC.Numerico4 = dr(RutinasComunes.ObtenerCadena(14081))
            listaC.Numerico5 = dr(RutinasComunes.ObtenerCadena(14056))
            listaC.Numerico6 = dr(RutinasComunes.ObtenerCadena(14230))
            If Not bEsGarantia Then
                ' When bEsGarantia is false, Numerico6 becomes column 14230 plus column 10979
                ' instead of 14230 alone. For example 21 + 5 gives 26.
                listaC.Numerico6 = dr(RutinasComunes.ObtenerCadena(14230)) + dr(RutinasComunes.ObtenerCadena(10979))
            End If
            listaC.Texto30 = ""
            ' Texto30 is only built when esPresupuesto is false and otherwise stays empty.
            If Not esPresupuesto Then

                If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(24367))) Then
                    listaC.Texto30 = RutinasComunes.ObtenerCadena(24390) & dr(RutinasComunes.ObtenerCadena(24435))
                    If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(24458))) Then
                        listaC.Texto30 &= RutinasComunes.ObtenerCadena(24485) & dr(RutinasComunes.ObtenerCadena(24512))
                    End If
                End If
                If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(24539))) Then
                    ' This assignment uses = and not &=, so when both columns 24367 and 24539 hold
                    ' values, the text from this second block replaces the first one.
                    listaC.Texto30 = RutinasComunes.ObtenerCadena(24570) & dr(RutinasComunes.ObtenerCadena(24539))
                    If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(24613))) Then
                        listaC.Texto30 &= RutinasComunes.ObtenerCadena(24485) & dr(RutinasComunes.ObtenerCadena(24648))
                    End If
                End If
            End If
            ' Over the rows these sum as follows. With rows (14230, 14081) of (21, 100) and (10.5,
            ' 50), TotalIVAFactura is 31.5, TotalBancadaFactura is 181.5 and TotalFacturaSinIva is
            ' 150.
            TotalIVAFactura = TotalIVAFactura + (dr(RutinasComunes.ObtenerCadena(14230)))
            TotalBancadaFactura = TotalBancadaFactura + (dr(RutinasComunes.ObtenerCadena(14230)) + dr(RutinasComunes.ObtenerCadena(14081)))
            TotalFacturaSinIva += dr(RutinasComunes.ObtenerCadena(14081))
            lstDatosTrabajosGarantia.Add(listaC)
        End While

        dr.Close()


        Dim sRutaLogo As String = Application.StartupPath & RutinasComunes.ObtenerCadena(33201)

        If Not IsDBNull(LogoIMP) OrElse LogoIMP.Length > 0 Then
            If File.Exists(Application.StartupPath & RutinasComunes.ObtenerCadena(26378) & LogoIMP) Then
                sRutaLogo = Application.StartupPath & RutinasComunes.ObtenerCadena(26378) & LogoIMP
            End If
        End If

        ' The header query uses the prefix instead of the suffix. IIf picks a trailing fragment
        ' for each case of esPresupuesto, and the sale number closes the text.
        sSQL = RutinasComunes.ObtenerCadena(21121) & prefijoTablas & RutinasComunes.ObtenerCadena(24683) & prefijoTablas & RutinasComunes.ObtenerCadena(22053) & prefijoTablas & RutinasComunes.ObtenerCadena(24716) & prefijoTablas & RutinasComunes.ObtenerCadena(24755) & prefijoTablas & RutinasComunes.ObtenerCadena(24784) & prefijoTablas & RutinasComunes.ObtenerCadena(24845) & prefijoTablas & RutinasComunes.ObtenerCadena(24896) & prefijoTablas & RutinasComunes.ObtenerCadena(21388) & prefijoTablas & RutinasComunes.ObtenerCadena(35430) & prefijoTablas & RutinasComunes.ObtenerCadena(35479) & prefijoTablas & RutinasComunes.ObtenerCadena(35522) & prefijoTablas & RutinasComunes.ObtenerCadena(35559) & IIf(esPresupuesto, prefijoTablas & RutinasComunes.ObtenerCadena(24950), "")
        sSQL += IIf(Not esPresupuesto, RutinasComunes.ObtenerCadena(24985), "")
        sSQL += RutinasComunes.ObtenerCadena(25056) & prefijoTablas & RutinasComunes.ObtenerCadena(25071) & RutinasComunes.ObtenerCadena(25120) & RutinasComunes.ObtenerCadena(25169) & RutinasComunes.ObtenerCadena(25212) & RutinasComunes.ObtenerCadena(25277) & RutinasComunes.ObtenerCadena(25330) & RutinasComunes.ObtenerCadena(25385) & RutinasComunes.ObtenerCadena(25432) & RutinasComunes.ObtenerCadena(25483) & RutinasComunes.ObtenerCadena(25548) & RutinasComunes.ObtenerCadena(33335) & RutinasComunes.ObtenerCadena(33398) & RutinasComunes.ObtenerCadena(33451) & RutinasComunes.ObtenerCadena(33500) & RutinasComunes.ObtenerCadena(33563) & RutinasComunes.ObtenerCadena(25613) & RutinasComunes.ObtenerCadena(25682) & RutinasComunes.ObtenerCadena(25751) & RutinasComunes.ObtenerCadena(25820) & RutinasComunes.ObtenerCadena(21829) & prefijoTablas & RutinasComunes.ObtenerCadena(25879) & prefijoTablas & RutinasComunes.ObtenerCadena(25926) & RutinasComunes.ObtenerCadena(21844) & prefijoTablas & RutinasComunes.ObtenerCadena(22456) & NumeroVentaImprimir

        dr = BD.ConsultaBD_DataTableReader(sSQL)
        ' Only the first header row is used. If none comes back, TituloFactura stays empty,
        ' TotalFactura stays 0 and no row gets the header fields.
        If dr.Read Then
            If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(16467))) Then
                If dr(RutinasComunes.ObtenerCadena(16467)) <> 0 Then
                    TituloFactura = RutinasComunes.ObtenerCadena(25979)
                    TotalFactura = dr(RutinasComunes.ObtenerCadena(16467))
                End If
            End If
            ' This check comes after the one on column 16467, so when both columns are nonzero,
            ' this title and total win.
            If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(16436))) Then
                If dr(RutinasComunes.ObtenerCadena(16436)) <> 0 Then
                    TituloFactura = RutinasComunes.ObtenerCadena(25988)
                    TotalFactura = dr(RutinasComunes.ObtenerCadena(16436))
                End If
            End If
            ' For guarantee sales, the header value of column 10979 is taken off both totals.
            ' Continuing the example with 5: Bancada 181.5 becomes 176.5 and IVA 31.5 becomes
            ' 26.5, rounded to TotalDecimalesImpresion places away from zero, so 26.125 at 2
            ' places gives 26.13.
            If bEsGarantia Then
                TotalBancadaFactura -= dr(RutinasComunes.ObtenerCadena(10979))
                TotalIVAFactura = Math.Round(TotalIVAFactura - dr(RutinasComunes.ObtenerCadena(10979)), TotalDecimalesImpresion, MidpointRounding.AwayFromZero)
            End If
            ' IIf evaluates both arguments, which is harmless here because reading a null column
            ' only yields DBNull. A null insurer id is passed on as -1.
            Dim AseguradoraFactura As String = obtnerNombreAseguradora(IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(30334))), -1, dr(RutinasComunes.ObtenerCadena(30334))))
            ' The header values are copied onto every job row because the report reads them per
            ' row. The values that only live in loop variables, TituloObservaciones,
            ' TextoFacturaRapida and Conductor, keep what the last row set.
            For Each _dato As DatosListados In lstDatosTrabajosGarantia


                _dato.Texto31 = IIf(bEsGarantia, RutinasComunes.ObtenerCadena(468), RutinasComunes.ObtenerCadena(13294))
                _dato.Numerico30 = TotalDecimalesImpresion
                _dato.Numerico7 = TotalBancadaFactura
                _dato.Numerico8 = TotalFacturaSinIva
                _dato.Numerico9 = TotalIVAFactura
                _dato.Numerico10 = dr(RutinasComunes.ObtenerCadena(10979))
                _dato.Numerico11 = dr(RutinasComunes.ObtenerCadena(10968))
                _dato.Texto21 = TituloFactura
                _dato.Numerico20 = TotalFactura
                _dato.Fecha1 = dr(RutinasComunes.ObtenerCadena(10909))
                _dato.Texto20 = SerieFactura
                _dato.Texto41 = AseguradoraFactura
                _dato.Texto42 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(35586))), "", dr(RutinasComunes.ObtenerCadena(35586)))
                ' A positive value in column 26022 selects the detailed block, which takes
                ' supplier-guarantee data or the repair's own fields. Otherwise Texto8 gets a
                ' fixed text and Texto9 to Texto15 are blanked.
                If dr(RutinasComunes.ObtenerCadena(26022)) > 0 Then

#Region "Garantia Prov"
                    Dim GarantiaProvNumFactura As String = ""
                    Dim GarantiaProvNumPedido As String = ""
                    Dim GarantiaProvFechaFactura As String = ""
                    Dim GarantiaProvFechaPedido As String = ""
                    Dim GarantiaProvNumAlb As String = ""
                    Dim GarantiaProvFechaAlb As String = ""
                    Dim ProveedorGarantiaNombre As String = ""
                    Dim ProveedorGarantiaNIF As String = ""
                    Dim GarantiaProvNumRep As String = ""
                    Dim bGarantiaProv As Boolean = False
                    'Si es garantia obtenemos los datos de la garantia proveedor (factura/albarán/pedido proveedor)
                    If bGarantiaProveedor Then
                        ' This query sits inside the row loop, so it runs once per job row. It
                        ' depends only on NumeroVentaImprimir, so every row gets the same result.
                        sSQL = RutinasComunes.ObtenerCadena(33626) & NumeroVentaImprimir & RutinasComunes.ObtenerCadena(34012)
                        Dim drGrantiaProv As DataTableReader = BD.ConsultaBD_DataTableReader(sSQL)
                        ' Only the first row counts, and bGarantiaProv is raised only when a row
                        ' exists. Without one, the fields fall back to the repair's own columns.
                        If drGrantiaProv.Read Then
                            GarantiaProvNumFactura = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(12995))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(12995)))
                            GarantiaProvFechaFactura = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(13478))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(13478)))
                            GarantiaProvNumPedido = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(34037))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(34037)))
                            GarantiaProvFechaPedido = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(34066))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(34066)))
                            GarantiaProvNumAlb = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(13381))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(13381)))
                            GarantiaProvFechaAlb = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(13139))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(13139)))
                            ProveedorGarantiaNombre = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(13463))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(13463)))
                            ProveedorGarantiaNIF = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(26072))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(26072)))
                            GarantiaProvNumRep = IIf(IsDBNull(drGrantiaProv(RutinasComunes.ObtenerCadena(26164))), "", drGrantiaProv(RutinasComunes.ObtenerCadena(26164)))
                            bGarantiaProv = True
                        End If
                        drGrantiaProv.Close()
                    End If

                    If bGarantiaProv Then

                        'Datos obtenidos de la garantia proveedor
                        _dato.Texto8 = GarantiaProvNumFactura
                        _dato.Texto9 = GarantiaProvNumAlb
                        _dato.Texto10 = GarantiaProvFechaFactura
                        _dato.Texto11 = GarantiaProvFechaAlb
                        _dato.Texto12 = ProveedorGarantiaNIF
                        _dato.Texto13 = ProveedorGarantiaNombre
                        _dato.Texto14 = GarantiaProvNumPedido
                        _dato.Texto15 = GarantiaProvFechaPedido
                        _dato.Texto45 = GarantiaProvNumRep

                    Else
                        'Datos obtenidos de la propia reparacion (AutoPres)

                        _dato.Texto8 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(12995))), "", dr(RutinasComunes.ObtenerCadena(12995)))
                        _dato.Texto9 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(13381))), "", dr(RutinasComunes.ObtenerCadena(13381)))
                        _dato.Texto11 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(13139))), "", dr(RutinasComunes.ObtenerCadena(13139)))
                        ' Because bMostrarFechaFactura can only be True when esPresupuesto is
                        ' true, this picks the alternate columns 34095 to 34179 only for budgets
                        ' where UsarDatosEnvio returned True.
                        If esPresupuesto And bMostrarFechaFactura Then
                            _dato.Texto10 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(34095))), "", dr(RutinasComunes.ObtenerCadena(34095)))
                            _dato.Texto12 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(34122))), "", dr(RutinasComunes.ObtenerCadena(34122)))
                            _dato.Texto13 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(34139))), "", dr(RutinasComunes.ObtenerCadena(34139)))
                            _dato.Texto14 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(34152))), "", dr(RutinasComunes.ObtenerCadena(34152)))
                            _dato.Texto15 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(34179))), "", dr(RutinasComunes.ObtenerCadena(34179)))
                        Else
                            _dato.Texto10 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26043))), "", dr(RutinasComunes.ObtenerCadena(26043)))
                            _dato.Texto12 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26072))), "", dr(RutinasComunes.ObtenerCadena(26072)))
                            _dato.Texto13 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26091))), "", dr(RutinasComunes.ObtenerCadena(26091)))
                            _dato.Texto14 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26106))), "", dr(RutinasComunes.ObtenerCadena(26106)))
                            _dato.Texto15 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26135))), "", dr(RutinasComunes.ObtenerCadena(26135)))
                        End If
                        _dato.Texto45 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26164))), "", dr(RutinasComunes.ObtenerCadena(26164)))
                    End If
#End Region

                Else

                    _dato.Texto8 = RutinasComunes.ObtenerCadena(26175)
                    _dato.Texto9 = ""
                    _dato.Texto10 = ""
                    _dato.Texto11 = ""
                    _dato.Texto12 = ""
                    _dato.Texto13 = ""
                    _dato.Texto14 = ""
                    _dato.Texto15 = ""
                End If

                ' Texto16 may later be overwritten for every row when MuestraPagos holds in the
                ' previous-balance branch.
                _dato.Texto16 = IIf(esPresupuesto, RutinasComunes.ObtenerCadena(34206), RutinasComunes.ObtenerCadena(8246))
                ' Each issuer field falls back to its own fixed text when the class value is
                ' empty. The exception is the e-mail, which stays empty.
                _dato.Texto1 = IIf(Garantia.Length = 0, RutinasComunes.ObtenerCadena(26426), Garantia)
                _dato.Texto2 = IIf(prevDireccion.Length = 0, RutinasComunes.ObtenerCadena(26467), prevDireccion)
                _dato.Texto7 = IIf(VentaCIF.Length = 0, RutinasComunes.ObtenerCadena(30564), VentaCIF)
                _dato.Texto3 = IIf(prevLocalidadProvincia.Length = 0, RutinasComunes.ObtenerCadena(34229), prevLocalidadProvincia)
                _dato.Texto6 = IIf(prevTelefono.Length = 0, RutinasComunes.ObtenerCadena(26514), prevTelefono)
                _dato.Texto4 = IIf(prevEmail.Length = 0, "", prevEmail)
                _dato.Texto5 = IIf(prevWEB.Length = 0, RutinasComunes.ObtenerCadena(26556), prevWEB)
                ' The operator text from ObtenerRegTaller is always prefixed by the text for key
                ' 35615, even when it is empty.
                _dato.Texto70 = RutinasComunes.ObtenerCadena(35615) & IIf(obsOperario.Length = 0, "", obsOperario)
                _dato.Texto25 = IIf(CampoVentaConcatenar.Length = 0, "", CampoVentaConcatenar)
                _dato.Texto26 = IIf(CampoVentaConcatenarReg.Length = 0, "", CampoVentaConcatenarReg)


                _dato.Texto27 = IIf(AutoPresConcatenarSeguro.Length = 0, "", AutoPresConcatenarSeguro)

                _dato.Texto34 = direccionEntidadGestora
                _dato.Texto35 = sRutaLogo
                _dato.Texto36 = colorFechaFactura




                ' Texto17 starts with the year of the date column plus a separator, but only when
                ' bMostrarFechaFactura is set. Otherwise it starts empty.
                _dato.Texto17 = IIf(bMostrarFechaFactura, CStr(Year(dr(RutinasComunes.ObtenerCadena(10909)))) & RutinasComunes.ObtenerCadena(12366), "")
                If Not esPresupuesto Then
                    _dato.Texto17 &= NumeroFacturacionTaller
                    ' When NumeroFacturacionTaller is empty, Texto17 stays empty and gets no
                    ' separator or padding.
                    If _dato.Texto17.Length > 0 Then
                        _dato.Texto17 &= RutinasComunes.ObtenerCadena(12366)
                        ' Str gives a leading space for positive numbers. For 123, Str returns "
                        ' 123" of length 4, so i runs 0 to 4 and five copies are appended. From 9
                        ' digits on, the upper bound drops below 0 and nothing is appended.
                        For i As Integer = 0 To 8 - Str(NumeroVentaImprimir).Length
                            _dato.Texto17 &= RutinasComunes.ObtenerCadena(26591)
                        Next
                    End If
                End If


                ' Vehicle fields are filled only when column 26208 is not null and the id in
                ' column 26225 is positive. Otherwise the fields keep their defaults.
                If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(26208))) Then
                    If dr(RutinasComunes.ObtenerCadena(26225)) > 0 Then
                        CargarDatosVehiculo(dr(RutinasComunes.ObtenerCadena(26225)))
                        ' Conductor keeps the value from the last row processed here. It is only
                        ' used later, when tipoFactura is positive.
                        Conductor = obtnerDatosClienteXVehiculo(dr(RutinasComunes.ObtenerCadena(26225)))
                        ' matricula, Marca, Modelo, TipocarroceriaReg and TipoCombustible are
                        ' class fields read right after CargarDatosVehiculo, so they must not be
                        ' read before that call. Empty values get fixed fallbacks for the first
                        ' three.
                        _dato.Texto48 = IIf(matricula.Length = 0, RutinasComunes.ObtenerCadena(26281), matricula)
                        _dato.Texto43 = IIf(Marca.Length = 0, RutinasComunes.ObtenerCadena(26318), Marca)
                        _dato.Texto44 = IIf(Modelo.Length = 0, RutinasComunes.ObtenerCadena(26347), Modelo)
                        _dato.Texto47 = IIf(TipocarroceriaReg.Length = 0, "", TipocarroceriaReg)
                        _dato.Texto46 = IIf(TipoCombustible.Length = 0, "", TipoCombustible)
                        _dato.Texto69 = IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(30489))), "", dr(RutinasComunes.ObtenerCadena(30489)))

                    End If
                End If


                _dato.Texto22 = DatosVehiculoVendedor
                _dato.Texto28 = TextoObservaciones
                _dato.Numerico29 = mkm
                _dato.Numerico28 = tipoIP
                ' TituloObservaciones is only set when column 26594 equals -1, and it is never
                ' reset. It decides later whether two observation lines or one fallback line are
                ' added.
                If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(26594))) Then
                    If dr(RutinasComunes.ObtenerCadena(26594)) = -1 Then
                        TituloObservaciones = RutinasComunes.ObtenerCadena(26619)
                    End If
                End If

                If Not esPresupuesto Then
                    ' TextoFacturaRapida is built only when esPresupuesto is false. The two
                    ' optional parts are added with their separator only when the column is not
                    ' null, and the closing value falls back to column 10909 when column 26798 is
                    ' null.
                    TextoFacturaRapida = RutinasComunes.ObtenerCadena(26634) & IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26643))), "", dr(RutinasComunes.ObtenerCadena(26643)))
                    TextoFacturaRapida &= IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26676))), "", RutinasComunes.ObtenerCadena(26709) & dr(RutinasComunes.ObtenerCadena(26676)))

                    TextoFacturaRapida &= IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26714))), "", RutinasComunes.ObtenerCadena(26709) & dr(RutinasComunes.ObtenerCadena(26714)))
                    TextoFacturaRapida &= RutinasComunes.ObtenerCadena(26747)
                    TextoFacturaRapida &= IIf(IsDBNull(dr(RutinasComunes.ObtenerCadena(26798))), dr(RutinasComunes.ObtenerCadena(10909)), dr(RutinasComunes.ObtenerCadena(26798)))
                End If

                If esPresupuesto Then
                    If Not IsDBNull(dr(RutinasComunes.ObtenerCadena(34276))) Then
                        ' For budgets, column 34276 is appended to Texto22 after its prefix text,
                        ' on top of DatosVehiculoVendedor, when it is not null.
                        _dato.Texto22 &= RutinasComunes.ObtenerCadena(34305) & dr(RutinasComunes.ObtenerCadena(34276))
                    End If
                End If
            Next


        End If


        dr.Close()


        Dim lstSubInforme As New List(Of DatosListados)
        ' The sub-report query differs only in its leading fragment, chosen by bEsGarantia, and
        ' shares the suffix, sale number and trailing fragment.
        If Not bEsGarantia Then
            sSQL = RutinasComunes.ObtenerCadena(26831) & sufijoTablas & RutinasComunes.ObtenerCadena(27099) & NumeroVentaImprimir
        Else
            sSQL = RutinasComunes.ObtenerCadena(27142) & sufijoTablas & RutinasComunes.ObtenerCadena(27099) & NumeroVentaImprimir

        End If

        sSQL &= RutinasComunes.ObtenerCadena(27410)

        dr = BD.ConsultaBD_DataTableReader(sSQL)
        While dr.Read

            ' Rows whose column 27457 is zero are skipped, so the sub-report only lists nonzero
            ' entries.
            If dr(RutinasComunes.ObtenerCadena(27457)) <> 0 Then
                Dim listaC As New DatosListados
                listaC.Numerico1 = dr(RutinasComunes.ObtenerCadena(27457))
                listaC.Numerico2 = dr(RutinasComunes.ObtenerCadena(14896))
                listaC.Numerico3 = dr(RutinasComunes.ObtenerCadena(27472))
                listaC.Numerico4 = dr(RutinasComunes.ObtenerCadena(27489))
                listaC.Texto34 = direccionEntidadGestora
                listaC.Numerico30 = TotalDecimalesImpresion
                lstSubInforme.Add(listaC)
            End If
        End While
        dr.Close()

        CerrarConexion()

        ' A positive tipoFactura replaces all other observation logic with a single line holding
        ' the last Conductor value.
        If tipoFactura > 0 Then
            Dim lista As New DatosListados
            lista.Texto1 = Conductor
            listaObservaciones.Add(lista)
        Else
            Dim bObservacionesAParte As Boolean = False
            If Not esPresupuesto Then
                ' An invoice with no job lines has no row 0, so baseIVA starts from 0 then.
                ' baseIVA starts from the header value 10968 that was copied onto every row.
                Dim baseIVA As Double = If(lstDatosTrabajosGarantia.Count > 0, lstDatosTrabajosGarantia(0).Numerico11, 0)

                Dim bMostrarSaldoAnterior As Boolean = False
                ' The flag column of the first row decides the next step. A zero turns on the
                ' previous-balance listing, while any other value only marks observations as
                ' handled. With no row, both flags stay False.
                sSQL = RutinasComunes.ObtenerCadena(27504) & NumeroVentaImprimir
                dr = BD.ConsultaBD_DataTableReader(sSQL)
                If dr.Read Then
                    If dr(RutinasComunes.ObtenerCadena(27732)) = 0 Then
                        bMostrarSaldoAnterior = True
                    Else
                        bObservacionesAParte = True
                    End If
                End If
                dr.Close()
                If bMostrarSaldoAnterior Then
                    Dim bTieneIVA As Boolean = True
                    ' Inside this branch esPresupuesto is false, so prefijoTablas came from key
                    ' 10649 at the start. This comparison therefore leaves bTieneIVA False
                    ' whenever that key yields the same text both times.
                    If prefijoTablas = RutinasComunes.ObtenerCadena(10649) Then
                        bTieneIVA = False
                    Else
                        bTieneIVA = True
                    End If
                    ' Concatenating a Boolean into a String gives "True" or "False", so that word
                    ' is what the query text receives.
                    sSQL = RutinasComunes.ObtenerCadena(27749) & NumeroVentaImprimir & RutinasComunes.ObtenerCadena(28361) & bTieneIVA & RutinasComunes.ObtenerCadena(4391)
                    sSQL &= RutinasComunes.ObtenerCadena(28527)
                    dr = BD.ConsultaBD_DataTableReader(sSQL)

                    ' The rows are read as a DataTable from the same SQL text.
                    Dim dt As DataTable = BD.ConsultaBD_DataTable(sSQL)
                    If dt.Rows.Count > 0 Then
                        bObservacionesAParte = True
                        For Each fila As DataRow In dt.Rows
                            ' Each row lowers the running base and prints the remainder. Starting
                            ' from 1000 with amounts 300 and 200, the lines show 700 and then 500,
                            ' each rounded to TotalDecimalesImpresion places.
                            baseIVA = Math.Round(baseIVA - fila(RutinasComunes.ObtenerCadena(28572)), TotalDecimalesImpresion, MidpointRounding.AwayFromZero)
                            Dim listaC As New DatosListados
                            listaC.Texto1 = fila(RutinasComunes.ObtenerCadena(10909)) & RutinasComunes.ObtenerCadena(28583) & fila(RutinasComunes.ObtenerCadena(28572)) & RutinasComunes.ObtenerCadena(28608) & fila(RutinasComunes.ObtenerCadena(28613)) & RutinasComunes.ObtenerCadena(28630) & baseIVA
                            listaObservaciones.Add(listaC)
                        Next
                    End If
                    ' When MuestraPagos holds, every row's Texto16 is replaced by a fixed text,
                    ' overriding the value set in the header loop.
                    If MuestraPagos Then
                        For Each fila As DatosListados In lstDatosTrabajosGarantia
                            fila.Texto16 = RutinasComunes.ObtenerCadena(28659)
                        Next
                    End If
                End If
            End If
            ' When nothing above produced observations, either two lines are added, the title and
            ' TextoFacturaRapida, or a single fallback line built from the same key that Texto16
            ' used.
            If Not bObservacionesAParte Then
                If TituloObservaciones.Length > 0 Then
                    Dim listaC As New DatosListados
                    listaC.Texto1 = RutinasComunes.ObtenerCadena(34464) & TituloObservaciones
                    listaObservaciones.Add(listaC)
                    listaC = New DatosListados
                    listaC.Texto1 = RutinasComunes.ObtenerCadena(34501) & TextoFacturaRapida
                    listaObservaciones.Add(listaC)
                Else
                    Dim listaC As New DatosListados
                    listaC.Texto1 = IIf(esPresupuesto, RutinasComunes.ObtenerCadena(34206), RutinasComunes.ObtenerCadena(8246)) & RutinasComunes.ObtenerCadena(34528)
                    listaObservaciones.Add(listaC)
                End If
            End If
        End If

        If Not esPresupuesto Then
            If VerifactuActivado Then
                Dim url As String = ""
                Dim huella As String = ""

                If VerifactuActivado Then
                    'VERIFACTU
                    Dim drDatosVerifactu As DataTableReader = BD.ConsultaBD_DataTableReader(RutinasComunes.ObtenerCadena(35640) & NumeroVentaImprimir)
                    If drDatosVerifactu.Read Then
                        url = IIf(IsDBNull(drDatosVerifactu(RutinasComunes.ObtenerCadena(15034))), "", drDatosVerifactu(RutinasComunes.ObtenerCadena(15034)))
                        huella = IIf(IsDBNull(drDatosVerifactu(RutinasComunes.ObtenerCadena(34684))), "", drDatosVerifactu(RutinasComunes.ObtenerCadena(34684)))
                    End If
                    drDatosVerifactu.Close()

                    ' In online mode, every row gets the fixed text for key 322104 in Texto32.
                    If FuncionesComunes.VeriFactuModoOnline(BD) Then
                        For Each listaC As DatosListados In lstDatosTrabajosGarantia
                            listaC.Texto32 = RutinasComunes.ObtenerCadena(322104)
                        Next
                    End If
                    Dim tamImagen As Single = 30
                    If huella.Length > 0 Then

                        ' The ARGB values are opaque white for the background and opaque black for
                        ' the modules.
                        Dim iBackColor As Integer = Color.FromArgb(&HFF, &HFF, &HFF, &HFF).ToArgb()
                        Dim iForeColor As Integer = Color.FromArgb(&HFF, 0, 0, 0).ToArgb()
                        Dim encoder As New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
                        encoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                        encoder.QRCodeScale = Integer.Parse(3)
                        encoder.QRCodeVersion = 0
                        encoder.QRCodeBackgroundColor = Color.FromArgb(iBackColor)
                        encoder.QRCodeForegroundColor = Color.FromArgb(iForeColor)

                        Try
                            ' The fingerprint text is encoded as UTF-8 bytes in byte mode at scale
                            ' 3. The image is written to one fixed path under the startup folder,
                            ' so each call overwrites the file from the previous call.
                            Using Imagen As Image = encoder.Encode(huella, System.Text.Encoding.UTF8)
                                tamImagen = Imagen.Height

                                Imagen.Save(Application.StartupPath & RutinasComunes.ObtenerCadena(322161), Imaging.ImageFormat.Png)
                            End Using
                            ' The path is put on the rows only after a successful save. If
                            ' encoding or saving throws, the exception is swallowed and the rows
                            ' keep no Texto33.
                            For Each listaC As DatosListados In lstDatosTrabajosGarantia
                                listaC.Texto33 = Application.StartupPath & RutinasComunes.ObtenerCadena(322161)
                            Next
                        Catch ex As Exception

                        End Try

                    End If
                End If
            End If
        End If


        ' Every row receives the same translated labels. traducirTexto is called once per label
        ' per row, so a row count of n costs 23 × n calls.
        For Each listaC As DatosListados In lstDatosTrabajosGarantia

            listaC.Texto58 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34744))
            listaC.Texto51 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34757))
            listaC.Texto59 = traducirTexto(BD, RutinasComunes.ObtenerCadena(28998))
            listaC.Texto60 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34780))
            listaC.Texto52 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34795))
            listaC.Texto53 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34806))
            listaC.Texto54 = traducirTexto(BD, RutinasComunes.ObtenerCadena(8800))
            listaC.Texto55 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34817))
            listaC.Texto56 = traducirTexto(BD, RutinasComunes.ObtenerCadena(28937))
            listaC.Texto57 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34840))
            listaC.Texto37 = traducirTexto(BD, RutinasComunes.ObtenerCadena(28880))
            listaC.Texto38 = traducirTexto(BD, RutinasComunes.ObtenerCadena(28897))
            listaC.Texto39 = traducirTexto(BD, RutinasComunes.ObtenerCadena(28918))
            listaC.Texto40 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34867))
            listaC.Texto63 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34874))
            listaC.Texto61 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34885))
            listaC.Texto62 = traducirTexto(BD, RutinasComunes.ObtenerCadena(34906))
            listaC.Texto50 = traducirTexto(BD, RutinasComunes.ObtenerCadena(35727))
            listaC.Texto64 = traducirTexto(BD, RutinasComunes.ObtenerCadena(35746))
            listaC.Texto66 = traducirTexto(BD, RutinasComunes.ObtenerCadena(35757))
            listaC.Texto67 = traducirTexto(BD, RutinasComunes.ObtenerCadena(6660))
            listaC.Texto68 = traducirTexto(BD, RutinasComunes.ObtenerCadena(35768))
            listaC.Texto65 = traducirTexto(BD, RutinasComunes.ObtenerCadena(35779))
        Next
        ' These field assignments publish the lists built above. listaObservaciones was filled
        ' directly along the way.
        listaResultado = lstDatosTrabajosGarantia
        listaSubInforme = lstSubInforme


        ' TieneIRPF is only ever set to True here and never reset, so a nonzero header total
        ' raises it, while a zero total leaves whatever value the field already held.
        If TotalFactura <> 0 Then
            TieneIRPF = True
        End If


    End Sub
End Class
