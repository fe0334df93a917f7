' Gathers everything a delivery-note (albarán) report needs for the sale in NumeroVentaImprimir
' and stores it in the shared fields listaResultado and listaSubInforme. A first query reads the
' sale's payment rows, producing one DatosListados per row and running totals. A second query
' reads the header, customer and shipping data, which are copied into every one of those rows. A
' third query groups the sale lines by tax rate for the sub-report. The method relies on
' class-level state set beforehand (the connection, company fields, NumeroVentaImprimir) and
' writes impuestoIncluido and TieneIRPF back to the class.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft
Imports Microsoft.Reporting.WinForms
Imports ConexionBD
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Configuracion.GeneralConfiguracion

Partial Public Class GenerarListado

#Region "Informes"

    '29-S. Crear Nota de Entrega-Albaran Informe
    Public Sub CrearListadoNotaEntregaAlbaran()

        ' Local copy of the company name, so the client-30 branch can print "Evento" or "Remesa"
        ' without changing the shared NomEmpresa.
        Dim nomEmpresaImp = NomEmpresa
        ' Set during the payment loop and never cleared, so one matching payment row is enough;
        ' together with mirarFormat2 it only drives the logo and name choice for client id 30.
        Dim impIncluido As Boolean = False
        Dim mirarFormat2 As Boolean = False
        Dim listaDatos = New List(Of DatosListados)
        Dim idFiscal = ""
        ' Holds either the equivalence-surcharge or the IRPF percentage, whichever is read last
        ' and nonzero; it later decides TieneIRPF.
        Dim recargo As Double = 0.0
        Dim total As Double = 0.0
        Dim totalBaseImporte As Double = 0.0
        Dim totalImporte As Double = 0.0
        Dim tipoOperacion As String = ""
        Dim clienteNumero As String = ""
        ' Default document label; only the Azure branch for client id 2 replaces it with "NOTA" or
        ' "TIKET".
        Dim tipoEmpresaOperacion As String = "ALBARAN"
        Dim usandoDatosEnvio As Boolean = False
        ' Read once here so every payment row below uses the same choice between shipping and
        ' customer address.
        usandoDatosEnvio = UsarDatosEnvio()
        Dim nombreLogo As String = "logoImpresionVentas.png"
        Dim nombreLogoImp As String = nombreLogo
        ' UCase makes the comparison case-insensitive, so "España" and "españa" both select the
        ' second logo name.
        If UCase(pais_emp) = "ESPAÑA" Then
            nombreLogoImp = "logoImpresionVentas2.png"
        End If
        ' Stored in the class field, not a local; the payment amounts, the totals, the label text
        ' and the choice of tax query below all read it.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta("Ventas", NumeroVentaImprimir)

        ' First query: one row per payment record of the sale. The LEFT JOIN keeps sales with no
        ' matching payment method, in which case PagoDescripcion comes back null and is turned
        ' into an empty string below.
        Dim consultaVenta = "SELECT Ventas.Pagado, Ventas.Observaciones, ((FormasdePago.Descripcion) + ' ' + Ventas.CodigoPago) as PagoDescripcion, Ventas.FPago,
                 Ventas.ImporteRecibido, Ventas.ImporteCambio, Ventas.ImporteMonedero, 
                Ventas.ImporteTarjeta, Ventas.ImporteEfectivo, Ventas.ImporteCheque,
                Ventas.ImporteEntrega, Ventas.ImporteDevuelto, Ventas.ImporteTransferencia,
                Ventas.RefTarjeta, Ventas.NumCheque, Ventas.CobroManual, Ventas.AliasCliente
				FROM Ventas LEFT JOIN FormasdePago On Ventas.FPago  = FormasdePago.Identificador
				WHERE Ventas.NumFactura = " & NumeroVentaImprimir
        ' The store filter is only added inside the client filter, so a store number without a
        ' client id filters nothing.
        If _connection.idCliente > 0 Then
            consultaVenta &= " AND Ventas.AliasCliente= " & _connection.idCliente
            If _connection.tienda > 0 Then
                consultaVenta &= " AND Ventas.NumSerie = " & _connection.tienda
            End If
        End If

        Dim resultadoVenta = _connection.ConsultaBD_DataTableReader(consultaVenta)

        ' Each payment row becomes one report row; the three totals accumulate across all rows and
        ' are written into every row later.
        Do While resultadoVenta.Read
            Dim datosResultado = New DatosListados
            datosResultado.Numerico1 = NumeroVentaImprimir
            datosResultado.Texto18 = IIf(IsDBNull(resultadoVenta.Item("PagoDescripcion")), "", resultadoVenta.Item("PagoDescripcion"))
            datosResultado.Texto19 = resultadoVenta.Item("FPago")

            ' Case-sensitive test for "TRF", while the next test lowercases first; "REM.TRF." sets
            ' both flags, and a value such as "Rem.trf." sets only mirarFormat2.
            If impIncluido = False Then
                If resultadoVenta.Item("FPago").ToString().Contains("TRF") Then
                    impIncluido = True
                End If
            End If
            If mirarFormat2 = False Then
                If LCase(resultadoVenta.Item("FPago")).ToString().Contains("rem.trf.") Then
                    mirarFormat2 = True
                End If
            End If

            datosResultado.Numerico2 = resultadoVenta.Item("Pagado")
            datosResultado.Numerico3 = resultadoVenta.Item("ImporteTransferencia")
            datosResultado.Numerico4 = resultadoVenta.Item("ImporteTarjeta")
            datosResultado.Numerico5 = resultadoVenta.Item("ImporteCheque")
            datosResultado.Numerico6 = resultadoVenta.Item("ImporteEfectivo")
            ' With tax included the cash figure shown adds back the returned amount, e.g. cash 50
            ' and returned 5 print as 55; the totals below still use the raw cash value.
            If impuestoIncluido = True Then
                datosResultado.Numerico6 = resultadoVenta.Item("ImporteEfectivo") + resultadoVenta.Item("ImporteDevuelto")
            End If
            ' total sums cash only, totalBaseImporte sums cash plus card, totalImporte sums card
            ' only; the returned amount is subtracted from the first two after the header is read.
            total += resultadoVenta.Item("ImporteEfectivo")
            totalBaseImporte += resultadoVenta.Item("ImporteEfectivo") + resultadoVenta.Item("ImporteTarjeta")
            totalImporte += resultadoVenta.Item("ImporteTarjeta")

            listaDatos.Add(datosResultado)
        Loop

        resultadoVenta.Close()

        ' Default logo path; it is replaced by the company logo only when logo_emp is non-empty
        ' and that file exists in the logos folder.
        Dim rutalogo = Application.StartupPath & "\logos\logoEmpresa.png"
        If IsDBNull(logo_emp) = False AndAlso logo_emp IsNot Nothing AndAlso logo_emp.Length > 0 Then
            If File.Exists(Application.StartupPath & "\logos\" & logo_emp) Then
                rutalogo = Application.StartupPath & "\logos\" & logo_emp
            End If
        End If
        ' For client id 30 this overrides any company logo; the "TRF" test wins over the
        ' remittance test because it is checked first.
        If _connection.idCliente = 30 Then
            If impIncluido Then
                rutalogo = Application.StartupPath & "\logos\logoEvento.png"
                nomEmpresaImp = "Evento"
            ElseIf mirarFormat2 Then
                rutalogo = Application.StartupPath & "\logos\logoRemesa.png"
                nomEmpresaImp = "Remesa"
            Else
                rutalogo = Application.StartupPath & "\logos\logoGeneral.png"
            End If
        End If

        'mirar las ventas de la empresa elegida con el num albaran
        Dim empresaVenta = ""
        ' For Azure with client id 2 the sale table becomes " NLT_Ventas"; the leading space keeps
        ' the prefix apart from the FROM keyword it is concatenated to.
        If bdAzure = True Then
            If _connection.idCliente = 2 Then
                empresaVenta = " NLT_"
            End If
        End If

        ' Second query: header, customer and shipping data. CPostal and CodPostal are each
        ' selected under two aliases, and the null checks below test one alias while reading the
        ' other, which hold the same column.
        consultaVenta = "SELECT V.TipoDocumento, V.PorcentajeRecargo, V.PorcentajeIRPF, V.ImporteDevuelto, V.ImporteImpuestos,
                V.FechaHora, V.FechaEntrega, V.Observaciones, V.FacturaAnulada, V.IdCliente AS NumCliente,
                C.NomCli, C.NombreComercial, C.Cifnif, C.Telefono, C.Movil, C.email, C.Pais,
                C.CPostal, C.CPostal AS CodigoPostal, C.Direccion1, C.Direccion2, C.Poblacion, C.Provincia,
                E.Nombre AS NombreEnvio, E.Direccion1 AS Direccion1Envio, E.Direccion2 AS Direccion2Envio,
                E.Poblacion AS PoblacionEnvio, E.Provincia AS ProvinciaEnvio,
                E.CodPostal AS CPostalEnvio, E.CodPostal AS CodPostalEnvio, E.Pais AS PaisEnvio,
                E.email AS EmailDirEnvio, E.Telefono AS TelfDirEnvio, E.Observaciones AS ObservacionesEnvio
                FROM " & empresaVenta & "Ventas V LEFT JOIN Clientes C ON V.IdCliente = C.IdCliente
                LEFT JOIN DatosEnvio E ON V.IdDatosEnvio = E.IdDatosEnvio
                WHERE V.NumFactura = " & NumeroVentaImprimir
        ' Unlike the first query, the client and store conditions are applied to both the sale and
        ' the joined customer.
        If _connection.idCliente > 0 Then
            consultaVenta &= " AND V.AliasCliente = " & _connection.idCliente & " AND C.AliasCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                consultaVenta &= " AND V.NumSerie = " & _connection.tienda & " AND C.NumSerie = " & _connection.tienda
            End If
        End If

        resultadoVenta = _connection.ConsultaBD_DataTableReader(consultaVenta)

        ' Only the first header row is read; if there is none, the payment rows keep no header
        ' fields.
        If resultadoVenta.Read Then
            ' TipoDocumento 1 maps to "NOTA" and 2 to "TIKET"; any other value or null keeps
            ' "ALBARAN".
            If bdAzure AndAlso _connection.idCliente = 2 Then
                If IsDBNull(resultadoVenta.Item("TipoDocumento")) = False Then
                    If resultadoVenta.Item("TipoDocumento") = 1 Then
                        tipoEmpresaOperacion = "NOTA"
                    ElseIf resultadoVenta.Item("TipoDocumento") = 2 Then
                        tipoEmpresaOperacion = "TIKET"
                    End If
                End If
            End If

            ' Surcharge is checked before IRPF, so a nonzero IRPF overwrites it: surcharge 5.2
            ' with IRPF 15 ends as "IRPF" and 15.
            If IsDBNull(resultadoVenta.Item("PorcentajeRecargo")) = False Then
                If resultadoVenta.Item("PorcentajeRecargo") <> 0 Then
                    idFiscal = "R.E."
                    recargo = resultadoVenta.Item("PorcentajeRecargo")
                End If
            End If
            If IsDBNull(resultadoVenta.Item("PorcentajeIRPF")) = False Then
                If resultadoVenta.Item("PorcentajeIRPF") <> 0 Then
                    idFiscal = "IRPF"
                    recargo = resultadoVenta.Item("PorcentajeIRPF")
                End If
            End If

            ' Only with tax included is the returned amount deducted, e.g. total 100, returned 10,
            ' numDecimales 2 gives 90.00; totalBaseImporte is reduced by the same amount but not
            ' rounded.
            If impuestoIncluido Then
                totalBaseImporte -= resultadoVenta.Item("ImporteDevuelto")
                total = Math.Round(total - resultadoVenta.Item("ImporteDevuelto"), numDecimales, MidpointRounding.AwayFromZero)
            End If

            ' The same header values are written into every payment row so the report can take
            ' them from whichever row it reads.
            For Each datos As DatosListados In listaDatos
                With datos
                    .Texto31 = IIf(impuestoIncluido, "PVP", "Base Imponible")
                    .Numerico30 = numDecimales
                    .Numerico7 = totalBaseImporte
                    .Numerico8 = totalImporte
                    .Numerico9 = total
                    .Numerico10 = resultadoVenta.Item("ImporteDevuelto")
                    .Numerico11 = resultadoVenta.Item("ImporteImpuestos")
                    .Texto21 = idFiscal
                    .Numerico20 = recargo
                    .Fecha1 = resultadoVenta.Item("FechaHora")
                    .Texto20 = nomIdFiscal

                    Dim observaciones = ""
                    Dim nombreEnvio = ""
                    Dim poblacionEnvio = ""
                    Dim provinciaEnvio = ""
                    Dim cifEnvio = ""
                    Dim telefonoEnvio = ""
                    Dim direccion2Envio = ""
                    Dim direccion1Envio = ""

                    'Obtener datos de envio
                    Dim datosEnvioEncontrados As Boolean = False
                    ' For Azure with client id 4 the recipient data come from fields stored on the
                    ' Ventas row itself; this query runs once per payment row.
                    If bdAzure AndAlso _connection.idCliente = 4 Then
                        Dim consultaVentaEnvio = "SELECT * FROM Ventas
        WHERE NumFactura = " & NumeroVentaImprimir & " and AliasCliente = 4"
                        Dim resultadoVentaEnvio = _connection.ConsultaBD_DataTableReader(consultaVentaEnvio)
                        If resultadoVentaEnvio.Read() Then
                            observaciones = IIf(IsDBNull(resultadoVentaEnvio.Item("Observaciones")), "", resultadoVentaEnvio.Item("Observaciones"))
                            nombreEnvio = IIf(IsDBNull(resultadoVentaEnvio.Item("NmbCliente")), "", resultadoVentaEnvio.Item("NmbCliente"))
                            poblacionEnvio = IIf(IsDBNull(resultadoVentaEnvio.Item("PobCliente")), "", resultadoVentaEnvio.Item("PobCliente"))
                            provinciaEnvio = IIf(IsDBNull(resultadoVentaEnvio.Item("ProvCliente")), "", resultadoVentaEnvio.Item("ProvCliente"))
                            cifEnvio = IIf(IsDBNull(resultadoVentaEnvio.Item("Cifnif")), "", resultadoVentaEnvio.Item("Cifnif"))
                            telefonoEnvio = IIf(IsDBNull(resultadoVentaEnvio.Item("Telefono")), "", resultadoVentaEnvio.Item("Telefono"))
                            direccion2Envio = IIf(IsDBNull(resultadoVentaEnvio.Item("Dir2Cliente")), "", resultadoVentaEnvio.Item("Dir2Cliente"))
                            direccion1Envio = IIf(IsDBNull(resultadoVentaEnvio.Item("Direccion1")), "", resultadoVentaEnvio.Item("Direccion1"))
                            datosEnvioEncontrados = True
                        End If
                        resultadoVentaEnvio.Close()
                    End If

                    ' Precedence for the recipient block: the Ventas-row data above, otherwise the
                    ' shipping record if UsarDatosEnvio is on, otherwise the customer record.
                    If datosEnvioEncontrados Then
                        .Texto8 = observaciones
                        .Texto9 = cifEnvio
                        .Texto10 = nombreEnvio
                        .Texto11 = telefonoEnvio
                        .Texto12 = direccion1Envio
                        .Texto13 = direccion2Envio
                        .Texto14 = poblacionEnvio
                        .Texto15 = provinciaEnvio
                    Else
                        .Texto8 = IIf(IsDBNull(resultadoVenta.Item("Observaciones")), "", resultadoVenta.Item("Observaciones"))
                        .Texto9 = IIf(IsDBNull(resultadoVenta.Item("Cifnif")), "", resultadoVenta.Item("Cifnif"))
                        .Texto11 = IIf(IsDBNull(resultadoVenta.Item("Telefono")), "", resultadoVenta.Item("Telefono"))
                        If usandoDatosEnvio Then
                            .Texto10 = IIf(IsDBNull(resultadoVenta.Item("NombreEnvio")), "", resultadoVenta.Item("NombreEnvio"))
                            .Texto12 = IIf(IsDBNull(resultadoVenta.Item("Direccion1Envio")), "", resultadoVenta.Item("Direccion1Envio"))
                            .Texto13 = IIf(IsDBNull(resultadoVenta.Item("Direccion2Envio")), "", resultadoVenta.Item("Direccion2Envio"))
                            .Texto14 = IIf(IsDBNull(resultadoVenta.Item("PoblacionEnvio")), "", resultadoVenta.Item("PoblacionEnvio"))
                            .Texto15 = IIf(IsDBNull(resultadoVenta.Item("ProvinciaEnvio")), "", resultadoVenta.Item("ProvinciaEnvio"))
                            ' The null test uses CPostalEnvio and the value comes from
                            ' CodPostalEnvio; both are aliases of E.CodPostal.
                            .Texto40 = IIf(IsDBNull(resultadoVenta.Item("CPostalEnvio")), "", resultadoVenta.Item("CodPostalEnvio"))
                            .Texto41 = IIf(IsDBNull(resultadoVenta.Item("PaisEnvio")), "", resultadoVenta.Item("PaisEnvio"))
                            .Texto42 = IIf(IsDBNull(resultadoVenta.Item("EmailDirEnvio")), "", resultadoVenta.Item("EmailDirEnvio"))
                            Dim observacionesEnvio As String = IIf(IsDBNull(resultadoVenta.Item("ObservacionesEnvio")), "", resultadoVenta.Item("ObservacionesEnvio"))
                            Dim telefonoDirEnvio As String = IIf(IsDBNull(resultadoVenta.Item("TelfDirEnvio")), "", resultadoVenta.Item("TelfDirEnvio"))
                            ' Shipping observations and phone only replace the sale observations
                            ' and customer phone when they are non-empty.
                            If observacionesEnvio.Length > 0 Then
                                .Texto8 = observacionesEnvio
                            End If
                            If telefonoDirEnvio.Length > 0 Then
                                .Texto11 = telefonoDirEnvio
                            End If
                        Else
                            .Texto10 = IIf(IsDBNull(resultadoVenta.Item("NomCli")), "", resultadoVenta.Item("NomCli"))
                            .Texto12 = IIf(IsDBNull(resultadoVenta.Item("Direccion1")), "", resultadoVenta.Item("Direccion1"))
                            .Texto13 = IIf(IsDBNull(resultadoVenta.Item("Direccion2")), "", resultadoVenta.Item("Direccion2"))
                            .Texto14 = IIf(IsDBNull(resultadoVenta.Item("Poblacion")), "", resultadoVenta.Item("Poblacion"))
                            .Texto15 = IIf(IsDBNull(resultadoVenta.Item("Provincia")), "", resultadoVenta.Item("Provincia"))
                            ' CPostal and CodigoPostal are both aliases of C.CPostal, so the test
                            ' and the value agree.
                            .Texto40 = IIf(IsDBNull(resultadoVenta.Item("CPostal")), "", resultadoVenta.Item("CodigoPostal"))
                            .Texto41 = IIf(IsDBNull(resultadoVenta.Item("Pais")), "", resultadoVenta.Item("Pais"))
                            .Texto42 = IIf(IsDBNull(resultadoVenta.Item("email")), "", resultadoVenta.Item("email"))
                        End If
                    End If

                    .Texto16 = tipoEmpresaOperacion
                    .Texto26 = tipoEmpresaOperacion
                    If bdAzure AndAlso _connection.idCliente = 2 Then
                        .Texto26 = ""
                    End If
                    ' Empty company fields print a placeholder label; postcode, country, email and
                    ' web fall back to an empty string instead.
                    .Texto1 = IIf(nomEmpresaImp.Length = 0, "Empresa", nomEmpresaImp)
                    .Texto2 = IIf(DirEmpresa.Length = 0, "Dirección", DirEmpresa)
                    .Texto7 = IIf(PobEmpresa.Length = 0, "Población", PobEmpresa)
                    .Texto3 = IIf(ProvEmpresa.Length = 0, "Provincia", ProvEmpresa)
                    .Texto6 = IIf(CifEmpresa.Length = 0, "CIF", CifEmpresa)
                    .Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                    .Texto5 = IIf(telefono_emp.Length = 0, "Teléfono", telefono_emp)
                    .Texto34 = NomImpuesto
                    .Texto35 = rutalogo
                    .Texto36 = nombreLogoImp
                    ' The year of the sale date is printed only when anyoNumFactura is set.
                    .Texto17 = IIf(anyoNumFactura, Year(resultadoVenta.Item("FechaHora")), "")
                    .Texto22 = NumCuenta_Emp
                    .Texto28 = piePagina
                    .Texto25 = IIf(pais_emp.Length = 0, "", pais_emp)
                    .Texto26 = IIf(email_emp.Length = 0, "", email_emp)
                    .Texto27 = IIf(web_emp.Length = 0, "", web_emp)
                    .Numerico29 = MostrarDesglose
                    .Numerico28 = MostrarObsPago

                    If IsDBNull(resultadoVenta.Item("FacturaAnulada")) = False Then
                        If resultadoVenta.Item("FacturaAnulada") = 1 Then
                            tipoOperacion = "ANULADA"
                        End If
                    End If

                    ' Customer number, trade name, mobile and date are joined into one line; the
                    ' delivery date is used when present, otherwise the sale date.
                    clienteNumero = "Cliente: " & IIf(IsDBNull(resultadoVenta.Item("NumCliente")), "", resultadoVenta.Item("NumCliente"))
                    clienteNumero &= IIf(IsDBNull(resultadoVenta.Item("NombreComercial")), "", " - " & resultadoVenta.Item("NombreComercial"))
                    clienteNumero &= IIf(IsDBNull(resultadoVenta.Item("Movil")), "", " - " & resultadoVenta.Item("Movil"))
                    clienteNumero &= " Fecha: "
                    clienteNumero &= IIf(IsDBNull(resultadoVenta.Item("FechaEntrega")), resultadoVenta.Item("FechaHora"), resultadoVenta.Item("FechaEntrega"))
                End With
            Next
        End If

        ' Third query: one sub-report row per tax rate found in the sale lines.
        Dim listaImpuestos = New List(Of DatosListados)
        If impuestoIncluido = True Then
            ' With tax included, line amounts are gross, so base = amount / (1 + rate/100): 121 at
            ' 21 gives base 100, quota 21, total 121.
            consultaVenta = "SELECT DV.TipoImpuesto, SUM(DV.Importe / (1 + DV.TipoImpuesto / 100)) AS BaseImponible,
                SUM(DV.Importe - DV.Importe / (1 + DV.TipoImpuesto / 100)) AS Cuota, SUM(DV.Importe) AS TotalImpuesto
                FROM Ventas INNER JOIN DetalleVentas DV ON Ventas.NumFactura = DV.NumFactura
                WHERE Ventas.NumFactura = " & NumeroVentaImprimir
        Else
            ' Without tax included, line amounts are net: 100 at 21 gives base 100, quota 21,
            ' total 121.
            consultaVenta = "SELECT DV.TipoImpuesto, SUM(DV.Importe) AS BaseImponible,
                SUM(DV.Importe * DV.TipoImpuesto / 100) AS Cuota, SUM(DV.Importe * (1 + DV.TipoImpuesto / 100)) AS TotalImpuesto
                FROM Ventas INNER JOIN DetalleVentas DV ON Ventas.NumFactura = DV.NumFactura
                WHERE Ventas.NumFactura = " & NumeroVentaImprimir
        End If
        If _connection.idCliente > 0 Then
            consultaVenta &= " AND Ventas.AliasCliente= " & _connection.idCliente
            If _connection.tienda > 0 Then
                consultaVenta &= " AND Ventas.NumSerie = " & _connection.tienda
            End If
        End If
        ' Appended after the client and store filters so that GROUP BY follows the complete WHERE
        ' clause.
        consultaVenta &= " GROUP BY DV.TipoImpuesto ORDER BY DV.TipoImpuesto"
        resultadoVenta = _connection.ConsultaBD_DataTableReader(consultaVenta)

        Do While resultadoVenta.Read
            Dim datosImpuesto = New DatosListados
            datosImpuesto.Numerico1 = resultadoVenta.Item("TipoImpuesto")
            datosImpuesto.Numerico2 = resultadoVenta.Item("BaseImponible")
            datosImpuesto.Numerico3 = resultadoVenta.Item("Cuota")
            datosImpuesto.Numerico4 = resultadoVenta.Item("TotalImpuesto")
            datosImpuesto.Texto34 = NomImpuesto
            datosImpuesto.Numerico30 = numDecimales
            listaImpuestos.Add(datosImpuesto)
        Loop

        ' Fills listaObservaciones; this has to run before the "TIKET" check below, which empties
        ' that list for Azure client id 2.
        CargarObsAlbaranNotaEntregaInforme()
        Dim importeImpuestos As Double = listaDatos(0).Numerico11

        If bdAzure AndAlso _connection.idCliente = 2 Then
            If tipoEmpresaOperacion = "TIKET" Then
                listaObservaciones.Clear()
            End If
        End If

        ' Report captions are sent through traducirTexto for every row, after the data fields are
        ' filled.
        For Each datos As DatosListados In listaDatos
            datos.Texto48 = traducirTexto(_connection, "NOTA DE ENTREGA")
            datos.Texto51 = traducirTexto(_connection, "ALBARÁN")
            datos.Texto29 = traducirTexto(_connection, "Fecha")
            datos.Texto31 = traducirTexto(_connection, IIf(impuestoIncluido, "PVP", "Base Imp."))
            datos.Texto52 = traducirTexto(_connection, "Nº Documento")
            datos.Texto53 = traducirTexto(_connection, "Cantidad")
            datos.Texto45 = traducirTexto(_connection, "Descripción")
            datos.Texto44 = traducirTexto(_connection, "Referencia")
            datos.Texto47 = traducirTexto(_connection, "Precio")
            datos.Texto46 = traducirTexto(_connection, "Dto. %")
            datos.Texto37 = traducirTexto(_connection, "Importe")
            datos.Texto38 = traducirTexto(_connection, "Subtotal")
            datos.Texto39 = traducirTexto(_connection, "Forma de Pago")
            datos.Texto40 = traducirTexto(_connection, "Tel.")
            datos.Texto43 = traducirTexto(_connection, "Obs.")
            datos.Texto41 = traducirTexto(_connection, "Email")
            datos.Texto42 = traducirTexto(_connection, "Página")
            datos.Texto50 = traducirTexto(_connection, "Recibí conforme")
        Next

        ' The report reads its main data and tax sub-report from these shared fields.
        listaResultado = listaDatos
        listaSubInforme = listaImpuestos
        ' Any nonzero surcharge or IRPF percentage sets TieneIRPF; the method only ever sets it to
        ' True and never clears it.
        If (recargo = 0.0) = False Then
            TieneIRPF = True
        End If
    End Sub

#End Region

End Class
