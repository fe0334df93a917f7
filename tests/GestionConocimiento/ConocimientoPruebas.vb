Imports GestionConocimiento

''' <summary>The knowledge base of answers (010).</summary>
Public Class ConocimientoPruebas

    ''' <summary>
    ''' Builds the form over the test database with a fixed terminal and employee, and shows it so
    ''' its load code runs before the test acts.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As frmPrincipal
        Dim ut As New Utilidades.Utilidades1(bd.Conexion, "DISCO", "PROC", "TPV", IO.Path.GetTempPath())
        Dim form As New frmPrincipal(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut, New PermisosEmpleado.PermisosEmpleado(0, "Ana"))
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub EnviarLaRespuestaGuardaLaPreguntaDelClienteConElla()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO ConocimientoRespuestas (codRespuesta, Descripcion, Firma) VALUES (1, 'Reinicie la impresora', 'TPV')")
            bd.Ejecutar("INSERT INTO ConocimientoPreguntas (codPregunta, Pregunta, codRespuesta) VALUES (1, 'No imprime', 1)")
            Dim form = Abrir(bd)
            Try
                Escribir(form, "txtPreguntaCliente", "La impresora no saca tickets")
                ' Clicking column 3 of the first answer row copies that answer into the reply box.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(form, "gridRespuestas"), 0, 3)
                Assert.Equal("Reinicie la impresora", Ctl(Of TextBox)(form, "txtRespuestaCliente").Text)
                Escribir(form, "txtEmail", "cliente@tienda.example")
                ' The mail account the mailer (025) sends through is set, so it opens no settings dialog.
                bd.Ejecutar("INSERT INTO configuracion_correo (servidor_smtp, usuario_smtp, clave_smtp, nombre_remitente) VALUES ('localhost', 'tienda@tienda.example', 'clave', 'Tienda')")
                Using New CierreDialogos(Function(d) True)
                    Pulsar(form, "cmdEnviar")
                End Using

                Assert.True(Ctl(Of Label)(form, "lblMensajeEnviado").Visible)
                ' The client's question is saved linked to answer 1, so the question grid now
                ' holds the seeded question and the new one.
                Assert.Equal(1, CInt(bd.Valor("SELECT codRespuesta FROM ConocimientoPreguntas WHERE Pregunta = 'La impresora no saca tickets'")))
                Assert.Equal(2, Ctl(Of DataGridView)(form, "gridPreguntas").Rows.Count)
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaRespuestaSeBorraConSuUltimaPregunta()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Try
                ' A new answer with its question is saved through the form. The extra question
                ' inserted below uses codRespuesta 1 to share that answer.
                Pulsar(form, "cmdNuevo")
                Escribir(form, "txtPregunta", "No abre la caja")
                Escribir(form, "txtRespuesta", "Compruebe el cable")
                Pulsar(form, "cmdGuardar")
                bd.Ejecutar("INSERT INTO ConocimientoPreguntas (codPregunta, Pregunta, codRespuesta) VALUES (9, 'Cajón cerrado', 1)")

                Dim grid = Ctl(Of DataGridView)(form, "gridRespuestas")
                CierreDialogos.PulsarCelda(grid, 0, 0)
                ' Deleting while another question still uses the answer removes a question but
                ' keeps the answer.
                Pulsar(form, "cmdEliminarProveedor")
                Assert.Equal(1, CInt(bd.Valor("SELECT COUNT(*) FROM ConocimientoRespuestas")))

                CierreDialogos.PulsarCelda(grid, 0, 0)
                ' The second delete removes the answer's last question, so the answer goes too and
                ' the grid empties.
                Pulsar(form, "cmdEliminarProveedor")
                Assert.Equal(0, CInt(bd.Valor("SELECT COUNT(*) FROM ConocimientoRespuestas")))
                Assert.Equal(0, grid.Rows.Count)
            Finally
                form.Close()
            End Try
        End Using
    End Sub
End Class
