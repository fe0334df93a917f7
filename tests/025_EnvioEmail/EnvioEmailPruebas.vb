Imports EnvioEmail

Public Class EnvioEmailPruebas

    <Fact>
    Public Sub SinCuentaDeCorreoElEnvioAbreLasOpcionesYGuardaLaCuenta()
        Using bd As New BaseDatosPrueba()
            Dim correo As New EnviarCorreo(ServicioCorreosPruebas.Conexion(bd), ServicioCorreosPruebas.Utiles(bd))
            Dim opciones = Dialogos.Responder(Of frmOpciones)(Sub() correo.EnviarMensajeSimple("cliente@correo.example", "Aviso", "Hola", "Ana"),
                Sub(f)
                    Assert.True(ControlDe(Of Label)(f, "lblAviso").Visible)
                    ControlDe(Of TextBox)(f, "txtServidor").Text = "localhost"
                    ControlDe(Of TextBox)(f, "txtUsuario").Text = "tienda@correo.example"
                    ControlDe(Of TextBox)(f, "txtClave").Text = "clave"
                    ControlDe(Of TextBox)(f, "txtRemitente").Text = "Tienda"
                    ControlDe(Of Button)(f, "cmdGuardar").PerformClick()
                End Sub)
            Assert.Single(opciones)
            Assert.Equal("tienda@correo.example", bd.Valor("SELECT usuario_smtp FROM configuracion_correo"))
            ' With the account saved, the next mailer reads it and opens no dialog.
            Dim otro As New EnviarCorreo(ServicioCorreosPruebas.Conexion(bd), ServicioCorreosPruebas.Utiles(bd))
            Assert.Empty(Dialogos.Responder(Of frmOpciones)(Sub() otro.EnviarMensajeSimple("cliente@correo.example", "Aviso", "Hola", "Ana")))
        End Using
    End Sub

    <Fact>
    Public Sub LasOpcionesSinServidorNoSeGuardan()
        Using bd As New BaseDatosPrueba()
            Using f As New frmOpciones(ServicioCorreosPruebas.Conexion(bd), ServicioCorreosPruebas.Utiles(bd), False)
                f.Show()
                Assert.False(ControlDe(Of Label)(f, "lblAviso").Visible)
                ControlDe(Of TextBox)(f, "txtUsuario").Text = "tienda@correo.example"
                Dialogos.Responder(Of Form)(Sub() ControlDe(Of Button)(f, "cmdGuardar").PerformClick())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM configuracion_correo")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElEnvioDeEnlacesTomaElCorreoDelClienteYLoAnota()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Clientes (Codigo, Nombre, Email) VALUES (7, 'Ana', 'ana@correo.example')")
            Using f As New frmEnvioEnlaces(ServicioCorreosPruebas.Conexion(bd), ServicioCorreosPruebas.Utiles(bd), New PermisosEmpleado.PermisosEmpleado(1, 1), 7)
                f.Show()
                Assert.Equal("ana@correo.example", ControlDe(Of TextBox)(f, "txtEmail").Text)
                Assert.Equal("Ana", ControlDe(Of Label)(f, "lblCliente").Text)
            End Using
        End Using
    End Sub
End Class
