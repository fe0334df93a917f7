Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Threading
Imports FacturacionElectronicaPV

''' <summary>TicketBAI: the QR address with its check codes, the signature, the licence that gates sending, and credit notes.</summary>
Public Class TicketBaiPruebas

    <Fact>
    Public Sub ElQrLlevaElIdentificadorConSuCodigoDeControlYElDeLaDireccion()
        Dim anterior = Thread.CurrentThread.CurrentCulture
        ' Under es-ES the decimal separator is a comma, yet the QR amount must still read 12.50.
        ' The previous culture is restored in Finally.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        ' S/1 must be URL-encoded as S%2F1. The identifier is passed with a trailing dash, after
        ' which its check code is appended.
        Try
            ' Bizkaia (48); the identifier's CRC-8 is 237, and the whole address gets its own.
            Assert.Equal("https://batuz.eus/QR_TBAI/?id=TBAI-00000006Y-251019-btFpwP8dcLGAF-237&numSerieFac=S%2F1&numFactura=7&importe=12.50&crc=238",
                         FuncionesComunes.ObtenerWebQr("TBAI-00000006Y-251019-btFpwP8dcLGAF-", "S/1", "7", 12.5D, "48", False))
        Finally
            Thread.CurrentThread.CurrentCulture = anterior
        End Try
    End Sub

    <Fact>
    Public Sub LaFacturaFirmadaVerificaConSuCertificado()
        EnCarpetaDelPrograma(
            Sub(carpeta)
                ' The certificate and the XML sit in the program folder. The signer takes the path
                ' without .xml and writes _firmado.xml beside it.
                Dim pfx = Path.Combine(carpeta, "emisor.pfx")
                CrearCertificado(pfx, "clave")
                Dim ruta = Path.Combine(carpeta, "tmp", "TBAI-1")
                ' A minimal TicketBai document in its namespace is all the signer receives.
                File.WriteAllText(ruta & ".xml", "<T:TicketBai xmlns:T=""urn:ticketbai:emision""><Cabecera><IDVersionTBAI>1.2</IDVersionTBAI></Cabecera><Factura><ImporteTotalFactura>12.50</ImporteTotalFactura></Factura></T:TicketBai>")
                Call New FirmaPV().FirmaXML_Xades(ruta, pfx, False, "clave", "")
                Assert.True(FirmaValida(Cargar(ruta & "_firmado.xml")))
            End Sub)
    End Sub

    <Fact>
    Public Sub SinLicenciaNoSeEnviaNada()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            EnCarpetaDelPrograma(
                Sub(carpeta)
                    Dim pfx = Path.Combine(carpeta, "emisor.pfx")
                    CrearCertificado(pfx, "clave")
                    Dim con As New ConexionNet(bd.Conexion)
                    ' As 045 does before sending: no licence has been granted to this terminal.
                    Assert.False(FuncionesComunes.TieneLicenciaActiva(con, "disco" & "proc", True))
                    Dim envio As New ComunicacionPV()
                    ' The last argument, 48, is the same province code the QR test uses.
                    envio.EnvioDatosWR(pfx, "clave", New RecepcionPV With {.comprobanteXml = "<T:TicketBai xmlns:T=""urn:ticketbai:emision""/>"}, True, "48")
                    Assert.Null(envio.xmlRespuesta)
                    ' A null reply together with errorServ False shows the sender made no request
                    ' at all.
                    Assert.False(envio.errorServ)
                End Sub)
        End Using
    End Sub

    ''' <summary>A tax breakdown table as the credit-note sender reads it: "rate|base|tax" rows, in the machine's culture.</summary>
    Private Shared Function Impuestos(ParamArray filas As String()) As DataSet
        ' The columns are untyped, so values keep the comma decimals the calling test's es-ES
        ' culture expects.
        Dim ds As New DataSet
        Dim tabla = ds.Tables.Add("Impuestos")
        For Each columna In {"Porcentaje", "Base", "Cuota"}
            tabla.Columns.Add(columna)
        Next
        For Each fila In filas
            ' Each rate|base|tax string splits into the three cells in column order.
            tabla.Rows.Add(fila.Split("|"c))
        Next
        Return ds
    End Function

    <Fact>
    Public Sub ElAbonoDeUnaVentaConDosTiposDaUnaFilaPorTipo()
        Dim anterior = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Try
            ' The sender's breakdown step, with the prices of the sale including tax.
            Dim abono = DirectCast(FormatterServices.GetUninitializedObject(GetType(AbonoFacturaPV_T)), AbonoFacturaPV_T)
            abono.ImpuestoIncluido = True
            Dim paso = GetType(AbonoFacturaPV_T).GetMethod("ObtenerImpuestosAbono", BindingFlags.Instance Or BindingFlags.NonPublic)
            ' The tax-included bases of the second set lose their tax: 60,50 - 10,50 = 50,00 and
            ' 55,00 - 5,00 = 50,00. Tax passes through unchanged, one row per rate.
            Dim resultado = DirectCast(paso.Invoke(abono, {Impuestos("21|121,00|21,00", "10|110,00|10,00"), Impuestos("21|60,50|10,50", "10|55,00|5,00")}), DataSet)
            Assert.Equal({"21|50,00|10,50", "10|50,00|5,00"},
                         resultado.Tables("Impuestos").Rows.Cast(Of DataRow).Select(Function(f) f("Porcentaje") & "|" & f("Base") & "|" & f("Cuota")).ToArray())
        Finally
            Thread.CurrentThread.CurrentCulture = anterior
        End Try
    End Sub

    <Fact>
    Public Sub LaModificacionConDosTiposDaUnaFilaPorTipo()
        Dim anterior = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Try
            ' The modification sender's step: each rate of the modified sale, less the same rate of the credited one.
            Dim modificacion = DirectCast(FormatterServices.GetUninitializedObject(GetType(ModificacionFacturaPV_T)), ModificacionFacturaPV_T)
            modificacion.ImpuestoIncluido = True
            Dim paso = GetType(ModificacionFacturaPV_T).GetMethod("CalcularDiferenciaImpuestos", BindingFlags.Instance Or BindingFlags.NonPublic)
            ' The helper builds a TablaImpuestos table holding rate and tax-included base only.
            ' The step supplies iiff_importe in its result.
            Dim tabla = Function(filas As String()) As DataSet
                            Dim ds As New DataSet
                            Dim t = ds.Tables.Add("TablaImpuestos")
                            t.Columns.Add("iiff_concepto") : t.Columns.Add("iiff_BaseImponible")
                            For Each fila In filas : t.Rows.Add(fila.Split("|"c)) : Next
                            Return ds
                        End Function
            ' Each result row is returned as rate|base|tax, with the tax read from iiff_importe.
            Dim diferencia = Function(abonadas As String()) DirectCast(paso.Invoke(modificacion, {tabla({"21|242,00", "10|220,00"}), tabla(abonadas)}), DataSet).Tables("TablaImpuestos").Rows.Cast(Of DataRow).Select(Function(f) f("iiff_concepto") & "|" & f("iiff_BaseImponible") & "|" & f("iiff_importe")).ToArray()
            ' At 21%, 242,00 - 121,00 = 121,00 splits into a base of 100,00 and tax of 21,00. At
            ' 10%, 220,00 - 110,00 = 110,00 gives 100,00 and 10,00.
            Assert.Equal({"21|100,00|21,00", "10|100,00|10,00"}, diferencia({"21|121,00", "10|110,00"}))
            ' With nothing credited, the whole sale is the difference: 242,00 gives 200,00 and
            ' 42,00, and 220,00 gives 200,00 and 20,00.
            Assert.Equal({"21|200,00|42,00", "10|200,00|20,00"}, diferencia(New String() {}))
        Finally
            Thread.CurrentThread.CurrentCulture = anterior
        End Try
    End Sub

    <Fact>
    Public Sub ElAbonoRectificativoSeBuscaPorFacturaYTipo()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("CREATE TABLE FPV_DatosLin_Devolucion (FPV_DEV_numDevolucion INTEGER, FPV_DatosLin_precioTot DOUBLE, FPV_CMD_numFactura INTEGER, FPV_CMD_esBoleta BIT, FPV_CMD_numModif INTEGER)")
            bd.Ejecutar("INSERT INTO FPV_DatosLin_Devolucion VALUES (55, 12.5, 7, False, 1)")
            bd.Ejecutar("INSERT INTO FPV_DatosLin_Devolucion VALUES (66, 8, 9, True, 1)")
            Dim con As New ConexionNet(bd.Conexion)
            Assert.Equal(55L, FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(con, 7, False))
            Assert.Equal(66L, FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(con, 9, True))
            ' Invoice 9 exists only with esBoleta True, so looking it up with False finds nothing
            ' and yields -1.
            Assert.Equal(-1L, FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(con, 9, False))
        End Using
    End Sub

    <Fact>
    Public Sub LaAnulacionLlevaElEmisorYLaFacturaQueAnula()
        Dim emisor As New EmisorPV("Empresa de Prueba", "", "B12345674", "", "", "", "", "", "", "")
        ' The document is built in memory from invoice 7, series S1 and licence LIC-1. Nodes are
        ' read by local name, which ignores namespaces.
        Dim anulacion = New FacturaAnulacionPV("7", "", emisor, "S1", "LIC-1", "Caja", False, "1.0", "B12345674").CreaXMLFacturaElectronica()
        Dim valor = Function(nombre As String) anulacion.SelectSingleNode("//*[local-name()='" & nombre & "']").InnerText
        Assert.Equal("B12345674|S1|7|LIC-1", String.Join("|", valor("cif"), valor("serie"), valor("numero_factura"), valor("Licencia")))
    End Sub

    <Fact>
    Public Sub ElLroeDeUnaPersonaEnviaSuNombreYSusDosApellidos()
        ' The LROE service of this machine (ServidorHacienda unset): the issuer travels in the Factura header.
        Dim cabecera As String = Nothing
        ' The sender's request goes to this listener on localhost port 8760.
        Dim servidor As New HttpListener()
        servidor.Prefixes.Add("http://localhost:8760/")
        servidor.Start()
        ' The task handles exactly one request: it keeps the Factura header, answers with a
        ' Recibido status and closes the response.
        Dim atiende = Tasks.Task.Run(Sub()
                                         Dim contexto = servidor.GetContext()
                                         cabecera = contexto.Request.Headers("Factura")
                                         Dim respuesta = Text.Encoding.UTF8.GetBytes("<RespuestaLROE><Estado>Recibido</Estado></RespuestaLROE>")
                                         contexto.Response.OutputStream.Write(respuesta, 0, respuesta.Length)
                                         contexto.Response.Close()
                                     End Sub)
        Try
            Using dialogos As New CierreDialogos()
                EnCarpetaDelPrograma(
                    Sub(carpeta)
                        Dim pfx = Path.Combine(carpeta, "emisor.pfx")
                        CrearCertificado(pfx, "clave")
                        ' The issuer's name has three words, which must be split into a first name
                        ' and two surnames.
                        Dim emisor As New EmisorPV("Ana Ruiz Soto", "", "00000000T", "", "", "", "", "", "", "")
                        Dim envio As New ComunicacionLROE()
                        envio.EnvioDatosWR(pfx, "clave", New RecepcionPV With {.comprobanteXml = "<LROE/>"}, True, "", emisor, False)
                        Assert.False(envio.errorServ)
                    End Sub)
            End Using
            ' The test waits up to 10 seconds for the handler. False would mean no request ever
            ' reached the listener.
            Assert.True(atiende.Wait(10000))
        Finally
            ' Stopping the listener in Finally frees the port even when an assertion fails.
            servidor.Stop()
        End Try
        ' The header is JSON, with the issuer under DocumentLROE.Emisor.
        Dim datos = Newtonsoft.Json.Linq.JObject.Parse(cabecera)("DocumentLROE")("Emisor")
        Assert.Equal("Ana", datos("PrimerNombre").ToString())
        ' The surnames are sorted before comparing, so either field order is accepted.
        Assert.Equal({"Ruiz", "Soto"}, {datos("PrimerApellido").ToString(), datos("SegundoApellido").ToString()}.OrderBy(Function(a) a))
    End Sub

End Class
