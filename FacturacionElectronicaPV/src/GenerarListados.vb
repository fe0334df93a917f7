' Builds the data for a "RECOGIDA" report of one sale, read from either the budget tables or the
' invoice tables depending on esPresupuesto. CrearListadoRecogida queries the sale's lines, then
' its header, then the sub-report rows, and for invoices also the payments. Each line becomes a
' DatosListados entry, and the header adds one more entry at the end of the list. The header and
' totals fields are then copied onto every entry, so each row can print them. Results go to the
' class members listaResultado, listaSubInforme and listaObservaciones, and every query runs
' through the shared connection cn2.
Imports System.Drawing.Printing
Imports System.Web.UI.WebControls
Imports FacturacionElectronicaPV.Ext

Partial Public Class GenerarListado

    Public Sub CrearListadoRecogida()
        Dim dtrC As DataTableReader
        Dim sql As String

        ' Set on the instance before any query runs, so other members of the partial class can see
        ' that a pickup listing is being built.
        esRecogida = True

        ' The policy number is copied once at the start and is reused for every entry at the
        ' Texto1 assignment further down.
        Dim numPoliza As String = NumeroPoliza
        Dim bRecuperaNOmbre As Boolean
        Dim listado As New List(Of DatosListados)
        Dim textoVehic As String = ""
        Dim importeMatricula As Double
        Dim importeArt As Double
        Dim totalNeto As Double
        Dim totalDescuentoArt As Double
        Dim fechaMatriculacion As Date = Now
        Dim nombreCliente As String = ""
        Dim ClienteDocumento As String = ""
        ' Budget tables are the default and are swapped for the invoice tables only when
        ' esPresupuesto is False; every SQL string below inserts these names between fixed
        ' fragments.
        Dim titTablas As String = TablaPresupuestos
        Dim titSubTablas As String = SubTablaPresupuestos

        If esPresupuesto = False Then
            titTablas = TablaFacturas
            titSubTablas = SubTablaFacturas
        End If

        Dim titulo As String

        titulo = "PET.SPT"
        ' UCase makes the check case-insensitive, so a contract series of "mg" or "Mg" also gets
        ' the "MG" title.
        If UCase(Me.tmpSerieContrato) = "MG" Then titulo = "MG"

        ' Must be computed before the line loop, because it decides whether each line's net amount
        ' includes tax and whether the header tax is later taken off the totals.
        PresentadoenBase = EstaPresentadoEnBase(titTablas, NumeroVentaImprimir)

        sql = SqlSelect & titSubTablas & SqlLineas1 & titSubTablas & SqlLineas2 & titSubTablas & SqlLineas3 & titSubTablas &
              SqlLineas4 & titSubTablas & SqlLineas5 & titSubTablas & SqlLineas6 & titSubTablas &
              SqlLineas7 & titSubTablas & SqlLineas8
        ' Invoice tables expose extra line columns, so their select fragment is added only for
        ' invoices; the line loop reads the observation columns only in that same case.
        If esPresupuesto = False Then
            sql = sql & SqlLineasFactura
        End If

        sql = sql & SqlFrom & titSubTablas & SqlJoin & titSubTablas & SqlWhereLineas & NumeroVentaImprimir
        ' A positive NumeroLineaImprimir limits the listing to that single line; zero or a
        ' negative value keeps all lines of the sale.
        If NumeroLineaImprimir > 0 Then
            sql = sql & SqlAnd & titSubTablas & SqlFiltroLinea & NumeroLineaImprimir
        End If

        dtrC = cn2.ConsultaBD_DataTableReader(sql)
        Do While dtrC.Read()
            Dim d As New DatosListados()
            d.Numerico1 = NumeroVentaImprimir
            d.Texto18 = dtrC(CampoCodigoArticulo)
            d.Texto19 = dtrC(CampoDescripcion)
            If bRecuperaNOmbre = False Then
                If dtrC(CampoDescripcion).ToString.Contains(TextoBuscado) Then
                    bRecuperaNOmbre = True
                End If
            End If
            ' Values go straight from the reader into numeric fields, so a NULL in any of these
            ' columns fails the conversion.
            d.Numerico2 = dtrC(CampoCantidad)
            d.Numerico3 = dtrC(CampoPrecio)
            d.Numerico4 = dtrC(CampoImporteArticulo)
            d.Numerico5 = dtrC(CampoPorcentaje)
            d.Numerico6 = dtrC(CampoImporteNeto)
            ' When amounts are not presented on a base, the line shows net plus its own tax; for
            ' example, net 100 and tax 21 gives 121 in Numerico6.
            If PresentadoenBase = False Then
                d.Numerico6 = dtrC(CampoImporteNeto) + dtrC(CampoImpuesto)
            End If
            d.Texto30 = ""
            ' Texto30 stays empty for budgets. For invoices, the second observation is appended
            ' even when the first is NULL, and each extra text is added only when its own column
            ' is not NULL.
            If esPresupuesto = False Then
                If IsDBNull(dtrC(CampoObs1)) = False Then
                    d.Texto30 = TxtObs1 & dtrC(CampoObs1Texto)
                    If IsDBNull(dtrC(CampoObs1Extra)) = False Then
                        d.Texto30 = d.Texto30 & TxtSeparadorObs & dtrC(CampoObs1ExtraTexto)
                    End If
                End If
                If IsDBNull(dtrC(CampoObs2)) = False Then
                    d.Texto30 = d.Texto30 & TxtObs2 & dtrC(CampoObs2)
                    If IsDBNull(dtrC(CampoObs2Extra)) = False Then
                        d.Texto30 = d.Texto30 & TxtSeparadorObs & dtrC(CampoObs2ExtraTexto)
                    End If
                End If
            End If

            ' Totals are kept from the raw net amount, without the per-line tax added above;
            ' totalDescuentoArt adds net plus article amount for each line.
            totalNeto = totalNeto + dtrC(CampoImporteNeto)
            totalDescuentoArt = totalDescuentoArt + (dtrC(CampoImporteNeto) + dtrC(CampoImporteArticulo))
            importeArt = importeArt + dtrC(CampoImporteArticulo)
            listado.Add(d)
        Loop
        dtrC.Close()

        ' The header query follows the same pattern as the line query, with budget-only or
        ' invoice-only fragments picked by the two IIf calls.
        sql = SqlSelect & titTablas & SqlCab1 & titTablas & SqlCab2 & titTablas & SqlCab3 & titTablas &
            SqlCab4 & titTablas & SqlCab5 & titTablas & SqlCab6 & titTablas &
            SqlCab7 & titTablas & SqlLineas7 & titTablas & SqlCab8 & titTablas & SqlCab9 & titTablas & SqlCab10 & titTablas & SqlCab11 & titTablas &
            SqlCab12 & titTablas & SqlCab13 & titTablas & SqlCab14 & titTablas &
            SqlCab15 & titTablas & SqlCab16 & titTablas & SqlCab17 &
            Microsoft.VisualBasic.IIf(esPresupuesto, titTablas & SqlCabPresupuesto, "") &
            Microsoft.VisualBasic.IIf(esPresupuesto = False, SqlCabFactura, "") &
            SqlCab18 & titTablas & SqlCab19 & SqlCab20 & SqlCab21 & SqlCab22 & SqlCab23 & SqlCab24 & SqlCab25 & SqlCab26 &
            SqlCab27 & SqlCab28 & SqlCab29 & SqlCab30 & SqlCab31 & SqlCab32 &
            SqlFrom & titTablas & SqlCab33 & titTablas & SqlCab34 & SqlJoin & titTablas & SqlWhereCabecera & NumeroVentaImprimir

        dtrC = cn2.ConsultaBD_DataTableReader(sql)
        If dtrC.Read() Then
            ' The header entry is added to the list before it is filled; it is the last element,
            ' so the For Each loop below fills it along with all the line entries.
            Dim d As New DatosListados
            listado.Add(d)

            d.Numerico1 = NumeroVentaImprimir
            '-------------------------------------------------------------------------
            If IsDBNull(dtrC(CampoImporteMatricula)) = False Then
                If (dtrC(CampoImporteMatricula) <> 0) Then
                    textoVehic = TxtMatriculacion
                    importeMatricula = dtrC(CampoImporteMatricula)
                End If
            End If
            ' Checked after the registration amount, so when both are non-zero the vehicle label
            ' and amount win. For example, registration 300 and vehicle 9000 leave textoVehic =
            ' TxtVehiculo and importeMatricula = 9000.
            If IsDBNull(dtrC(CampoImporteVehiculo)) = False Then
                If (dtrC(CampoImporteVehiculo) <> 0) Then
                    textoVehic = TxtVehiculo
                    importeMatricula = dtrC(CampoImporteVehiculo)
                End If
            End If
            ' With amounts presented on a base, the header tax is taken off both running totals.
            ' Example: line nets 100 and 50 with header tax 21 and NumDecimales 2 give totalNeto =
            ' Round(150 - 21) = 129.
            If PresentadoenBase Then
                totalDescuentoArt = totalDescuentoArt - dtrC(CampoImpuesto)
                totalNeto = Math.Round(totalNeto - dtrC(CampoImpuesto), NumDecimales, MidpointRounding.AwayFromZero)
            End If
            '-------------------------------------------------------------------------

            Dim nombreAseguradora As String
            ' A NULL insurer is passed as -1.
            nombreAseguradora = obtnerNombreAseguradora(IIf(IsDBNull(dtrC(CampoAseguradora)), -1, dtrC(CampoAseguradora)))

            'datos de la reparación------------------------------
            Dim FirmaAsegNecesaria As Boolean
            Dim FirmaAsegNecesariaTexto1 As String
            Dim AutorizoUsoVehiculoAlt As Boolean
            Dim AutorizoUsoVehiculoAltTexto As String
            Dim AsaproPromocion As Boolean
            Dim AsaproPromocionTexto As String
            Dim DesPresClienteCargoBateria As Boolean
            Dim DesPresClienteCargoBateriaTexto As String

            ' A NULL column counts as False, and the Yes/No text depends on a match with
            ' ValorFirmaNecesaria rather than on the raw flag.
            FirmaAsegNecesaria = IIf(IsDBNull(dtrC(CampoFirmaAsegurado)), False, dtrC(CampoFirmaAsegurado))
            If FirmaAsegNecesaria = ValorFirmaNecesaria Then
                FirmaAsegNecesariaTexto1 = TxtSi
            Else
                FirmaAsegNecesariaTexto1 = TxtNo
            End If

            AutorizoUsoVehiculoAlt = IIf(IsDBNull(dtrC(CampoAutorizoVehiculoAlt)), False, dtrC(CampoAutorizoVehiculoAlt))
            If AutorizoUsoVehiculoAlt Then
                AutorizoUsoVehiculoAltTexto = TxtSi
            Else
                AutorizoUsoVehiculoAltTexto = TxtNo
            End If

            AsaproPromocion = IIf(IsDBNull(dtrC(CampoPromocion)), False, dtrC(CampoPromocion))
            If AsaproPromocion Then
                AsaproPromocionTexto = TxtSi
            Else
                AsaproPromocionTexto = TxtNo
            End If

            DesPresClienteCargoBateria = IIf(IsDBNull(dtrC(CampoPromocion)), False, dtrC(CampoPromocion))
            If DesPresClienteCargoBateria Then
                DesPresClienteCargoBateriaTexto = TxtSi
            Else
                DesPresClienteCargoBateriaTexto = TxtNo
            End If

            'fin datos de la reparación
            '------------------------------

            For Each linea As DatosListados In listado
                '--------------------------------------------------------------------
                linea.Texto31 = IIf(PresentadoenBase, TxtSi, TxtNo)
                linea.Numerico30 = NumDecimales
                linea.Numerico7 = totalDescuentoArt
                linea.Numerico8 = importeArt
                linea.Numerico9 = totalNeto
                linea.Numerico10 = dtrC(CampoImpuesto)
                linea.Numerico11 = dtrC(CampoTotal)
                linea.Texto21 = textoVehic
                linea.Numerico20 = importeMatricula
                linea.Fecha1 = dtrC(CampoFecha)
                linea.Texto20 = TituloInforme
                linea.Texto6 = nombreAseguradora
                linea.Memo3 = IIf(IsDBNull(dtrC(CampoObservaciones)), "", dtrC(CampoObservaciones))
                linea.Memo2 = IIf(IsDBNull(dtrC(CampoComentarios)), "", dtrC(CampoComentarios))

                '-------------------------------------------
                linea.Texto7 = IIf(IsDBNull(dtrC(CampoContacto1)), "", dtrC(CampoContacto1))
                linea.Texto5 = IIf(IsDBNull(dtrC(CampoContacto2)), "", dtrC(CampoContacto2))
                linea.Texto23 = FirmaAsegNecesariaTexto1
                linea.Texto18 = AutorizoUsoVehiculoAltTexto
                linea.Texto19 = AsaproPromocionTexto
                linea.Texto21 = DesPresClienteCargoBateriaTexto


                ' A client id above zero fills the client fields, with each NULL column turned
                ' into an empty string; otherwise a fixed name and blank contact fields are used.
                If dtrC(CampoIdCliente) > 0 Then
                    linea.Texto8 = IIf(IsDBNull(dtrC(CampoClienteNombre)), "", dtrC(CampoClienteNombre))
                    linea.Texto9 = IIf(IsDBNull(dtrC(CampoClienteNif)), "", dtrC(CampoClienteNif))
                    linea.Texto10 = IIf(IsDBNull(dtrC(CampoClienteDireccion)), "", dtrC(CampoClienteDireccion))
                    linea.Texto11 = IIf(IsDBNull(dtrC(CampoClientePoblacion)), "", dtrC(CampoClientePoblacion))
                    linea.Texto12 = IIf(IsDBNull(dtrC(CampoClienteCP)), "", dtrC(CampoClienteCP))
                    linea.Texto13 = IIf(IsDBNull(dtrC(CampoClienteProvincia)), "", dtrC(CampoClienteProvincia))
                    linea.Texto14 = IIf(IsDBNull(dtrC(CampoClienteTelefono)), "", dtrC(CampoClienteTelefono))
                    linea.Texto15 = IIf(IsDBNull(dtrC(CampoClienteEmail)), "", dtrC(CampoClienteEmail))
                    linea.Texto45 = IIf(IsDBNull(dtrC(CampoClienteExtra)), "", dtrC(CampoClienteExtra))
                Else
                    linea.Texto8 = "RMT"
                    linea.Texto9 = ""
                    linea.Texto10 = ""
                    linea.Texto11 = ""
                    linea.Texto12 = ""
                    linea.Texto13 = ""
                    linea.Texto14 = ""
                    linea.Texto15 = ""
                End If

                Dim strPath As String


                ' The vehicle data is loaded only when the vehicle column is not NULL and its id
                ' is positive. CargarDatosVehiculo must run first, because the next lines read the
                ' tmp* members it fills. Texto35 gets a file path only when that file exists under
                ' the startup folder.
                If IsDBNull(dtrC(CampoVehiculo)) = False Then
                    If dtrC(CampoIdVehiculo) > 0 Then
                        CargarDatosVehiculo(dtrC(CampoIdVehiculo))
                        strPath = Application.StartupPath & RutaImagenes
                        linea.Texto2 = Microsoft.VisualBasic.IIf(Me.tmpNumBastidor.Length = 0, TxtSinBastidor, Me.tmpNumBastidor)
                        linea.Texto3 = Microsoft.VisualBasic.IIf(Me.tmpMatricula.Length = 0, TxtSinMatricula, Me.tmpMatricula)
                        linea.Texto4 = Microsoft.VisualBasic.IIf(Me.tmpColor.Length = 0, TxtSinColor, Me.tmpColor)

                        linea.Texto25 = Microsoft.VisualBasic.IIf(Me.tmpModelo.Length = 0, "", Me.tmpModelo)
                        linea.Texto27 = Microsoft.VisualBasic.IIf(Me.tmpMarca.Length = 0, "", Me.tmpMarca)

                        If Me.tmpNombrefichero.Length > 0 Then
                            If System.IO.File.Exists(Application.StartupPath & RutaFicheros & Me.tmpNombrefichero) Then
                                strPath = Application.StartupPath & RutaFicheros & Me.tmpNombrefichero
                                linea.Texto35 = strPath
                            End If
                        End If

                    End If
                End If

                linea.Texto16 = "RECOGIDA"
                linea.Texto1 = Microsoft.VisualBasic.IIf(numPoliza.Length = 0, TxtSinPoliza, numPoliza)
                ' These descriptions use the tmx* members, which this method does not load, with
                ' placeholder texts for empty values.
                linea.Texto32 = Microsoft.VisualBasic.IIf(Me.tmxMarca.Length = 0, TxtSinMarca, Me.tmxMarca) &
                    TxtEspacio & Microsoft.VisualBasic.IIf(Me.tmxModelo.Length = 0, TxtSinModelo, Me.tmxModelo)
                linea.Texto33 = TxtBastidor & Microsoft.VisualBasic.IIf(Me.tmxBastidor.Length = 0, TxtSinBastidor2, Me.tmxBastidor) &
                    TxtMatricula & Microsoft.VisualBasic.IIf(Me.tmxMatricula.Length = 0, TxtSinMatricula2, Me.tmxMatricula) &
                    TxtColor & Microsoft.VisualBasic.IIf(Me.tmxColor.Length = 0, "", Me.tmxColor)
                linea.Texto34 = country
                linea.Texto36 = titulo


                ' Texto17 starts with the document year and a space only when
                ' bLimpiarCentroOperativo is set. For invoices, the company and then padding are
                ' appended.
                linea.Texto17 = Microsoft.VisualBasic.IIf(bLimpiarCentroOperativo, Microsoft.VisualBasic.Year(dtrC(CampoFecha)) & TxtEspacio, "")
                If esPresupuesto = False Then
                    linea.Texto17 = linea.Texto17 & Empresa
                    If linea.Texto17.Length > 0 Then
                        linea.Texto17 = linea.Texto17 & TxtEspacio
                        ' Str puts a leading space before positive numbers, so for sale 1234 Str
                        ' gives " 1234" (length 5). The loop then runs from 0 to 3 and appends
                        ' TxtRelleno four times.
                        For iCont As Integer = 0 To 8 - Str(NumeroVentaImprimir).Length
                            linea.Texto17 = linea.Texto17 & TxtRelleno
                        Next
                    End If
                End If

                linea.Texto22 = NombreTaller

                If IsDBNull(dtrC(CampoTipoCliente)) = False Then
                    If dtrC(CampoTipoCliente) = -1 Then
                        nombreCliente = TxtClienteContado
                    End If
                End If

                If esPresupuesto = False Then
                    ' Text describing the client document is built from number, series, year and
                    ' date, with NULL parts left out. It falls back to the header date when the
                    ' document date is NULL.
                    ClienteDocumento = TxtDocumento & Microsoft.VisualBasic.IIf(IsDBNull(dtrC(CampoDocNumero)), "", dtrC(CampoDocNumero))
                    ClienteDocumento = ClienteDocumento & Microsoft.VisualBasic.IIf(IsDBNull(dtrC(CampoDocSerie)), "", TxtSeparadorDoc & dtrC(CampoDocSerie))
                    ClienteDocumento = ClienteDocumento & Microsoft.VisualBasic.IIf(IsDBNull(dtrC(CampoDocAnio)), "", TxtSeparadorDoc & dtrC(CampoDocAnio))
                    ClienteDocumento = ClienteDocumento & TxtFechaDoc
                    ClienteDocumento = ClienteDocumento & Microsoft.VisualBasic.IIf(IsDBNull(dtrC(CampoFechaDocumento)), dtrC(CampoFecha), dtrC(CampoFechaDocumento))
                End If
            Next

        End If
        dtrC.Close()


        Dim listSub As New List(Of DatosListados)

        ' The sub-report query differs only in its prefix, picked by whether amounts are presented
        ' on a base; both use the same filter and order.
        If PresentadoenBase = False Then
            sql = SqlSubFactura & titSubTablas & SqlSubWhere & NumeroVentaImprimir
        Else
            sql = SqlSubPresentado & titSubTablas & SqlSubWhere & NumeroVentaImprimir
        End If
        sql = sql & SqlSubOrden

        dtrC = cn2.ConsultaBD_DataTableReader(sql)
        Do While dtrC.Read()
            Dim dato As New DatosListados()

            ' The four sub-report columns are read as numbers with no NULL check; each row also
            ' carries the country and the decimal count.
            dato.Numerico1 = dtrC(CampoSub1)
            dato.Numerico2 = dtrC(CampoSub2)
            dato.Numerico3 = dtrC(CampoSub3)
            dato.Numerico4 = dtrC(CampoSub4)
            dato.Texto34 = country
            dato.Numerico30 = NumDecimales
            listSub.Add(dato)
        Loop
        CerrarLectura()

        Dim hayPagos As Boolean
        hayPagos = False
        If esPresupuesto = False Then
            ' Every entry got the header total in Numerico11 in the loop above, so the first entry
            ' gives that total. When listado is empty the balance starts at 0.
            Dim importePendiente As Double = If(listado.Count > 0, listado(0).Numerico11, 0)
            Dim hayPendiente As Boolean = False
            ' Payment details are read only for invoices, and only when the first row's pending
            ' column equals zero. Any other value just sets hayPagos.
            sql = SqlPagosPendientes & NumeroVentaImprimir
            dtrC = cn2.ConsultaBD_DataTableReader(sql)
            If dtrC.Read() Then
                If dtrC(CampoPendiente) = 0 Then
                    hayPendiente = True
                Else
                    hayPagos = True
                End If
            End If
            dtrC.Close()
            If hayPendiente Then
                Dim bOtraTabla As Boolean = True
                Dim tablaPagos As DataTable
                ' bOtraTabla is concatenated into the SQL as its Boolean text. It is False for the
                ' invoice tables and True for the budget tables.
                If titTablas = TablaFacturas Then
                    bOtraTabla = False
                Else
                    bOtraTabla = True
                End If
                sql = SqlPagos1 & NumeroVentaImprimir & SqlPagos2 & bOtraTabla & SqlPagos3
                sql = sql & SqlPagosOrden
                dtrC = cn2.ConsultaBD_DataTableReader(sql)
                tablaPagos = cn2.ConsultaBD_DataTable(sql)
                If tablaPagos.Rows.Count > 0 Then
                    hayPagos = True
                    For Each fila As DataRow In tablaPagos.Rows
                        ' Each payment lowers the running balance, rounded to NumDecimales. For
                        ' example, a total of 121 with payments of 50 and then 71 prints balances
                        ' of 71 and then 0.
                        importePendiente = Math.Round(importePendiente - fila(CampoImportePago), NumDecimales, MidpointRounding.AwayFromZero)
                        Dim obs As New DatosListados()
                        obs.Texto1 = fila(CampoFecha) & TxtPago1 & fila(CampoImportePago) & TxtPago2 & fila(CampoFormaPago) & TxtPago3 & importePendiente
                        ' Observation entries are only added to listaObservaciones here, never
                        ' cleared, one entry per payment in the order the query returns them.
                        listaObservaciones.Add(obs)
                    Next
                End If
                ' When MuestraPagos is set, Texto16 on every entry is replaced with TxtPagado,
                ' overriding "RECOGIDA".
                If MuestraPagos Then
                    For Each d As DatosListados In listado
                        d.Texto16 = TxtPagado
                    Next
                End If
            End If
        End If

        ' The clause text is fetched once and then shared by every entry.
        Dim tmpclientetlf As String = cagrarClausulaRecepcion()

        For Each d As DatosListados In listado
            d.Memo4 = tmpclientetlf
        Next
        ' Each entry triggers 32 separate traducirTexto calls on cn2. These run after the data
        ' loops, so their results replace any earlier values in the same fields.
        For Each d As DatosListados In listado
            d.Texto36 = traducirTexto(cn2, EtiquetaTexto36)
            d.Texto37 = traducirTexto(cn2, EtiquetaTexto37)
            d.Texto38 = traducirTexto(cn2, EtiquetaTexto38)
            d.Texto39 = traducirTexto(cn2, EtiquetaTexto39)
            d.Texto40 = traducirTexto(cn2, EtiquetaTexto40)
            d.Texto41 = traducirTexto(cn2, EtiquetaTexto41)
            d.Texto42 = traducirTexto(cn2, EtiquetaTexto42)
            d.Texto43 = traducirTexto(cn2, EtiquetaTexto43)
            d.Texto44 = traducirTexto(cn2, EtiquetaTexto44)
            d.Texto45 = traducirTexto(cn2, EtiquetaTexto45)
            d.Texto46 = traducirTexto(cn2, EtiquetaTexto46)
            d.Texto47 = traducirTexto(cn2, EtiquetaTexto47)
            d.Texto48 = traducirTexto(cn2, EtiquetaTexto48)
            d.Texto49 = traducirTexto(cn2, EtiquetaTexto49)
            d.Texto50 = traducirTexto(cn2, EtiquetaTexto50)
            d.Texto51 = traducirTexto(cn2, EtiquetaTexto51)
            d.Texto52 = traducirTexto(cn2, EtiquetaTexto52)
            d.Texto53 = traducirTexto(cn2, EtiquetaTexto53)
            d.Texto54 = traducirTexto(cn2, EtiquetaTexto54)
            d.Texto55 = traducirTexto(cn2, EtiquetaTexto55)
            d.Texto56 = traducirTexto(cn2, EtiquetaTexto56)
            d.Memo5 = traducirTexto(cn2, EtiquetaMemo5)
            d.Texto57 = traducirTexto(cn2, EtiquetaTexto57)
            d.Texto58 = traducirTexto(cn2, EtiquetaTexto58)
            d.Texto59 = traducirTexto(cn2, EtiquetaTexto59)
            d.Texto22 = traducirTexto(cn2, EtiquetaTexto22)
            d.Texto23 = traducirTexto(cn2, EtiquetaTexto23)
            d.Texto24 = traducirTexto(cn2, EtiquetaTexto24)
            d.Texto25 = traducirTexto(cn2, EtiquetaTexto25)
            d.Texto26 = traducirTexto(cn2, EtiquetaTexto26)
            d.Texto27 = traducirTexto(cn2, EtiquetaTexto27)
            d.Texto28 = traducirTexto(cn2, EtiquetaTexto28)
        Next

        ' The finished lists are published only at the end. If any query above throws, the
        ' previous listaResultado and listaSubInforme stay in place.
        listaResultado = listado
        listaSubInforme = listSub
    End Sub


End Class
