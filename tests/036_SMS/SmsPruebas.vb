Public Class SmsPruebas

    Private Shared Function EnvioIndividual(bd As BaseDatosPrueba) As SMS.frmEnvioIndividual
        Dim cbd = Conexion(bd)
        Dim f = SMS.frmEnvioIndividual.Instance(cbd, Util(bd), New Point(0, 0), New Size(900, 700), -1, "")
        f.Show()
        Ctl(Of TextBox)(f, "txtTelefono").Text = "600111222"
        Ctl(Of TextBox)(f, "txtMensaje").Text = "Su pedido está listo"
        Return f
    End Function

    <Fact>
    Public Sub ElEnvioIndividualPasaElSmsPorLaPasarela()
        Using bd As New BaseDatosPrueba(), pasarela As New PasarelaSms.PasarelaSms()
            bd.Ejecutar("INSERT INTO EmpresaUsuaria (Empresa, SaldoCaracteres) VALUES ('Tienda', 100)")
            bd.Ejecutar("INSERT INTO CONTADOR (IDENT, VALOR) VALUES ('IDMAIL', 1)")
            Dim f = EnvioIndividual(bd)
            Try
                Assert.Equal("Tienda", Ctl(Of TextBox)(f, "txtRemitente").Text)
                ' After the send, the history record names its table with a hidden text: the engine refuses it.
                CierreDialogos.Durante(Sub() Ctl(Of Button)(f, "cmdAceptar").PerformClick())
                Assert.Contains(pasarela.Envios, Function(envio) envio.Contains("Su pedido está listo") And envio.Contains("600111222"))
                Assert.Equal("Sms enviado", Ctl(Of Label)(f, "lblMensajeEnvio").Text)
            Finally
                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinSaldoNoSeEnviaYSeAvisa()
        Using bd As New BaseDatosPrueba(), pasarela As New PasarelaSms.PasarelaSms()
            bd.Ejecutar("INSERT INTO EmpresaUsuaria (Empresa, SaldoCaracteres) VALUES ('Tienda', 0)")
            Dim f = EnvioIndividual(bd)
            Try
                CierreDialogos.Durante(Sub() Ctl(Of Button)(f, "cmdAceptar").PerformClick())
                Assert.True(Ctl(Of Panel)(f, "frError").Visible)
                Assert.DoesNotContain(pasarela.Envios, Function(envio) envio.Contains("Su pedido está listo"))
            Finally
                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaPlantillaNuevaSeGuardaConElSiguienteNumero()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO plantillas (numero, texto, idioma, nombre) VALUES (1, 'Hola', 'ES', 'Saludo')")
            Using f = SMS.frmPlantillas.Instance(Conexion(bd), Util(bd), False)
                f.Show()
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Ctl(Of TextBox)(f, "txtNombre").Text = "Cita"
                Ctl(Of TextBox)(f, "txtTexto").Text = "Le esperamos mañana"
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                Assert.Equal("Le esperamos mañana", bd.Valor("SELECT texto FROM plantillas WHERE numero = 2"))
                Assert.Equal("ES", bd.Valor("SELECT idioma FROM plantillas WHERE numero = 2"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElAñoDelGraficoEsElElegido()
        Using bd As New BaseDatosPrueba()
            Using f As New SMS.frmSelAño(Conexion(bd), Util(bd), New Point(0, 0), New Size(800, 600))
                f.Show()
                Ctl(Of ComboBox)(f, "cbAño").SelectedItem = Date.Now.Year - 2
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal(Date.Now.Year - 2, f.anyo)
            End Using
        End Using
    End Sub
End Class
