Imports System.IO
Imports System.Runtime.InteropServices
Imports ServicioCorreos

Public Class ServicioCorreosPruebas

    <Fact>
    Public Sub ElEnvioMasivoLlevaElCorreoHastaElServidorSmtp()
        ' The SMTP server object records every message that reaches it; it and the API object are
        ' disposed when the Using ends.
        Using bd As New BaseDatosPrueba(), smtp As New ServidorSmtp.ServidorSmtp(), api As New ApiCorreo.ApiCorreo()
            ' Sender, subject, HTML body and recipient go straight into the constructor; the last
            ' argument is Nothing.
            Dim correo As New EnviarCorreo(Conexion(bd), "tienda@correo.example", "Ofertas de mayo", "<p>Hola</p>", "cliente@correo.example", Nothing)
            correo.EnviarSendGridPromoGestion()
            ' Esperar(1) must report that one message arrived before its wait ran out.
            Assert.True(smtp.Esperar(1))
            Dim recibido As ServidorSmtp.Mensaje = smtp.Mensajes(0)
            Assert.Equal("tienda@correo.example", recibido.De)
            ' The envelope carries exactly one recipient, the one given to the constructor.
            Assert.Equal({"cliente@correo.example"}, recibido.Para.ToArray())
            Assert.Equal("Ofertas de mayo", recibido.Cabecera("Subject"))
        End Using
    End Sub

    <Fact>
    Public Sub SinCuentaDelServicioElEnvioAbreElMenuYNoEnvia()
        Using bd As New BaseDatosPrueba(), smtp As New ServidorSmtp.ServidorSmtp(), api As New ApiCorreo.ApiCorreo()
            ' This constructor takes the Util object instead of the message fields, and the
            ' database holds no account for the mail service.
            Dim correo As New EnviarCorreo(Conexion(bd), Util(bd))
            ' Durante returns every modal window met during the call; the menu opened by the send
            ' is among them and was closed with Cancel.
            Dim menus = CierreDialogos.Durante(Sub() correo.EnviarMensajeSimple("cliente@correo.example", "Aviso", "Hola", "Ana")).OfType(Of frmPrincipal)().ToList()
            Assert.Single(menus)
            ' A form shown with ShowDialog is only hidden on Close, so its button can still be
            ' read after Durante returns.
            Assert.False(Ctl(Of Button)(menus(0), "btnEnvioPuntual").Enabled)
            ' The shorter wait of 500 must pass with no message reaching the server.
            Assert.False(smtp.Esperar(1, 500))
        End Using
    End Sub

    <Fact>
    Public Sub ElAltaRegistraLaCuentaYAbreLosBotonesDelMenu()
        ' The service object keeps each client registered through it in Clientes.
        Using bd As New BaseDatosPrueba(), wcf As New ServicioCorreosWCF.ServicioCorreos()
            Dim cbd = Conexion(bd)
            Dim ut = Util(bd)
            Using menu As New frmPrincipal(cbd, ut)
                menu.Show()
                Assert.False(Ctl(Of Button)(menu, "btnEnvioPuntual").Enabled)
                ' Every window opened by the sign-up click goes to the function. The sign-up form
                ' is filled and accepted there. Because the function returns True, any window
                ' still open after it runs is then closed, the sign-up form included.
                Dim altas = CierreDialogos.Durante(Sub() Ctl(Of Button)(menu, "bt_Alta").PerformClick(),
                    Function(alta)
                        If TypeOf alta IsNot FrmAltaServicio Then Return True
                        Ctl(Of TextBox)(alta, "txtNombre").Text = "Peluquería Ana"
                        Ctl(Of TextBox)(alta, "txtEmail").Text = "ana@correo.example"
                        Ctl(Of Button)(alta, "cmdAceptar").PerformClick()
                        Return True
                    End Function).OfType(Of FrmAltaServicio)()
                Assert.Single(altas)
                ' The account must reach the service exactly once, with the typed address.
                Assert.Equal({"ana@correo.example"}, wcf.Clientes.ToArray())
                ' The same address is also stored locally, in the row with ID_EMAIL 0.
                Assert.Equal("ana@correo.example", bd.Valor("SELECT CORREO_ENVIO FROM SELRILIA_MAIL WHERE ID_EMAIL = 0"))
                ' After the sign-up, the menu enables the button that was disabled before it.
                Assert.True(Ctl(Of Button)(menu, "btnEnvioPuntual").Enabled)
                Assert.Equal("0", Ctl(Of Label)(menu, "lblDisponibles").Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElAltaRechazadaNoGuardaLaCuenta()
        Using bd As New BaseDatosPrueba(), wcf As New ServicioCorreosWCF.ServicioCorreos()
            Using alta As New FrmAltaServicio(Conexion(bd), Util(bd))
                alta.Show()
                Ctl(Of TextBox)(alta, "txtNombre").Text = "Ana"
                ' An address without an at sign must be rejected; the message saying so is closed
                ' by Durante.
                Ctl(Of TextBox)(alta, "txtEmail").Text = "sin-arroba"
                CierreDialogos.Durante(Sub() Ctl(Of Button)(alta, "cmdAceptar").PerformClick())
                ' Nothing may be written to usuarios, and nothing may be sent to the service.
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM usuarios")))
                Assert.Empty(wcf.Clientes)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LasEstadisticasMuestranLosCorreosEntreLasFechas()
        Using bd As New BaseDatosPrueba()
            ' Dates are written in the current culture's short format: this one falls inside the
            ' range checked below, the next one a month later.
            bd.Ejecutar("INSERT INTO Correos_Enviados (Id, Destinatario, Asunto, Fecha) VALUES (1, 'a@correo.example', 'Uno', '" & New Date(2024, 3, 5).ToShortDateString & "')")
            bd.Ejecutar("INSERT INTO Correos_Enviados (Id, Destinatario, Asunto, Fecha) VALUES (2, 'b@correo.example', 'Dos', '" & New Date(2024, 4, 9).ToShortDateString & "')")
            ' The range covers only the first row's month.
            Using estadisticas As New FrmEstadisticas(Conexion(bd), Util(bd), New Date(2024, 3, 1), New Date(2024, 3, 31))
                estadisticas.Show()
                ' The grid's DataSource is a DataTable, so its rows can be counted without going
                ' through the grid's display.
                Dim tabla = CType(Ctl(Of DataGridView)(estadisticas, "gridCorreos").DataSource, DataTable)
                Assert.Equal(1, tabla.Rows.Count)
                Assert.Equal("Uno", tabla.Rows(0)("Asunto"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElGraficoCuentaLosCorreosDeCadaMes()
        Using bd As New BaseDatosPrueba()
            For Each fecha In {New Date(2024, 3, 5), New Date(2024, 3, 20), New Date(2024, 4, 9)}
                ' Every row gets Id 1; only Fecha takes part in the count.
                bd.Ejecutar("INSERT INTO Correos_Enviados (Id, Fecha) VALUES (1, '" & fecha.ToShortDateString & "')")
            Next
            Using grafico As New FrmGrafico(Conexion(bd), Util(bd))
                grafico.Show()
                ' Campo reads the form's meses field. A SortedDictionary keeps its keys in date
                ' order, so the counts come out month by month: 2 for the first month and 1 for
                ' the next, each keyed by the first day of its month.
                Dim meses = CType(Campo(grafico, "meses"), SortedDictionary(Of Date, Integer))
                Assert.Equal({2, 1}, meses.Values.ToArray())
                Assert.Equal(New Date(2024, 3, 1), meses.Keys.First())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LaExportacionEscribeLasDireccionesNormales()
        ' A unique temp file name keeps runs apart; the file is deleted after the Using.
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "Clientes" & Guid.NewGuid().ToString("N") & ".txt")
        Using bd As New BaseDatosPrueba(), f As New frmListadoClientesGestion(Conexion(bd), Util(bd), "", False, False, "", "Ofertas", "")
            ' The table the export reads is created here, after the form was built.
            bd.Ejecutar("CREATE TABLE ClientesCorreo (email TEXT, clasificacion TEXT)")
            bd.Ejecutar("INSERT INTO ClientesCorreo (email, clasificacion) VALUES ('ana@correo.example', 'Clientes')")
            ' The export is called directly with the test connection and the classification
            ' "Clientes".
            f.ExportarCorreosPorTipo(bd.Conexion, "Clientes", fichero)
            ' The file must hold one address per line and nothing else.
            Assert.Equal({"ana@correo.example"}, File.ReadAllLines(fichero))
        End Using
        File.Delete(fichero)
    End Sub

    ' Mono's own call that sets the process's arguments: Application.StartupPath is the folder of the first one.
    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(argc As Integer, argv As String()) As Integer
    End Function

    <Fact>
    Public Sub LaPlantillaGuardadaQuedaEnLaCarpetaDelPrograma()
        ' The program as the build leaves it: Inicio.exe and the Plantillas folder beside the tests.
        Dim carpeta As String = AppDomain.CurrentDomain.BaseDirectory
        ' The current arguments are kept so the Finally can restore them for the other tests.
        Dim argumentos As String() = Environment.GetCommandLineArgs()
        Dim nombre As String = "Ofertas" & Guid.NewGuid().ToString("N")
        ' With Inicio.exe in the test folder as the only argument, Application.StartupPath points
        ' at that folder, where the Plantillas folder lies.
        mono_runtime_set_main_args(1, {Path.Combine(carpeta, "Inicio.exe")})
        Try
            Using bd As New BaseDatosPrueba(), f As New frmPlantillas(Conexion(bd), Util(bd))
                f.Show()
                Ctl(Of TextBox)(f, "txtNomPlantilla").Text = nombre
                ' The fourth template button decides the Tipo stored, which is checked as 4 below.
                Ctl(Of Button)(f, "btnPlantilla4").PerformClick()
                Ctl(Of TextBox)(f, "txtPlantilla4").Text = "Hola, {nombre}"
                Ctl(Of Button)(f, "bt_aceptar").PerformClick()
                ' The text is saved as a file named after the template, with the .esq extension.
                Assert.Equal("Hola, {nombre}", File.ReadAllText(Path.Combine(carpeta, "Plantillas", nombre & ".esq")))
                Assert.Equal(4L, CLng(bd.Valor("SELECT Tipo FROM plantillas WHERE nombre = '" & nombre & "'")))
            End Using
        Finally
            ' The arguments are restored and the file removed whether or not the assertions
            ' passed.
            mono_runtime_set_main_args(argumentos.Length, argumentos)
            File.Delete(Path.Combine(carpeta, "Plantillas", nombre & ".esq"))
        End Try
    End Sub

    <Fact>
    Public Sub ElTextoDeLasFacturasSeGuardaYSeLeeAlVolver()
        Using bd As New BaseDatosPrueba()
            Dim f = frmTextoEnvioFacturas.Instance(Conexion(bd), Util(bd))
            f.Show()
            Ctl(Of TextBox)(f, "txtTexto").Text = "Adjuntamos su factura."
            ' The message shown on saving is closed by Durante.
            CierreDialogos.Durante(Sub() Ctl(Of Button)(f, "bt_aceptar").PerformClick())
            ' Switching to rbPresu shows that type's text, empty because none was saved; switching
            ' back must bring the saved invoice text again.
            Ctl(Of RadioButton)(f, "rbPresu").Checked = True
            Assert.Equal("", Ctl(Of TextBox)(f, "txtTexto").Text)
            Ctl(Of RadioButton)(f, "rbFactura").Checked = True
            Assert.Equal("Adjuntamos su factura.", Ctl(Of TextBox)(f, "txtTexto").Text)
            f.Close()
            ' The save and the switches together must leave exactly one row in textoPdf.
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM textoPdf")))
        End Using
    End Sub
End Class
