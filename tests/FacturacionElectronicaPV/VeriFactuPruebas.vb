Imports System.Globalization
Imports System.Threading
Imports FacturacionElectronicaPV

''' <summary>The VERI*FACTU record chain, its QR address, through 004's own code.</summary>
Public Class VeriFactuPruebas

    ''' <summary>The amounts are hashed with a decimal point whatever the culture; a decimal-point culture gives the same chain.</summary>
    Private Shared Function EnCulturaInglesa(Of T)(ByVal trabajo As Func(Of T)) As T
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
        Dim primera = EnCulturaInglesa(Function() h.GenerarHuellaSHA256(h.GenerarCadenaBaseAlta(
            "89890001K", "12345678/G33", "01-01-2024", "F1", 12.35D, 123.45D, "", "2024-01-01T19:20:30+01:00")))
        Assert.Equal("3C464DAF61ACB827C65FDA19F352A4E3BDC2C640E9E9FC4CC058073F38F12F60", primera.ToUpperInvariant())

        Dim segunda = EnCulturaInglesa(Function() h.GenerarHuellaSHA256(h.GenerarCadenaBaseAlta(
            "89890001K", "12345679/G34", "01-01-2024", "F1", 12.35D, 123.45D, primera.ToUpperInvariant(), "2024-01-01T19:20:35+01:00")))
        Assert.Equal("F7B94CFD8924EDFF273501B01EE5153E4CE8F259766F88CF6ACB8935802A2B97", segunda.ToUpperInvariant())
    End Sub

    <Fact>
    Public Sub UrlDelQrCodificaLosCamposYUsaElPuntoDecimal()
        Dim url = New GenerarQr().GenerarURL("89890001K", "12345678 G33", "01-01-2024", 241.4D, True, False)
        Assert.Equal("https://prewww2.aeat.es/wlpl/TIKE-CONT/ValidarQR?nif=89890001K&numserie=12345678+G33&fecha=01-01-2024&importe=241.4", url)
        Assert.StartsWith("https://www2.agenciatributaria.gob.es/wlpl/TIKE-CONT/verifactu/qr?", New GenerarQr().GenerarURL("A", "B", "C", 1D, False, True))
    End Sub

End Class
