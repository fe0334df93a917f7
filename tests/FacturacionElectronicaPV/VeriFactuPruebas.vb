Imports System.Globalization
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Threading
Imports FacturacionElectronicaPV

''' <summary>The VERI*FACTU record chain, its QR address, credit note and printed amount, through 004's own code.</summary>
Public Class VeriFactuPruebas

    ''' <summary>The amounts are hashed with a decimal point whatever the culture; a decimal-point culture gives the same chain.</summary>
    Private Shared Function EnCulturaInglesa(Of T)(ByVal trabajo As Func(Of T)) As T
        ' The caller's culture is saved so the Finally can restore it even when the work throws;
        ' without that, later tests on the same thread would keep running under en-US.
        Dim anterior = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            Return trabajo()
        Finally
            Thread.CurrentThread.CurrentCulture = anterior
        End Try
    End Function

    <Fact>
    Public Sub HuellaEncadenaDosRegistros()
        Dim h As New GenerarHuella()
        ' The first record carries an empty previous-hash field, so it opens the chain. Its base
        ' string is hashed with SHA-256 and compared as upper-case hex, which is why both sides go
        ' through ToUpperInvariant.
        Dim primera = EnCulturaInglesa(Function() h.GenerarHuellaSHA256(h.GenerarCadenaBaseAlta(
            "89890001K", "12345678/G33", "01-01-2024", "F1", 12.35D, 123.45D, "", "2024-01-01T19:20:30+01:00")))
        Assert.Equal("3C464DAF61ACB827C65FDA19F352A4E3BDC2C640E9E9FC4CC058073F38F12F60", primera.ToUpperInvariant())

        ' The second record changes only its number and timestamp and takes the first hash,
        ' upper-cased, as its previous-hash field. Its expected value therefore holds only while
        ' the first hash is exactly the one asserted above.
        Dim segunda = EnCulturaInglesa(Function() h.GenerarHuellaSHA256(h.GenerarCadenaBaseAlta(
            "89890001K", "12345679/G34", "01-01-2024", "F1", 12.35D, 123.45D, primera.ToUpperInvariant(), "2024-01-01T19:20:35+01:00")))
        Assert.Equal("F7B94CFD8924EDFF273501B01EE5153E4CE8F259766F88CF6ACB8935802A2B97", segunda.ToUpperInvariant())
    End Sub

    <Fact>
    Public Sub UrlDelQrCodificaLosCamposYUsaElPuntoDecimal()
        ' The two flags choose the host: True, False gives the validation address checked in full,
        ' with the series' space sent as a plus and 241.4 written with a point. False, True gives
        ' the other host, checked only by its prefix.
        Dim url = New GenerarQr().GenerarURL("89890001K", "12345678 G33", "01-01-2024", 241.4D, True, False)
        Assert.Equal("https://prewww2.aeat.es/wlpl/TIKE-CONT/ValidarQR?nif=89890001K&numserie=12345678+G33&fecha=01-01-2024&importe=241.4", url)
        Assert.StartsWith("https://www2.agenciatributaria.gob.es/wlpl/TIKE-CONT/verifactu/qr?", New GenerarQr().GenerarURL("A", "B", "C", 1D, False, True))
    End Sub

    <Fact>
    Public Sub ElAbonoEscribeSusImportesConPuntoDecimal()
        Dim emisor As New EmisorPV("Empresa de Prueba", "", "B12345674", "", "", "", "", "", "", "")
        Dim receptor As New ReceptorPV("CLIENTES VARIOS", "07", "00000000T", "ES", "NIF", "sin email", "", "", False, "")
        Dim desglose As New DataSet
        ' The three columns have no type, so they are String columns and the row keeps its text
        ' exactly as written.
        Dim lineas = desglose.Tables.Add("Desglose")
        For Each columna In {"BaseImponible", "Cantidad", "Precio"}
            lineas.Columns.Add(columna)
        Next
        ' The breakdown holds FormatNumber text in the machine's culture, as the senders fill it.
        lineas.Rows.Add("100.00", "1.00", "21.00")
        ' The credit note XML is built under en-US, and the asserts below expect each amount with
        ' two decimals and a point.
        Dim xml = EnCulturaInglesa(Function() New AbonoElectronicoVF("7", "", emisor, receptor, "Empresa de Prueba", New DataSet, desglose, "A",
                                                                   0D, 0D, 0D, 0D, 0D, 0D, 100D, 0D, 0D, 21D, 121D).CreaXMLFacturaElectronica())
        Dim Texto = Function(ruta As String) xml.SelectSingleNode("//*[local-name()='" & ruta.Replace("/", "']/*[local-name()='") & "']").InnerText
        Assert.Equal("21.00", Texto("GrossAmount"))
        Assert.Equal("100.00", Texto("NetTotal"))
        Assert.Equal("100.00", Texto("LineItem/BaseAmount"))
    End Sub

    <Fact>
    Public Sub ElImporteEnLetrasLeeCadaGrupoDeCifras()
        ' The ticket printer's own words for an amount; its constructor reads the printer set-up, not needed here.
        Dim impresora = DirectCast(FormatterServices.GetUninitializedObject(GetType(ImprimirVF_F)), ImprimirVF_F)
        ' Each group of three digits is read on its own: 20005 gives VEINTE MIL and then CINCO,
        ' and 1500000 reads its millions group and then its thousands group. Trim removes padding
        ' at both ends, so only the words are compared.
        Assert.Equal("VEINTE MIL CINCO", impresora.EnLetras("20005", "").Trim())
        Assert.Equal("UNO MILLON QUINIENTOS MIL", impresora.EnLetras("1500000", "").Trim())
        Assert.Equal("DOS MIL QUINIENTOS", impresora.EnLetras("2500", "").Trim())
        ' An amount below one unit still names its whole part, so it starts with CERO.
        Assert.StartsWith("CERO", impresora.EnLetras("0.50", ""))
        ' The ticket printer's twin spaces its words, and reads cents below ten without CERO.
        Dim ticket = DirectCast(FormatterServices.GetUninitializedObject(GetType(ImprimirVF_T)), ImprimirVF_T)
        Assert.Equal("DOSCIENTOS TREINTA Y CINCO CON VEINTICINCO", ticket.EnLetras("235.25", ""))
        Assert.Equal("DOCE CON CINCO", ticket.EnLetras("12.05", ""))
        ' The other two printer classes are held as Object, so EnLetras is bound late on each of
        ' them at run time, which needs Option Strict Off. Each must read 10.05 without CERO
        ' before its cents.
        For Each otra As Object In {FormatterServices.GetUninitializedObject(GetType(Imprimir_R)), FormatterServices.GetUninitializedObject(GetType(Imprimir_F))}
            Assert.DoesNotContain("CERO", CStr(otra.EnLetras("10.05", "")))
        Next
    End Sub

    <Fact>
    Public Sub LaVersionLlevaElSufijoDelPersonalActivo()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO PROSEG_Clientes (PR_IdCliente, Version_FactuaPV, Nombre_Comercial) VALUES (7, '250101', 'Tienda')")
            ' This staff row has TicketBai set and its own version. The expected 25-01-01-05 is
            ' that version followed by the -05 at the end of its PersonalID.
            bd.Ejecutar("INSERT INTO personal (PersonalID, TicketBai, version_FactuaPV) VALUES ('Prosegur-05', 'True', '25-01-01')")
            ' VERI*FACTU is not activated, so the version gets the active staff suffix.
            Assert.Equal("25-01-01-05", FuncionesComunes.ObtenerVersion(New ConexionNet(bd.Conexion), "7"))
        End Using
    End Sub

    <Fact>
    Public Sub LaFirmaFallidaNoMuestraLaClave()
        EnCarpetaDelPrograma(
            Sub(carpeta)
                Dim pfx = Path.Combine(carpeta, "emisor.pfx")
                ' The certificate is written with the password "clave", so the different password
                ' passed below is bound to fail.
                CrearCertificado(pfx, "clave")
                Dim ruta = Path.Combine(carpeta, "tmp", "VF-1")
                ' FirmaXML_Verifactu takes the path without an extension. The unsigned XML it
                ' reads is written at that path with .xml added.
                File.WriteAllText(ruta & ".xml", "<RegistroAlta/>")
                ' A wrong certificate password: the failure is told, the password typed is not shown.
                Using dialogos As New CierreDialogos()
                    ' CierreDialogos records in Vistos the text of each dialog shown while it is
                    ' alive, so the asserts can check what the user would have seen.
                    Call New FirmaVF().FirmaXML_Verifactu(ruta, pfx, False, "Secreta-1234")
                    Assert.Contains(dialogos.Vistos, Function(v) v.Contains("Error en el proceso de firma"))
                    Assert.DoesNotContain(dialogos.Vistos, Function(v) v.Contains("Secreta-1234"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub LaAnulacionMarcaAnuladaLaFacturaElectronica()
        Using bd As New BaseDatosPrueba()
            ' A second row is inserted so that the check on invoice 8 shows the update touches
            ' only the invoice number passed in.
            bd.Ejecutar("INSERT INTO FacturaElectronica (numeroFactura, anulada) VALUES (7, 0), (8, 0)")
            FuncionesComunes.GuardarAnulacionFacturaElectronica(New ConexionNet(bd.Conexion), 7)
            Assert.True(CBool(bd.Valor("SELECT anulada FROM FacturaElectronica WHERE numeroFactura = 7")))
            Assert.False(CBool(bd.Valor("SELECT anulada FROM FacturaElectronica WHERE numeroFactura = 8")))
        End Using
    End Sub

End Class
