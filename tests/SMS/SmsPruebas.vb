''' <summary>
''' Drives the program's SMS screens on a fresh database for each test: it types into controls found
''' by Ctl and presses their buttons. It then checks the result in the database through Valor, in
''' the screen's own controls, or in the Envios of a PasarelaSms object that lives for the whole
''' test. Clicks that may open modal windows run inside CierreDialogos.Durante. Durante closes each
''' such window with Cancel, or hands every window to a given function, as ClientesListados does to
''' read the list screen before it closes. Screens obtained through Instance are closed in a Finally
''' by their cmd_Salir button, so a failing assertion still leaves no window open; screens made with
''' New are disposed by Using instead.
''' </summary>
Public Class SmsPruebas

    ''' <summary>
    ''' Opens the single-send screen on the test database at a fixed place and size and fills in the
    ''' phone and the message. The send tests then differ only in the rows they insert and in what
    ''' they check after pressing cmdAceptar.
    ''' </summary>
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
        ' The gateway object is created before the screen, so every send the screen makes while
        ' the object lives is recorded in its Envios.
        Using bd As New BaseDatosPrueba(), pasarela As New PasarelaSms.PasarelaSms()
            ' A SaldoCaracteres of 100 is what lets this send go through;
            ' SinSaldoNoSeEnviaYSeAvisa inserts the same row with 0 and expects no send.
            bd.Ejecutar("INSERT INTO EmpresaUsuaria (Empresa, SaldoCaracteres) VALUES ('Tienda', 100)")
            ' The IDMAIL counter exists here; ElPrimerEnvioSinContadorLoCrea leaves it out to
            ' check that the send creates it.
            bd.Ejecutar("INSERT INTO CONTADOR (IDENT, VALOR) VALUES ('IDMAIL', 1)")
            Dim f = EnvioIndividual(bd)
            Try
                ' The sender box is filled from the EmpresaUsuaria row when the screen opens,
                ' before anything is pressed.
                Assert.Equal("Tienda", Ctl(Of TextBox)(f, "txtRemitente").Text)
                ' After the send, the history records name their table with a hidden text: error boxes, answered here.
                CierreDialogos.Durante(Sub() Ctl(Of Button)(f, "cmdAceptar").PerformClick())
                ' The text and the number must both appear in one and the same recorded send, not
                ' spread over two entries.
                Assert.Contains(pasarela.Envios, Function(envio) envio.Contains("Su pedido está listo") And envio.Contains("600111222"))
                Assert.Equal("Sms enviado", Ctl(Of Label)(f, "lblMensajeEnvio").Text)
            Finally
                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElPrimerEnvioSinContadorLoCrea()
        Using bd As New BaseDatosPrueba(), pasarela As New PasarelaSms.PasarelaSms()
            bd.Ejecutar("INSERT INTO EmpresaUsuaria (Empresa, SaldoCaracteres) VALUES ('Tienda', 100)")
            Dim f = EnvioIndividual(bd)
            Try
                CierreDialogos.Durante(Sub() Ctl(Of Button)(f, "cmdAceptar").PerformClick())
                ' With no IDMAIL row before the send, one send must leave the row holding 2; CLng
                ' makes the check independent of the numeric type ExecuteScalar returns.
                Assert.Equal(2L, CLng(bd.Valor("SELECT VALOR FROM CONTADOR WHERE IDENT = 'IDMAIL'")))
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
                ' The frError panel is the warning, and the gateway must have received no entry
                ' carrying the message text.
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
            ' With one template numbered 1 already in place, the new one is expected under numero
            ' 2, and with idioma 'ES' although the test never chooses a language.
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
                ' The year is taken from today's date, so the expected value moves with the clock;
                ' SelectedItem is given an Integer, and f.anyo must report the same number after
                ' accepting.
                Ctl(Of ComboBox)(f, "cbAño").SelectedItem = Date.Now.Year - 2
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                ' The form is shown with Show, not ShowDialog, yet accepting still sets its
                ' DialogResult to OK.
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal(Date.Now.Year - 2, f.anyo)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElMenuAbreMaquetadoYListaSusIdiomas()
        Using bd As New BaseDatosPrueba()
            Dim f = SMS.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                ' The list items are compared as strings and in order, so exactly these seven
                ' entries must be present.
                Assert.Equal({"ESPAÑOL", "CATALA", "EUSKARA", "GALEGO", "CASTELLANO", "DEUTSCH", "FRANÇAIS"}, Ctl(Of ListBox)(f, "lbIdiomas").Items.Cast(Of String)())
                Maquetados(f, "cmdAlta", "cmdEnvioIndividual", "cmdPlantillas", "cmdPromos", "cmdGenericos", "cmdInformes", "cmdComprar", "cmdCumples", "cmdDeudas", "cmd_Salir")
                Assert.Equal("Cumpleaños", Ctl(Of Button)(f, "cmdCumples").Text)
                ' Without a registered sender only the sign-up and the exit work.
                Assert.False(Ctl(Of Button)(f, "cmdEnvioIndividual").Enabled)
            Finally
                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElCambioDeRemitenteGuardaElNuevo()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO ConfigRemitente (RemitenteCliente, TamanioRemitente, Telefono) VALUES ('Tienda', 9, '600111222')")
            Dim f = SMS.frmCambioRemitente.Instance(Conexion(bd), Util(bd), New Point(0, 0), New Size(700, 650))
            f.Show()
            Assert.Equal("Tienda", Ctl(Of TextBox)(f, "txtRemitente").Text)
            Ctl(Of TextBox)(f, "txtNuevoRemitente").Text = "Tienda Sol"
            Ctl(Of TextBox)(f, "txtTelefono").Text = "600333444"
            Ctl(Of Button)(f, "cmdAceptar").PerformClick()
            ' Accepting disposes the form itself, which is why this test closes nothing and reads
            ' the saved row afterwards.
            Assert.True(f.IsDisposed)
            ' ConfigRemitente began with the single row inserted above, so these reads check that
            ' its sender and phone now hold the new values.
            Assert.Equal("Tienda Sol", bd.Valor("SELECT RemitenteCliente FROM ConfigRemitente"))
            Assert.Equal("600333444", bd.Valor("SELECT Telefono FROM ConfigRemitente"))
        End Using
    End Sub

    ''' <summary>The customers a list screen (frmListaClientesPromos) opened by the action shows: name and number of each row.</summary>
    Private Shared Function ClientesListados(accion As Action) As List(Of String)
        Dim filas As New List(Of String)
        ' Passing a function makes CierreDialogos hand every modal window to it on a timer tick
        ' while the window is open. For the list screen, the function copies the grid rows first.
        ' Returning True then closes whichever window it was, so the click that opened it can
        ' return.
        CierreDialogos.Durante(accion, Function(d)
                                           If TypeOf d Is SMS.frmListaClientesPromos Then
                                               For Each fila As DataGridViewRow In Ctl(Of DataGridView)(d, "gridClientes").Rows
                                                   ' Each row becomes name, phone and enviar joined by
                                                   ' single spaces; an empty enviar leaves a trailing
                                                   ' space, as in the expected "600111222 " entries,
                                                   ' while a rejected row ends in "No".
                                                   filas.Add(fila.Cells("nombre").Value & " " & fila.Cells("telefono").Value & " " & fila.Cells("enviar").Value)
                                               Next
                                           End If
                                           Return True
                                       End Function)
        ' The rows come out in the grid's order, which the expected arrays rely on.
        Return filas
    End Function

    <Fact>
    Public Sub LasDeudasListanASusClientesDesdeElMenu()
        Using bd As New BaseDatosPrueba()
            ' A registered sender (what the sign-up leaves) and 9-digit numbers.
            bd.Ejecutar("INSERT INTO CARACTERISTICAS (NOMBRE, DESCRIPCION) VALUES ('LOGO_EMPRESA', 'tA'), ('LEYENDA_EMPRESA', 'nL')")
            bd.Ejecutar("INSERT INTO sms_telefonos (cpp, creditos) VALUES (9, '100')")
            ' One debtor has a 9-digit phone and the other a 4-digit one.
            bd.Ejecutar("INSERT INTO sms_deudas (na, apellido1, telef) VALUES ('Ana', 'Sol', '600111222'), ('Luis', 'Mar', '6001')")
            Dim f = SMS.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                ' Worked through: '600111222' has 9 digits and is listed with an empty enviar,
                ' while '6001' has 4 and is listed with "No". Both rows appear, so a short number
                ' is marked, not dropped.
                Assert.Equal({"Ana 600111222 ", "Luis 6001 No"}, ClientesListados(Sub() Ctl(Of Button)(f, "cmdDeudas").PerformClick()))
            Finally
                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaPromocionPorCodigoPostalListaSusClientes()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO sms_telefonos (cpp) VALUES (9)")
            ' The two customers differ only in Cod_Postal, so the filter alone decides which one
            ' is listed.
            bd.Ejecutar("INSERT INTO Cliente (Codigo, DNI, Nombre, Telefono, Cod_Postal) VALUES (1, '1A', 'Ana', '600111222', '28001'), (2, '2B', 'Luis', '600333444', '08001')")
            Using f As New SMS.frmPromociones(Conexion(bd), Util(bd))
                f.Show()
                Ctl(Of TextBox)(f, "txtCodPostal").Text = "28001"
                Assert.Equal({"Ana 600111222 "}, ClientesListados(Sub() Ctl(Of Button)(f, "btnOKCodPostal").PerformClick()))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElConsumoConSoloElMinimoListaASusClientes()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO sms_telefonos (cpp) VALUES (9)")
            ' The date is written as yyyy-MM-dd text and both rows carry today's date, so only
            ' Euros separates them.
            Dim hoy As String = Date.Today.ToString("yyyy-MM-dd")
            bd.Ejecutar("INSERT INTO Cliente (Codigo, DNI, Nombre, Telefono, Fecha_Actualizacion, Euros) VALUES (1, '1A', 'Ana', '600111222', '" & hoy & "', 150), (2, '2B', 'Luis', '600333444', '" & hoy & "', 20)")
            Using f As New SMS.frmPromociones(Conexion(bd), Util(bd))
                f.Show()
                Ctl(Of TextBox)(f, "txtConsumoDesde").Text = "100"
                ' With a lower bound of 100 and the upper field left empty, 150 qualifies and 20
                ' does not, so a single row is listed.
                Assert.Equal({"Ana 600111222 "}, ClientesListados(Sub() Ctl(Of Button)(f, "btnOKConsumo").PerformClick()))
            End Using
        End Using
    End Sub

    ' The report screen (as the menu's Informes opens it) shows the company data of the one settings row.
    <Fact>
    Public Sub ElInformeMuestraLosDatosDeLaConfiguracion()
        Using bd As New BaseDatosPrueba()
            ' There is no WHERE clause because the test inserts no settings row; it updates the
            ' one the schema itself creates.
            bd.Ejecutar("UPDATE configuracion SET Nombre_empresa = 'Tienda Sol', Email = 'sol@tienda.example', Creditos_disponibles = '40'")
            Dim f = SMS.frmInformes.Instance(Conexion(bd), Util(bd), New Point(0, 0), New Size(700, 650))
            f.Show()
            Try
                Assert.Equal("Tienda Sol", Ctl(Of TextBox)(f, "txtEmpresa").Text)
                Assert.Equal("sol@tienda.example", Ctl(Of TextBox)(f, "txtEmail").Text)
                Assert.Equal("40", Ctl(Of TextBox)(f, "txtDisponibles").Text)
            Finally
                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
            End Try
        End Using
    End Sub
End Class
