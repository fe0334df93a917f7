''' <summary>028: the registration hub, licence recovery and the licence request form.</summary>
Public Class PrinoTroPruebas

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
                Assert.False(hub.Visible)
            End Using
        End Using
    End Sub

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
End Class
