Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports FacturacionElectronicaPV

''' <summary>TicketBAI: the QR address with its check codes, the signature, and the licence that gates sending.</summary>
Public Class TicketBaiPruebas

    <Fact>
    Public Sub ElQrLlevaElIdentificadorConSuCodigoDeControlYElDeLaDireccion()
        Dim anterior = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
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
                Dim pfx = Path.Combine(carpeta, "emisor.pfx")
                CrearCertificado(pfx, "clave")
                Dim ruta = Path.Combine(carpeta, "tmp", "TBAI-1")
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
                    envio.EnvioDatosWR(pfx, "clave", New RecepcionPV With {.comprobanteXml = "<T:TicketBai xmlns:T=""urn:ticketbai:emision""/>"}, True, "48")
                    Assert.Null(envio.xmlRespuesta)
                    Assert.False(envio.errorServ)
                End Sub)
        End Using
    End Sub

End Class
