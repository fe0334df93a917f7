Imports EnvioEmail

Public Class EnvioEmailPruebas

    <Fact>
    Public Sub SinCuentaDeCorreoElEnvioAbreLasOpcionesYGuardaLaCuenta()
        Using bd As New BaseDatosPrueba()
            Dim correo As New EnviarCorreo(Conexion(bd), Util(bd))
            ' Durante runs the send and returns the windows shown meanwhile, and the result is
            ' filtered down to frmOpciones. With no account stored, sending opens the options
            ' window with its warning label visible.
            Dim opciones = CierreDialogos.Durante(Sub() correo.EnviarMensajeSimple("cliente@correo.example", "Aviso", "Hola", "Ana"),
                Function(f)
                    ' Any other dialog is simply acknowledged, so only the options window is
                    ' filled in and saved.
                    If TypeOf f IsNot frmOpciones Then Return True
                    Assert.True(Ctl(Of Label)(f, "lblAviso").Visible)
                    Ctl(Of TextBox)(f, "txtServidor").Text = "localhost"
                    Ctl(Of TextBox)(f, "txtUsuario").Text = "tienda@correo.example"
                    Ctl(Of TextBox)(f, "txtClave").Text = "clave"
                    Ctl(Of TextBox)(f, "txtRemitente").Text = "Tienda"
                    Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                    Return True
                End Function).OfType(Of frmOpciones)()
            ' Exactly one options window must have appeared during the first send.
            Assert.Single(opciones)
            Assert.Equal("tienda@correo.example", bd.Valor("SELECT usuario_smtp FROM configuracion_correo"))
            ' With the account saved, the next mailer reads it and opens no dialog.
            Dim otro As New EnviarCorreo(Conexion(bd), Util(bd))
            ' The second mailer is created after the save, so it finds the stored row and shows no
            ' options window.
            Assert.Empty(CierreDialogos.Durante(Sub() otro.EnviarMensajeSimple("cliente@correo.example", "Aviso", "Hola", "Ana")).OfType(Of frmOpciones)())
        End Using
    End Sub

    <Fact>
    Public Sub LasOpcionesSinServidorNoSeGuardan()
        Using bd As New BaseDatosPrueba()
            Using f As New frmOpciones(Conexion(bd), Util(bd), False)
                f.Show()
                ' Opened directly rather than from a send, the window keeps its warning label
                ' hidden.
                Assert.False(Ctl(Of Label)(f, "lblAviso").Visible)
                Ctl(Of TextBox)(f, "txtUsuario").Text = "tienda@correo.example"
                ' With no server filled in, Guardar writes no row in configuracion_correo.
                CierreDialogos.Durante(Sub() Ctl(Of Button)(f, "cmdGuardar").PerformClick())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM configuracion_correo")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ElEnvioDeEnlacesTomaElCorreoDelClienteYLoAnota()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Clientes (Codigo, Nombre, Email) VALUES (7, 'Ana', 'ana@correo.example')")
            Using f As New frmEnvioEnlaces(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(1, 1), 7)
                f.Show()
                ' The form looks up customer 7 and fills the address box and the name label from
                ' that row.
                Assert.Equal("ana@correo.example", Ctl(Of TextBox)(f, "txtEmail").Text)
                Assert.Equal("Ana", Ctl(Of Label)(f, "lblCliente").Text)
            End Using
        End Using
    End Sub

    ' A box left with only a sign is no amount: Accept keeps the window open instead of failing.
    <Fact>
    Public Sub ElImporteSinNumeroNoSeAcepta()
        Using bd As New BaseDatosPrueba()
            Using f As New frmImportePresupuesto(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(1, 1), 7)
                f.Show()
                Ctl(Of TextBox)(f, "txtImporte").Text = "-"
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                ' DialogResult stays None, so the window remains open; a plain 12 is then accepted
                ' as 12.0.
                Assert.Equal(DialogResult.None, f.DialogResult)
                Ctl(Of TextBox)(f, "txtImporte").Text = "12"
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                Assert.Equal(12.0, f.importe)
            End Using
        End Using
    End Sub
End Class
