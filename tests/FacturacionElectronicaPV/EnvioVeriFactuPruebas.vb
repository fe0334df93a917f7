Imports System.IO
Imports System.Xml
Imports FacturacionElectronicaPV

''' <summary>A VERI*FACTU record built, signed and chained, and the licence that gates its sending.</summary>
Public Class EnvioVeriFactuPruebas

    ''' <summary>The record of a sale as EnviarFacturaVF_F builds it, chained to the previous one's fingerprint.</summary>
    Private Shared Function Registro(numero As String, huellaAnterior As String, ByRef huella As String) As XmlDocument
        ' The issuer and receiver carry only their names and tax ids. Every other text argument is
        ' left empty.
        Dim emisor As New EmisorPV("Empresa de Prueba", "", "B12345674", "", "", "", "", "", "", "")
        Dim receptor As New ReceptorPV("CLIENTES VARIOS", "07", "00000000T", "ES", "NIF", "sin email", "", "", False, "")
        Dim desglose As New DataSet
        Dim tabla = desglose.Tables.Add("desglose")
        ' The breakdown columns are untyped. The single row puts base 100 and 21 in
        ' Cuota_Recargo_Equivalencia, and leaves the rate and output tax null.
        For Each columna In {"Clave_Impuesto", "Base_Imponible", "Cuota_Recargo_Equivalencia", "TipoImpositivo", "Cuota_Repercutida"}
            tabla.Columns.Add(columna)
        Next
        tabla.Rows.Add("1", 100D, 21D, DBNull.Value, DBNull.Value)
        Dim h As New GenerarHuella()
        ' The fingerprint is the SHA-256 of a base string built from the issuer id, the
        ' series-prefixed number, the date, the type, tax 21, total 121, the previous fingerprint
        ' and a timestamp. Because the previous fingerprint is part of that string, each record's
        ' fingerprint depends on the one before it.
        huella = h.GenerarHuellaSHA256(h.GenerarCadenaBaseAlta("B12345674", "S-" & numero, "01-03-2025", "F1", 21D, 121D, huellaAnterior, "2025-03-01T10:00:00+01:00"))
        ' The invoice receives the same fingerprint and previous fingerprint, so its XML carries
        ' both. Its amounts (100 base, 21 tax, 121 total) match the hashed figures.
        Dim factura As New FacturaElectronicaVF(True, numero, huella, emisor, receptor, "", New DataSet, desglose, "S-", 100D, 0D, 0D, 0D, 121D, 0D, 121D, 100D, 21D, 21D, 42D,
                                                "", "", False, 1, "S-0", "", huellaAnterior, "1.0", New Date(2025, 3, 1), "", "", "")
        ' The record is returned as an XmlDocument built in memory. The caller decides whether to
        ' save it for signing.
        Return factura.CreaXMLFacturaElectronica()
    End Function

    <Fact>
    Public Sub RegistroFirmadoLlevaLaHuellaAnteriorYSuFirmaVerifica()
        EnCarpetaDelPrograma(
            Sub(carpeta)
                Dim huella1 As String = Nothing, huella2 As String = Nothing
                ' The first record is built only to obtain its fingerprint; its XML is discarded.
                Registro("1", "", huella1)
                Dim registro2 = Registro("2", huella1, huella2)
                Dim ns As New XmlNamespaceManager(registro2.NameTable)
                ' XPath reaches namespaced nodes only through a prefix, so sum1 is bound to the
                ' namespace of the record's root element.
                ns.AddNamespace("sum1", registro2.DocumentElement.NamespaceURI)
                Assert.Equal(huella1, registro2.SelectSingleNode("//sum1:Encadenamiento/sum1:RegistroAnterior/sum1:Huella", ns).InnerText)
                Assert.Equal(huella2, registro2.SelectSingleNode("/sum1:RegistroAlta/sum1:Huella", ns).InnerText)
                ' The total is written with two decimals and a dot, so 121D appears as 121.00.
                Assert.Equal("121.00", registro2.SelectSingleNode("//sum1:ImporteTotal", ns).InnerText)

                ' Signed as the senders sign it: <name>.xml into <name>_firmado.xml.
                Dim pfx = Path.Combine(carpeta, "tmp", "emisor.pfx")
                ' The signer receives the PFX path and its password, clave.
                CrearCertificado(pfx, "clave")
                Dim ruta = Path.Combine(carpeta, "tmp", "2")
                registro2.Save(ruta & ".xml")
                Call New FirmaVF().FirmaXML_Verifactu(ruta, pfx, False, "clave")
                ' The signed copy is loaded from disk, so the check sees exactly what the signer
                ' wrote.
                Dim firmado = Cargar(ruta & "_firmado.xml")
                Assert.True(FirmaValida(firmado))

                ' Changing the signed amount breaks the signature.
                Dim importe = firmado.SelectSingleNode("//*[local-name()='ImporteTotal']")
                ' Replacing 121.00 with 12.10 alters only the text of the amount, yet that alone
                ' must make the check fail.
                importe.InnerText = "12.10"
                Assert.False(FirmaValida(firmado))
            End Sub)
    End Sub

    <Fact>
    Public Sub SinLicenciaNoSeEnviaNada()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            EnCarpetaDelPrograma(
                Sub(carpeta)
                    Dim pfx = Path.Combine(carpeta, "tmp", "emisor.pfx")
                    CrearCertificado(pfx, "clave")
                    Dim ruta = Path.Combine(carpeta, "tmp", "1")
                    ' A real signed record is prepared so that the licence is the only thing that
                    ' can stop the send.
                    Registro("1", "", Nothing).Save(ruta & ".xml")
                    Call New FirmaVF().FirmaXML_Verifactu(ruta, pfx, False, "clave")
                    Dim con As New ConexionNet(bd.Conexion)

                    ' As 045 does before sending: the licence service has granted this terminal none.
                    Assert.False(FuncionesComunes.TieneLicenciaActivaVeriFactu(con, "disco" & "proc", True))
                    Dim envio As New ComunicacionVF()
                    ' The signed XML reaches the sender as the receipt's comprobanteXml.
                    envio.EnvioDatosWR(pfx, "clave", New RecepcionPV With {.comprobanteXml = Cargar(ruta & "_firmado.xml").OuterXml}, True, False)

                    ' No request was made: no reply, and no failed connection either.
                    Assert.Null(envio.xmlRespuesta)
                    Assert.False(envio.errorServ)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub LaLicenciaVeriFactuEsLaDeSuColumnaNoLaDeTicketBai()
        Using bd As New BaseDatosPrueba()
            Dim con As New ConexionNet(bd.Conexion)
            ' A licence value is the hex of the ticks of a date 30 days ahead, followed by P1,
            ' which matches the end of the terminal id D1P1.
            Dim vigente As String = Hex(Date.Now.AddDays(30).Ticks) & "P1"
            ' The terminal holds a TicketBAI licence only: it grants no VERI*FACTU sending.
            bd.Ejecutar("INSERT INTO SFACTELE_CONFIG (ID, ESTADO) VALUES ('D1P1', '" & vigente & "')")
            ' The valid value sits only in ESTADO, and the VERI*FACTU check still refuses it.
            Assert.False(FuncionesComunes.TieneLicenciaActivaVeriFactu(con, "D1P1", False))
            bd.Ejecutar("UPDATE SFACTELE_CONFIG SET VFACTU_ESTADO = '" & vigente & "'")
            ' The same value in VFACTU_ESTADO is enough for the check to pass.
            Assert.True(FuncionesComunes.TieneLicenciaActivaVeriFactu(con, "D1P1", False))
        End Using
    End Sub

    <Fact>
    Public Sub SinActivarDosEnviosSeguidosDejanVeriFactuApagado()
        Using bd As New BaseDatosPrueba()
            Dim con As New ConexionNet(bd.Conexion)
            ' The first send seeds the activation row, the next one reads it.
            Assert.False(FuncionesComunes.TieneActivadoVeriFactu(con))
            Assert.False(FuncionesComunes.TieneActivadoVeriFactu(con))
            ' After two calls exactly one VeriFactu row exists. The second call read the seeded
            ' row instead of inserting another, and that row leaves the feature switched off.
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM SFACTELE_CONFIG WHERE ID_GRUPO = 'VeriFactu'")))
        End Using
    End Sub

    <Fact>
    Public Sub LosDatosDelEmisorVeriFactuSeCarganDeSuConfiguracion()
        ' The SQL that makes the table of the last session is hidden (empty here): its error is shown and passed.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' Province and phone are stored, but none of the five values checked comes from them.
            bd.Ejecutar("INSERT INTO SFACTCONFIG (ValorSerial, ClaveCertificado, Razon_social, Numero_identificador, Provincia, Poblacion, Telefono, SERIE_LOCAL) " &
                        "VALUES ('emisor.pfx', 'clave', 'Empresa de Prueba', 'B12345674', 'Bizkaia', 'Bilbao', '944000000', 'S1')")
            ' The loader writes its results into shared fields of FuncionesComunes. Being shared,
            ' those fields keep these values after the test ends.
            FuncionesComunes.CargarDatosVeriFactu(New ConexionNet(bd.Conexion))
            ' Joining with | checks the certificate file, password, tax id, town and local series
            ' in a single comparison.
            Assert.Equal("emisor.pfx|clave|B12345674|Bilbao|S1", String.Join("|", FuncionesComunes.NombrecertificadoVeriFactu, FuncionesComunes.claveCertificadoVeriFactu,
                                                                             FuncionesComunes.dniVeriFactu, FuncionesComunes.CiudadVeriFactu, FuncionesComunes.serieLocalVeriFactu))
        End Using
    End Sub

End Class
