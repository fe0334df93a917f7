''' <summary>The checks that the e-invoicing and sales screens rest on: a company tax id's control character and
''' the CRC-8 that closes a TicketBAI identifier.</summary>
Public Class ComprobacionQRPruebas

    <Fact>
    Public Sub ElCifSeAceptaConSuControlEnCifraOLetraYSinEl_No()
        Assert.True(ComprobacionQR.CalculosCIFDNI.ValidarCIF("A58818501"))
        Assert.True(ComprobacionQR.CalculosCIFDNI.ValidarCIF("p5881850a"))
        Assert.False(ComprobacionQR.CalculosCIFDNI.ValidarCIF("A58818502"))
        Assert.False(ComprobacionQR.CalculosCIFDNI.ValidarCIF("I58818501"))
        Assert.False(ComprobacionQR.CalculosCIFDNI.ValidarCIF("12345678Z"))
        Assert.False(ComprobacionQR.CalculosCIFDNI.ValidarCIF(""))
    End Sub

    <Fact>
    Public Sub ElCrc8DelTextoSaleEnTresCifras()
        Assert.Equal("244", ComprobacionQR.CRC8.calculate("123456789"))
        Assert.Equal("000", ComprobacionQR.CRC8.calculate(""))
    End Sub
End Class
