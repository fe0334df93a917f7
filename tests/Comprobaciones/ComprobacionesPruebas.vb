''' <summary>Los filtros de teclado: lo que devuelven sustituye a la tecla pulsada (ChrW(0) la descarta).</summary>
Public Class ComprobacionesPruebas
    Private ReadOnly c As New Comprobaciones.Comprobaciones
    ''' <summary>
    ''' The running culture's decimal separator: textoNumerico answers a typed "." with this
    ''' character, so the expectations hold whichever separator the machine uses.
    ''' </summary>
    Private ReadOnly separador As Char = CChar(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

    <Fact>
    Public Sub SoloNumerosDejaCifrasYTeclasDeControl()
        Assert.Equal("7"c, c.textoSoloNumeros("7"c))
        Assert.Equal(ChrW(8), c.textoSoloNumeros(ChrW(8)))
        Assert.Equal(ChrW(0), c.textoSoloNumeros("a"c))
        ' A comma is refused here in every culture: only digits and control keys such as backspace
        ' pass.
        Assert.Equal(ChrW(0), c.textoSoloNumeros(","c))
    End Sub

    ' 030 frmCajaInicial: textoNumerico(e.KeyChar, sender, totalDecimales).
    <Fact>
    Public Sub TextoNumericoAdmiteUnSeparadorYLasCifrasDecimalesDadas()
        Using caja As New TextBox()
            caja.Text = "12"
            ' With 2 decimals allowed, "." comes back as the culture's separator; with 0 decimals,
            ' the same key is discarded.
            Assert.Equal(separador, c.textoNumerico("."c, caja, 2))
            Assert.Equal(ChrW(0), c.textoNumerico("."c, caja, 0))
            Assert.Equal(ChrW(0), c.textoNumerico("x"c, caja, 2))

            caja.Text = "12" & separador & "5"
            ' The caret is put at the end because the decimal count is judged at the typing
            ' position.
            caja.SelectionStart = caja.Text.Length
            ' Once the text holds a separator, a second one is refused.
            Assert.Equal(ChrW(0), c.textoNumerico(","c, caja, 2))
            Assert.Equal("3"c, c.textoNumerico("3"c, caja, 2))
            caja.Text = "12" & separador & "50"
            caja.SelectionStart = caja.Text.Length
            ' Two decimals are already typed after the separator, so a third digit at the end is
            ' refused.
            Assert.Equal(ChrW(0), c.textoNumerico("3"c, caja, 2))
            ' Delante del separador se sigue escribiendo.
            caja.SelectionStart = 1
            Assert.Equal("3"c, c.textoNumerico("3"c, caja, 2))
        End Using
    End Sub
End Class
