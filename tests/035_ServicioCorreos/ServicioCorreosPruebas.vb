Imports ServicioCorreos

Public Class ServicioCorreosPruebas

    Friend Shared Function Conexion(bd As BaseDatosPrueba) As ConexionBD.ConexionBD
        Return New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
    End Function

    Friend Shared Function Utiles(bd As BaseDatosPrueba) As Utilidades.Utilidades1
        Return New Utilidades.Utilidades1(bd.Conexion, "", "", "", Application.StartupPath)
    End Function

    <Fact>
    Public Sub ElEnvioMasivoLlevaElCorreoHastaElServidorSmtp()
        Using bd As New BaseDatosPrueba(), smtp As New ServidorSmtp.ServidorSmtp(), api As New ApiCorreo.ApiCorreo()
            Dim correo As New EnviarCorreo(Conexion(bd), "tienda@correo.example", "Ofertas de mayo", "<p>Hola</p>", "cliente@correo.example", Nothing)
            correo.EnviarSendGridPromoGestion()
            Assert.True(smtp.Esperar(1))
            Dim recibido As ServidorSmtp.Mensaje = smtp.Mensajes(0)
            Assert.Equal("tienda@correo.example", recibido.De)
            Assert.Equal({"cliente@correo.example"}, recibido.Para.ToArray())
            Assert.Equal("Ofertas de mayo", recibido.Cabecera("Subject"))
        End Using
    End Sub

    <Fact>
    Public Sub SinCuentaDelServicioElEnvioAbreElMenuYNoEnvia()
        Using bd As New BaseDatosPrueba(), smtp As New ServidorSmtp.ServidorSmtp(), api As New ApiCorreo.ApiCorreo()
            Dim correo As New EnviarCorreo(Conexion(bd), Utiles(bd))
            Dim menus = Dialogos.Responder(Of frmPrincipal)(Sub() correo.EnviarMensajeSimple("cliente@correo.example", "Aviso", "Hola", "Ana"))
            Assert.Single(menus)
            Assert.False(ControlDe(Of Button)(menus(0), "btnEnvioPuntual").Enabled)
            Assert.False(smtp.Esperar(1, 500))
        End Using
    End Sub

    <Fact>
    Public Sub ElAltaRegistraLaCuentaYAbreLosBotonesDelMenu()
        Using bd As New BaseDatosPrueba(), wcf As New ServicioCorreosWCF.ServicioCorreos()
            Dim cbd = Conexion(bd)
            Dim ut = Utiles(bd)
            Using menu As New frmPrincipal(cbd, ut)
                menu.Show()
                Assert.False(ControlDe(Of Button)(menu, "btnEnvioPuntual").Enabled)
                Dim altas = Dialogos.Responder(Of FrmAltaServicio)(Sub() ControlDe(Of Button)(menu, "bt_Alta").PerformClick(),
                    Sub(alta)
                        ControlDe(Of TextBox)(alta, "txtNombre").Text = "Peluquería Ana"
                        ControlDe(Of TextBox)(alta, "txtEmail").Text = "ana@correo.example"
                        ControlDe(Of Button)(alta, "cmdAceptar").PerformClick()
                    End Sub)
                Assert.Single(altas)
                Assert.Equal({"ana@correo.example"}, wcf.Clientes.ToArray())
                Assert.Equal("ana@correo.example", bd.Valor("SELECT CORREO_ENVIO FROM SELRILIA_MAIL WHERE ID_EMAIL = 0"))
                Assert.True(ControlDe(Of Button)(menu, "btnEnvioPuntual").Enabled)
                Assert.Equal("0", ControlDe(Of Label)(menu, "lblDisponibles").Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElAltaRechazadaNoGuardaLaCuenta()
        Using bd As New BaseDatosPrueba(), wcf As New ServicioCorreosWCF.ServicioCorreos()
            Using alta As New FrmAltaServicio(Conexion(bd), Utiles(bd))
                alta.Show()
                ControlDe(Of TextBox)(alta, "txtNombre").Text = "Ana"
                ControlDe(Of TextBox)(alta, "txtEmail").Text = "sin-arroba"
                Dialogos.Responder(Of Form)(Sub() ControlDe(Of Button)(alta, "cmdAceptar").PerformClick())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM usuarios")))
                Assert.Empty(wcf.Clientes)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LasEstadisticasMuestranLosCorreosEntreLasFechas()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Correos_Enviados (Id, Destinatario, Asunto, Fecha) VALUES (1, 'a@correo.example', 'Uno', '" & New Date(2024, 3, 5).ToShortDateString & "')")
            bd.Ejecutar("INSERT INTO Correos_Enviados (Id, Destinatario, Asunto, Fecha) VALUES (2, 'b@correo.example', 'Dos', '" & New Date(2024, 4, 9).ToShortDateString & "')")
            Using estadisticas As New FrmEstadisticas(Conexion(bd), Utiles(bd), New Date(2024, 3, 1), New Date(2024, 3, 31))
                estadisticas.Show()
                Dim tabla = CType(ControlDe(Of DataGridView)(estadisticas, "gridCorreos").DataSource, DataTable)
                Assert.Equal(1, tabla.Rows.Count)
                Assert.Equal("Uno", tabla.Rows(0)("Asunto"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElGraficoCuentaLosCorreosDeCadaMes()
        Using bd As New BaseDatosPrueba()
            For Each fecha In {New Date(2024, 3, 5), New Date(2024, 3, 20), New Date(2024, 4, 9)}
                bd.Ejecutar("INSERT INTO Correos_Enviados (Id, Fecha) VALUES (1, '" & fecha.ToShortDateString & "')")
            Next
            Using grafico As New FrmGrafico(Conexion(bd), Utiles(bd))
                grafico.Show()
                Assert.Equal({2, 1}, grafico.CorreosPorMes.Values.ToArray())
                Assert.Equal(New Date(2024, 3, 1), grafico.CorreosPorMes.Keys.First())
            End Using
        End Using
    End Sub
End Class
