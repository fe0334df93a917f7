''' <summary>
''' Opening the message window for customer 7 must fill the phone box and the name label from that
''' customer's row and put the given text in the message box, as the single test here checks.
''' </summary>
Public Class EnvioMensajesPruebas

    <Fact>
    Public Sub ElMensajeAUnClienteTomaSuTelefonoYElTexto()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Clientes (codCliente, Telefono, Empresa) VALUES (7, '600111222', 'Bar Ana')")
            Using f As New EnvioMensajes.frmMensaje(Conexion(bd), Util(bd), 7, "Su pedido está listo")
                f.Show()
                Assert.Equal("600111222", Ctl(Of TextBox)(f, "txtTelefono").Text)
                Assert.Equal("Bar Ana", Ctl(Of Label)(f, "lblNomCliente").Text)
                Assert.Equal("Su pedido está listo", Ctl(Of TextBox)(f, "txtMensaje").Text)
            End Using
        End Using
    End Sub
End Class
