' Builds the data rows for a sale or budget ticket report identified by NumeroVentaImprimir. Line
' rows are read first into a list of DatosListados, then one header row (left-joined to Terceros)
' supplies totals, discount, company data, electronic-invoice fields and the number prefix, which
' are copied onto every line. A second query fills the sub-report list, CalcularRegularizaciones
' and ComprobarPagadopor run, and for invoices the factu and cobros tables decide the payment
' state. The results go to listaResultado, listaSubInforme and listaObservaciones, and the shared
' flags SinIVA and TieneIRPF are set along the way.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.QRCodeEncoder
Imports System.IO
Imports Microsoft.Reporting.WinForms

Partial Public Class GenerarListado
    Sub CrearListadoTicket()
        Dim CifEmpresa As String = NifEmpresa
        Dim SerieEnc As Boolean = False
        Dim lista As New List(Of DatosListados)

        Dim DescuentoGeneral As String = ""
        Dim evalDescuento As Double = 0
        Dim TotalImporte As Double = 0
        Dim TotalIVA As Double = 0
        Dim TotalRetencion As Double = 0
        Dim Hora As DateTime = DateTime.Now

        Dim ClaveOperacion As String = ""
        Dim CadenaQR As String = ""

        ' Budgets read the header from NombreServidor24 and the lines from NombreServidor2.
        ' Anything else reads both from NombreServidor, so tablaOrigen and tablaOrigen2 name the
        ' same table.
        Dim tablaOrigen As String = EntornoActual.NombreServidor24
        Dim tablaOrigen2 As String = EntornoActual.NombreServidor2

        If Not esPresupuesto Then
            tablaOrigen = EntornoActual.NombreServidor
            tablaOrigen2 = EntornoActual.NombreServidor
        End If

        Dim Moneda As String = EntornoActual.BaseDatosGeneral

        ' UCase makes the match against the fixed identifier case-insensitive. When it matches,
        ' the alternative base name goes into Texto36 of every line.
        If UCase(CifCentro) = "A79144140" Then
            Moneda = EntornoActual.BaseDatosIFCGENERAL
        End If
        ' SinIVA is a shared field set here and read later in this method. It decides Numerico6,
        ' the total adjustments, the sub-report query and the Texto31 label.
        SinIVA = DevuelveSinIVA(tablaOrigen, NumeroVentaImprimir)

        ' basePro is worked out in SQL as units times price less the Descuento percentage. For
        ' example, 3 units at 10 with Descuento 10 gives 30 - 3 = 27.
        Dim query As String = "SELECT " & tablaOrigen2 & ".ClaveArticulo, " & tablaOrigen2 & ".Nombre, " &
            tablaOrigen2 & ".Precio as precioReal, " &
            " ((" & tablaOrigen2 & ".unidades * " & tablaOrigen2 & ".Precio) - ((" & tablaOrigen2 & ".unidades * " & tablaOrigen2 & ".Precio) * (Descuento/100))) as basePro, " &
            " ImporteNeto, ImporteIVA, numerico4 as Precioconiva, Recargo"

        ' These columns are only selected for invoices. The reads of comentario, texto8, opciones
        ' and texto13 below sit behind the same flag, because reading an absent column would
        ' throw.
        If Not esPresupuesto Then
            query &= ", comentario, texto8, opciones, texto13"
        End If

        query &= " FROM " & tablaOrigen2 & " WHERE " & tablaOrigen2 & ".numero=" & NumeroVentaImprimir

        Dim datosDR As DataTableReader
        datosDR = CapaDatos.ConsultaBD_DataTableReader(query)

        ' Each line row becomes one DatosListados entry. The header-level values are added to
        ' these same objects later, so this loop must finish before the header loop.
        While datosDR.Read()
            Dim DatosL As New DatosListados
            DatosL.Numerico1 = NumeroVentaImprimir
            DatosL.Texto18 = datosDR("ClaveArticulo")
            DatosL.Texto19 = datosDR("Nombre")
            ' String.Contains is case-sensitive, so only a lowercase "serie" in the name sets the
            ' flag. Once it is set, later rows are not checked.
            If Not SerieEnc Then
                If datosDR("Nombre").ToString.Contains("serie") Then
                    SerieEnc = True
                End If
            End If

            DatosL.Numerico2 = datosDR("precioReal")
            DatosL.Numerico3 = datosDR("basePro")
            DatosL.Numerico4 = datosDR("ImporteNeto")
            DatosL.Numerico5 = datosDR("ImporteIVA")
            DatosL.Numerico6 = datosDR("Precioconiva")
            ' With IVA, the per-line Recargo is added to the displayed price. For example,
            ' Precioconiva 12.10 with Recargo 0.50 shows 12.60. When SinIVA is set, the price is
            ' shown as stored.
            If Not SinIVA Then
                DatosL.Numerico6 = datosDR("Precioconiva") + datosDR("Recargo")
            End If
            DatosL.Texto30 = ""
            ' Texto30 starts empty. If both a comment and options exist, the options text replaces
            ' the comment rather than being appended to it.
            If Not esPresupuesto Then
                If Not IsDBNull(datosDR("comentario")) Then
                    DatosL.Texto30 = "Comentario: " & datosDR("Comentario")
                    If Not IsDBNull(datosDR("texto8")) Then
                        DatosL.Texto30 = DatosL.Texto30 & " " & datosDR("Texto8")
                    End If
                End If
                If Not IsDBNull(datosDR("opciones")) Then
                    DatosL.Texto30 = "Opciones: " & datosDR("opciones")
                    If Not IsDBNull(datosDR("texto13")) Then
                        DatosL.Texto30 = DatosL.Texto30 & " " & datosDR("Texto13")
                    End If
                End If
            End If

            ' These running sums are left unrounded here. TotalImporte adds Precioconiva, TotalIVA
            ' adds Precioconiva plus ImporteNeto, and TotalRetencion adds ImporteNeto.
            TotalImporte += datosDR("Precioconiva")
            TotalIVA += datosDR("Precioconiva") + datosDR("ImporteNeto")
            TotalRetencion += datosDR("ImporteNeto")

            lista.Add(DatosL)
        End While
        datosDR.Close()


        ' The report path defaults to ReportIVA_UE.rdlc next to the executable. It is only
        ' replaced when the named file under Listados actually exists.
        Dim RutaDefectoIVAUE As String = Application.StartupPath + "\ReportIVA_UE.rdlc"
        If Not IsDBNull(RutaDefectoVentas) OrElse RutaDefectoVentas.Length > 0 Then
            If IO.File.Exists(Application.StartupPath + "\Listados\" + RutaDefectoVentas) Then
                RutaDefectoIVAUE = Application.StartupPath + "\Listados\" + RutaDefectoVentas
            End If
        End If

        ' The IIf pieces switch columns by document type: texto10 is added for budgets, and
        ' texto1, texto3, texto6 and numerico4 for invoices. Because of the LEFT JOIN, the
        ' Terceros columns can come back as DBNull, which is why each one is checked before use.
        query = "SELECT " & tablaOrigen & ".DescuentoGeneral, " & tablaOrigen & ".numerico16, " & tablaOrigen & ".Recargo, " &
                tablaOrigen & ".numerico5, " & tablaOrigen & ".fechafactura, " & tablaOrigen & ".UsuarioVerifactu_Desc, " &
                tablaOrigen & ".Sello, " & tablaOrigen & ".numero, " &
                IIf(esPresupuesto, tablaOrigen & ".texto10, ", "") &
                IIf(Not esPresupuesto, "texto1, texto3, texto6, numerico4, ", "") &
                "Terceros.Nombre, " & tablaOrigen & ".texto16 as Texto40, " &
                "Terceros.Telefono, Terceros.Texto48, Terceros.Texto25, Terceros.TipoFactura, " &
                "Terceros.RutaQR, Terceros.CsvHuella, Terceros.ClaveOperacion" &
                " FROM " & tablaOrigen &
                " LEFT JOIN Terceros ON " & tablaOrigen & ".ClaveCliente=Terceros.CentroCoste" &
                " WHERE " & tablaOrigen & ".numero=" & NumeroVentaImprimir

        datosDR = CapaDatos.ConsultaBD_DataTableReader(query)
        ' If no header row exists, the lines keep only their own fields and the totals are never
        ' copied to them.
        If datosDR.Read() Then

            If Not IsDBNull(datosDR("DescuentoGeneral")) Then
                If datosDR("DescuentoGeneral") <> 0 Then
                    DescuentoGeneral = "Backoffice"
                    evalDescuento = datosDR("DescuentoGeneral")
                End If
            End If
            ' numerico16 is checked after DescuentoGeneral, so a nonzero numerico16 wins. For
            ' example, DescuentoGeneral 5 with numerico16 8 gives "AppTPV" and 8.
            If Not IsDBNull(datosDR("numerico16")) Then
                If datosDR("numerico16") <> 0 Then
                    DescuentoGeneral = "AppTPV"
                    evalDescuento = datosDR("numerico16")
                End If
            End If

            ' Without IVA, the header Recargo is taken off both totals. TotalImporte is rounded to
            ' NumeroDecimales with halves away from zero, so 100.005 with 2 decimals becomes
            ' 100.01.
            If SinIVA Then
                TotalIVA = TotalIVA - datosDR("Recargo")
                TotalImporte = Math.Round(TotalImporte - datosDR("Recargo"), NumeroDecimales, MidpointRounding.AwayFromZero)
            End If

            ' The same header values are written into every line, so the report can read them from
            ' any row.
            For Each DatosL In lista
                DatosL.Texto31 = IIf(SinIVA, "EXENTO", "IVA 21%")
                DatosL.Numerico30 = NumeroDecimales
                DatosL.Numerico7 = TotalIVA
                DatosL.Numerico8 = TotalRetencion
                DatosL.Numerico9 = TotalImporte
                DatosL.Numerico10 = datosDR("Recargo")
                DatosL.Numerico11 = datosDR("numerico5")
                DatosL.Texto21 = DescuentoGeneral
                DatosL.Numerico20 = evalDescuento
                DatosL.Fecha1 = datosDR("fechafactura")
                DatosL.Texto20 = RutaNombreFiscalFac

                ' Electronic-invoice fields are filled only when usuarioVerifactu_Desc is
                ' positive. Otherwise a fixed message goes into Texto8 and the other slots are
                ' cleared.
                If datosDR("usuarioVerifactu_Desc") > 0 Then

                    Dim ClaveInforme As String = ""
                    Dim ImporteInforme As String = ""
                    Dim ImportePagoInforme As String = ""
                    Dim ImporteTotalInforme As String = ""
                    Dim NumeroInforme As String = ""
                    Dim IdOperacionInforme As String = ""
                    Dim TipoInforme As String = ""
                    Dim RutaInforme As String = ""
                    Dim CampoClaveOperacion As String = ""

                    Dim lecturaCorrecta As Boolean = False
                    ' When RutaImagenVerifactu is set, the first FacturasElectronicas row ordered
                    ' by Nombre is tried first. The query runs again for every line, and each line
                    ' gets that same first row.
                    Dim rutaIUVMovil As Boolean = RutaImagenVerifactu
                    If rutaIUVMovil Then
                        query = "SELECT Nombre, Importe, Sello, RutaQR, Texto40, Texto48, Tipo, Texto25, ClaveOperacion FROM FacturasElectronicas WHERE numero=" & NumeroVentaImprimir & " ORDER BY Nombre"
                        Dim datosDRFacEle As DataTableReader
                        datosDRFacEle = CapaDatos.ConsultaBD_DataTableReader(query)
                        If datosDRFacEle.Read Then
                            ClaveInforme = IIf(IsDBNull(datosDRFacEle("Nombre")), "", datosDRFacEle("Nombre"))
                            ImporteInforme = IIf(IsDBNull(datosDRFacEle("Importe")), "", datosDRFacEle("Importe"))
                            ImportePagoInforme = IIf(IsDBNull(datosDRFacEle("Sello")), "", datosDRFacEle("Sello"))
                            ImporteTotalInforme = IIf(IsDBNull(datosDRFacEle("RutaQR")), "", datosDRFacEle("RutaQR"))
                            NumeroInforme = IIf(IsDBNull(datosDRFacEle("Texto40")), "", datosDRFacEle("Texto40"))
                            IdOperacionInforme = IIf(IsDBNull(datosDRFacEle("Texto48")), "", datosDRFacEle("Texto48"))
                            TipoInforme = IIf(IsDBNull(datosDRFacEle("Tipo")), "", datosDRFacEle("Tipo"))
                            RutaInforme = IIf(IsDBNull(datosDRFacEle("Texto25")), "", datosDRFacEle("Texto25"))
                            CampoClaveOperacion = IIf(IsDBNull(datosDRFacEle("ClaveOperacion")), "", datosDRFacEle("ClaveOperacion"))
                            lecturaCorrecta = True
                        End If
                        datosDRFacEle.Close()
                    End If
                    ' The two sources fill the Texto slots from different columns. For example,
                    ' Texto14 takes Sello from FacturasElectronicas but RutaQR from Terceros. Go
                    ' by the columns, not by the local variable names.
                    If lecturaCorrecta Then
                        DatosL.Texto8 = ClaveInforme
                        DatosL.Texto9 = NumeroInforme
                        DatosL.Texto10 = ImporteInforme
                        DatosL.Texto11 = IdOperacionInforme
                        DatosL.Texto12 = RutaInforme
                        DatosL.Texto13 = TipoInforme
                        DatosL.Texto14 = ImportePagoInforme
                        DatosL.Texto15 = ImporteTotalInforme
                        DatosL.Texto45 = CampoClaveOperacion
                    Else
                        DatosL.Texto8 = IIf(IsDBNull(datosDR("Nombre")), "", datosDR("Nombre"))
                        DatosL.Texto9 = IIf(IsDBNull(datosDR("Texto40")), "", datosDR("Texto40"))
                        DatosL.Texto10 = IIf(IsDBNull(datosDR("Telefono")), "", datosDR("Telefono"))
                        DatosL.Texto11 = IIf(IsDBNull(datosDR("Texto48")), "", datosDR("Texto48"))
                        DatosL.Texto12 = IIf(IsDBNull(datosDR("Texto25")), "", datosDR("Texto25"))
                        DatosL.Texto13 = IIf(IsDBNull(datosDR("TipoFactura")), "", datosDR("TipoFactura"))
                        DatosL.Texto14 = IIf(IsDBNull(datosDR("RutaQR")), "", datosDR("RutaQR"))
                        DatosL.Texto15 = IIf(IsDBNull(datosDR("CsvHuella")), "", datosDR("CsvHuella"))
                        DatosL.Texto45 = IIf(IsDBNull(datosDR("ClaveOperacion")), "", datosDR("ClaveOperacion"))
                    End If

                Else
                    DatosL.Texto8 = "Sin datos de facturacion electrónica"
                    DatosL.Texto9 = ""
                    DatosL.Texto10 = ""
                    DatosL.Texto11 = ""
                    DatosL.Texto12 = ""
                    DatosL.Texto13 = ""
                    DatosL.Texto14 = ""
                    DatosL.Texto15 = ""
                End If


                DatosL.Texto16 = IIf(esPresupuesto, "Presupuesto", "Factura")

                ' An empty company field becomes a run of question marks so the gap shows on the
                ' printout. Province, centre identifier, second phone and email stay blank
                ' instead.
                DatosL.Texto1 = IIf(CifEmpresa.Length = 0, "??????", CifEmpresa)
                DatosL.Texto2 = IIf(DireccionEmpresa.Length = 0, "?????????", DireccionEmpresa)
                DatosL.Texto7 = IIf(TelefonoEmpresa.Length = 0, "?????????", TelefonoEmpresa)
                DatosL.Texto3 = IIf(CPEmpresa.Length = 0, "?????????", CPEmpresa)
                DatosL.Texto6 = IIf(PoblacionEmpresa.Length = 0, "??????????", PoblacionEmpresa)
                DatosL.Texto4 = IIf(ProvinciaEmpresa.Length = 0, "", ProvinciaEmpresa)
                DatosL.Texto5 = IIf(RazonSocialEmpresa.Length = 0, "?????????", RazonSocialEmpresa)
                DatosL.Texto25 = IIf(CifCentro.Length = 0, "", CifCentro)
                DatosL.Texto26 = IIf(Telefono2Emp.Length = 0, "", Telefono2Emp)
                DatosL.Texto27 = IIf(EmailEmpresa.Length = 0, "", EmailEmpresa)
                DatosL.Texto34 = RutaNombreFiscal
                DatosL.Texto35 = RutaDefectoIVAUE
                DatosL.Texto36 = Moneda

                ' Texto17 is the number prefix. It starts with the invoice year and a dash when
                ' ComprobarVencimiento is set, and invoices then add SerieFacturas.
                DatosL.Texto17 = IIf(ComprobarVencimiento, Year(datosDR("fechafactura")) & "-", "")
                If Not esPresupuesto Then
                    DatosL.Texto17 = DatosL.Texto17 + SerieFacturas
                    ' Padding is added only when the prefix is non-empty. Str puts a leading space
                    ' before a positive number, so 123 gives length 4 and the loop runs 0 to 4,
                    ' adding five zeros: series "A" gives "A-00000", and five zeros plus three
                    ' digits make eight.
                    If DatosL.Texto17.Length > 0 Then
                        DatosL.Texto17 = DatosL.Texto17 + "-"
                        For i As Integer = 0 To 8 - Str(NumeroVentaImprimir).Length
                            DatosL.Texto17 = DatosL.Texto17 + "0"
                        Next
                    End If
                End If
                DatosL.Texto22 = ErrorComprobarNumeroFactura
                DatosL.Texto28 = ErrorComprobarNumeroFactura2
                DatosL.Numerico29 = PendienteEnviar
                DatosL.Numerico28 = ErrorConexion
                ' A Sello of -1 marks the document as annulled. ClaveOperacion is never cleared
                ' afterwards, and it decides which observations are added at the end.
                If Not IsDBNull(datosDR("Sello")) Then
                    If datosDR("Sello") = -1 Then
                        ClaveOperacion = "ANULADA"
                    End If
                End If
                ' CadenaQR is rebuilt from the header on each pass and comes out identical every
                ' time. Its final value is used in the observations.
                If Not esPresupuesto Then
                    CadenaQR = "Emisor: " & IIf(IsDBNull(datosDR("texto1")), "", datosDR("texto1"))
                    CadenaQR = CadenaQR & IIf(IsDBNull(datosDR("texto3")), "", " " & datosDR("texto3"))
                    CadenaQR = CadenaQR & IIf(IsDBNull(datosDR("texto6")), "", " " & datosDR("texto6"))
                    CadenaQR = CadenaQR & " Importe: "
                    CadenaQR = CadenaQR & IIf(IsDBNull(datosDR("numerico4")), "", datosDR("numerico4"))
                End If

                ' For budgets, the header texto10 is appended to the error text in Texto22 as
                ' observations.
                If esPresupuesto Then
                    If Not IsDBNull(datosDR("texto10")) Then
                        DatosL.Texto22 = DatosL.Texto22 & " Observaciones: " & datosDR("texto10")
                    End If
                End If

            Next

        End If

        Dim ListadoSub As New List(Of DatosListados)

        ' In the SinIVA query, columns are aliased so that the same names (numerico1, numerico2,
        ' numerico30, numerico4) can be read in the loop below whichever query ran. The rows are
        ' ordered by numerico1, which is units in that case.
        If Not SinIVA Then
            query = "SELECT texto1,numerico2,numerico30,numerico1,numerico4 FROM " & tablaOrigen2 & " WHERE numero=" & NumeroVentaImprimir
        Else
            query = "SELECT nombre as texto1,numerico2 ,descuento as numerico4, numerico30 as numerico30, unidades as numerico1 ,numerico28 FROM " & tablaOrigen2 & " WHERE numero=" & NumeroVentaImprimir
        End If

        query += " ORDER BY numerico1"

        datosDR = CapaDatos.ConsultaBD_DataTableReader(query)
        While datosDR.Read()
            Dim DatosL As New DatosListados
            DatosL.Numerico1 = datosDR("numerico1")
            DatosL.Numerico2 = datosDR("numerico2")
            DatosL.Numerico3 = datosDR("numerico30")
            DatosL.Numerico4 = datosDR("numerico4")
            DatosL.Texto34 = RutaNombreFiscal
            DatosL.Numerico30 = NumeroDecimales
            ListadoSub.Add(DatosL)
        End While

        ' These two calls run after both lists are built and before the payment checks below.
        CalcularRegularizaciones()

        ComprobarPagadopor()

        Dim textopersona As String = ""
        Dim ActivarPago As Boolean = False

        If Not esPresupuesto Then
            ' Numerico11 holds the header numerico5 copied into every line, so it is read from the
            ' first line. With no line it is 0.
            Dim PrecioSinIVA As Double = If(lista.Count > 0, lista(0).Numerico11, 0)
            Dim ModCobrosEncontrado As Boolean = False

            ' The factu row with Cuentaventa '000' decides the payment path. A numerico1 of 0
            ' sends the code to the cobros table, any other value marks the document paid, and no
            ' row does neither.
            query = "SELECT numerico1,texto4 FROM factu WHERE Cuentaventa='000' AND numero=" & NumeroVentaImprimir
            datosDR = CapaDatos.ConsultaBD_DataTableReader(query)
            If datosDR.Read() Then
                If datosDR("numerico1") = 0 Then
                    ModCobrosEncontrado = True
                Else
                    ActivarPago = True
                End If
            End If

            If ModCobrosEncontrado Then
                Dim Postotal As Boolean = True

                ' In this branch tablaOrigen was set to NombreServidor, so Postotal ends up False.
                ' It is concatenated as its string form, giving Postotal='False'.
                If tablaOrigen = EntornoActual.NombreServidor Then
                    Postotal = False
                Else
                    Postotal = True
                End If

                query = "SELECT importe, texto4 FROM cobros WHERE numero=" & NumeroVentaImprimir & " AND Postotal='" & Postotal & "'"
                query &= " ORDER BY fecha"
                datosDR = CapaDatos.ConsultaBD_DataTableReader(query)
                ' Each payment, in date order, is subtracted from PrecioSinIVA with rounding. For
                ' example, 50 less 20 and then 30 gives 30 and then 0. textopersona keeps the
                ' texto4 of the last payment.
                Dim tablaPagos As DataTable = CapaDatos.ConsultaBD_DataTable(query)
                If tablaPagos.Rows.Count > 0 Then
                    ActivarPago = True
                    For Each fila As DataRow In tablaPagos.Rows
                        PrecioSinIVA = Math.Round(PrecioSinIVA - fila("importe"), NumeroDecimales, MidpointRounding.AwayFromZero)
                        textopersona = fila("texto4")
                    Next
                End If

                ' With MuestraPagos set, every line is relabelled as paid, whether or not any
                ' cobros rows were found.
                If MuestraPagos Then
                    For Each DatosL In lista
                        DatosL.Texto16 = "Factura pagada"
                    Next
                End If
            End If

        End If

        ' For an unpaid document, an annulled one gets a state line and a QR-data line. Any other
        ' gets a single pending-payment line. These entries are appended to listaObservaciones,
        ' which this method does not clear.
        If Not ActivarPago Then
            If ClaveOperacion.Length > 0 Then
                Dim Observacion As New DatosListados
                Observacion.Texto1 = "Estado: " & ClaveOperacion
                listaObservaciones.Add(Observacion)
                Observacion = New DatosListados
                Observacion.Texto1 = "Datos QR: " & CadenaQR
                listaObservaciones.Add(Observacion)
            Else
                Dim ObservacionPendiente As New DatosListados
                ObservacionPendiente.Texto1 = IIf(esPresupuesto, "Presupuesto", "Factura") & " pendiente de pago"
                listaObservaciones.Add(ObservacionPendiente)
            End If
        End If

        ' Every line gets the last payer text, or an empty string when no payment was read.
        For Each DatosL In lista
            DatosL.Texto50 = textopersona
        Next

        ' These assignments publish the lists for the report.
        listaResultado = lista
        listaSubInforme = ListadoSub

        ' Any nonzero general discount sets TieneIRPF. This method never sets it back to False.
        If Not evalDescuento = 0 Then
            TieneIRPF = True
        End If
    End Sub

End Class
