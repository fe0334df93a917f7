Imports System.Net

''' <summary>028: the registration hub, licence recovery, the licence request form and the change of machine.</summary>
Public Class PrinoTroPruebas

    ''' <summary>
    ''' With no LICENCIAS row, recovery must show the free-licence notice panel and hide the panel
    ''' with the steps. Exactly one dialog must appear while the button runs, and it must be a
    ''' frmRecuperar.
    ''' </summary>
    <Fact>
    Public Sub RecuperarConLicenciaGratuitaSoloMuestraElAvisoDeCompra()
        Using bd As New BaseDatosPrueba()
            Using hub As New prinoTro.frm_Principal(bd.Conexion, "D1", "P1")
                hub.Show()
                Dim recuperar = CierreDialogos.Durante(Sub() Ctl(Of Button)(hub, "cmdRecuperar").PerformClick(),
                                                       Function(f)
                                                           Assert.True(Ctl(Of Panel)(f, "frAvisoGratuitos").Visible)
                                                           Assert.False(Ctl(Of Panel)(f, "fr_Principal").Visible)
                                                           Return True
                                                       End Function)
                Assert.IsType(Of prinoTro.frmRecuperar)(recuperar.Single())
                ' The hub hands on the recovery's answer and closes.
                Assert.Equal(DialogResult.Cancel, hub.DialogResult)
                ' After handing on the answer, the hub is no longer visible.
                Assert.False(hub.Visible)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The seeded licence row matches the disk and processor identifiers the hub is built with.
    ''' With it, recovery must show the steps panel and hide the free-licence notice, the reverse of
    ''' the previous test.
    ''' </summary>
    <Fact>
    Public Sub RecuperarConLicenciaDePagoMuestraLosPasos()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD) VALUES ('D1', 'P1', 'estadoLic', 2, -1, '2099-01-01')")
            Using hub As New prinoTro.frm_Principal(bd.Conexion, "D1", "P1")
                hub.Show()
                CierreDialogos.Durante(Sub() Ctl(Of Button)(hub, "cmdRecuperar").PerformClick(),
                                       Function(f)
                                           Assert.False(Ctl(Of Panel)(f, "frAvisoGratuitos").Visible)
                                           Assert.True(Ctl(Of Panel)(f, "fr_Principal").Visible)
                                           Return True
                                       End Function)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' With both fields empty, validation fails and raises a single warning titled "Faltan Datos".
    ''' An address whose only dot comes before the at sign still fails with one warning. An address
    ''' with a dot after the at sign passes, and no dialog is shown.
    ''' </summary>
    <Fact>
    Public Sub SolicitudPideNombreYUnCorreoConArrobaYPunto()
        Using f As New prinoTro.frmSolicitar("ID-12345")
            f.Show()
            Dim avisos = CierreDialogos.Durante(Sub() Assert.False(f.ValidarCampos()))
            Assert.Equal("Faltan Datos", avisos.Single().Text)
            Ctl(Of TextBox)(f, "txtNombre").Text = "Bar Central"
            Ctl(Of TextBox)(f, "txtEmail").Text = "bar.central@correo"
            Assert.Single(CierreDialogos.Durante(Sub() Assert.False(f.ValidarCampos())))
            Ctl(Of TextBox)(f, "txtEmail").Text = "bar@correo.example"
            Assert.Empty(CierreDialogos.Durante(Sub() Assert.True(f.ValidarCampos())))
        End Using
    End Sub

    ''' <summary>
    ''' The change of machine (opened from frm_RegistroAZ with its Utilidades1) sends the last user of the
    ''' installation and the customer's lid to the registration service, which refuses: nothing is repaired or
    ''' marked for restart.
    ''' </summary>
    <Fact>
    Public Sub CambioDeEquipoLlegaAlServicioDeRegistroQueLoRechaza()
        ' The last user of the installation and a lid are seeded. The customer key in cli is the
        ' disk identifier followed by the same "AZ" passed to frm_RegistroAZ.
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO cli_usuarios (cli_usuario) VALUES (5)")
            bd.Ejecutar("INSERT INTO Clientes (lid, cli) VALUES ('L9', 'D1AZ')")
            Using hub As New prinoTro.frm_RegistroAZ(bd.Conexion, "D1", "P1", "AZ", True),
                  f As New prinoTro.frmCambioEquipo(New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "", ""))
                f.Show()
                Ctl(Of TextBox)(f, "txtEmail").Text = "bar@correo.example"
                ' The local registration service is started just before sending. It is stopped in
                ' Finally so the listener is released even when an assertion inside fails.
                Dim servicio As HttpListener = ServicioRegistro.Servidor.Iniciar("http://localhost:8744/")
                Try
                    ' Dialogs that open during the send are answered Yes, and exactly one dialog
                    ' is expected before the request is refused.
                    Using dialogos As New CierreDialogos() With {.Respuesta = DialogResult.Yes}
                        ' The service's refusal comes out of PerformClick as a WebException whose
                        ' response carries the Forbidden status.
                        Dim rechazo = Assert.Throws(Of WebException)(Sub() Ctl(Of Button)(f, "cmdEnvio").PerformClick())
                        Assert.Equal(HttpStatusCode.Forbidden, DirectCast(rechazo.Response, HttpWebResponse).StatusCode)
                        Assert.Single(dialogos.Vistos)
                    End Using
                Finally
                    servicio.Stop()
                End Try
                ' After the refusal, the form is back on Panel2 and the waiting panel frEspera is
                ' hidden.
                Assert.True(Ctl(Of Panel)(f, "Panel2").Visible)
                Assert.False(Ctl(Of Panel)(f, "frEspera").Visible)
            End Using
        End Using
    End Sub
End Class
