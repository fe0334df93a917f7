''' <summary>011: the notices that the other modules open (limit reached, permission denied, licence expiry).</summary>
Public Class AvisosPruebas

    <Fact>
    Public Sub AvisoDeLimiteNombraLaTablaLlenaYCierraConSalir()
        ' The constructor sets Label1 before the form is shown. For USUARIOS the text is expected
        ' to be exactly Usuarios (${cantm}); any other table name gives the upgrade message.
        Using f As New Avisos.frmAvisoLimite("USUARIOS")
            Assert.Equal("Usuarios (${cantm})", Ctl(Of Label)(f, "Label1").Text)
            f.Show()
            ' Button2 hides the form, and the Using block then disposes it.
            Ctl(Of Button)(f, "Button2").PerformClick()
            Assert.False(f.Visible)
        End Using
        Using f As New Avisos.frmAvisoLimite("OTRA")
            Assert.StartsWith("Debes pasar a la versión superior", Ctl(Of Label)(f, "Label1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ResalteDelAvisoDeLimiteRotaLosColoresYSeDetiene()
        Using f As New Avisos.frmAvisoLimite()
            Dim padre As Panel = Ctl(Of Panel)(f, "frPadre")
            Dim hijo As Panel = Ctl(Of Panel)(f, "frhijo")
            ' The Tick handler is called directly through Invocar instead of waiting on the timer,
            ' so each call is exactly one step of the rotation.
            Invocar(f, "tmrResalto_Tick", f, EventArgs.Empty)
            ' The four colours move one panel inwards on each tick.
            Assert.Equal(Color.FromArgb(17, 51, 93).ToArgb(), padre.BackColor.ToArgb())
            Assert.Equal(Color.FromArgb(33, 103, 185).ToArgb(), hijo.BackColor.ToArgb())
            ' After the first call, this loop makes 175 more, 176 in all. By then the handler has
            ' switched its own timer off.
            For i As Integer = 2 To 176
                Invocar(f, "tmrResalto_Tick", f, EventArgs.Empty)
            Next
            Assert.False(DirectCast(Campo(f, "tmrResalto"), Timer).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ModuloCaducadoResaltaVeinteVecesYCierraConSalir()
        Using f As New Avisos.frmModCaducado()
            Dim padre As Panel = Ctl(Of Panel)(f, "frPadre")
            Dim original As Color = padre.BackColor
            Dim hijo As Color = Ctl(Of Panel)(f, "frhijo").BackColor
            ' One tick gives the outer panel the colour the inner panel had before it.
            Invocar(f, "tmrResalto_Tick", f, EventArgs.Empty)
            Assert.Equal(hijo, padre.BackColor)
            ' These twenty calls follow the first one. Together they bring the outer panel back to
            ' its starting colour and leave the timer disabled.
            For i As Integer = 2 To 21
                Invocar(f, "tmrResalto_Tick", f, EventArgs.Empty)
            Next
            ' Twenty ticks are five whole turns: the colours are back and the timer stops.
            Assert.Equal(original, padre.BackColor)
            Assert.False(DirectCast(Campo(f, "tmrResalto"), Timer).Enabled)
            f.Show()
            Ctl(Of Button)(f, "Button2").PerformClick()
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PermisoDenegadoDeSolverMuestraSuPanelEnLugarDelDeTpv()
        ' True shows the frGarravio panel in Panel5's place and hides Panel5. False leaves
        ' frGarravio hidden.
        Using f As New Avisos.frmPermisoDenegado(True)
            f.Show()
            Assert.True(Ctl(Of Panel)(f, "frGarravio").Visible)
            Assert.False(Ctl(Of Panel)(f, "Panel5").Visible)
            Assert.Equal(Ctl(Of Panel)(f, "Panel5").Location, Ctl(Of Panel)(f, "frGarravio").Location)
        End Using
        Using f As New Avisos.frmPermisoDenegado(False)
            f.Show()
            Assert.False(Ctl(Of Panel)(f, "frGarravio").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AvisoDeCaducidadMuestraLaRenovacionSoloSiYaCaduco()
        Using bd As New BaseDatosPrueba()
            ' A date three days past makes the renewal panel visible, and the info label quotes
            ' that date in short form. The second form gets a date 30 days ahead and keeps the
            ' panel hidden.
            Dim caducada As Date = Date.Now.AddDays(-3)
            Using f As New Avisos.frmAvisoCaducidadGrati(bd.Conexion, "D1", "P1", New Point(0, 0), New Size(544, 187), caducada)
                f.Show()
                Assert.True(Ctl(Of Panel)(f, "frAvisoRenovacion").Visible)
                Assert.Contains(caducada.ToShortDateString(), Ctl(Of Label)(f, "lblInfoCad").Text)
            End Using
            Using f As New Avisos.frmAvisoCaducidadGrati(bd.Conexion, "D1", "P1", New Point(0, 0), New Size(544, 187), Date.Now.AddDays(30))
                f.Show()
                Assert.False(Ctl(Of Panel)(f, "frAvisoRenovacion").Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AvisoAnualYActualizacionIndebidaMuestranSusPaneles()
        Using bd As New BaseDatosPrueba()
            ' The last argument picks the kind of notice. aviso_anual shows the renewal panel and
            ' not the maintenance one. aviso_actualizacion_indebida shows the maintenance-expiry
            ' panel together with its improper-update label.
            Using f As New Avisos.frmAviso(bd.Conexion, "D1", "P1", New Point(0, 0), New Size(544, 187), Date.Now, Avisos.frmAviso.aviso_anual)
                f.Show()
                Assert.True(Ctl(Of Panel)(f, "frAvisoRenovacion").Visible)
                Assert.False(Ctl(Of Panel)(f, "frAvisoCaducidadMantenimiento").Visible)
            End Using
            Using f As New Avisos.frmAviso(bd.Conexion, "D1", "P1", New Point(0, 0), New Size(544, 187), Date.Now, Avisos.frmAviso.aviso_actualizacion_indebida)
                f.Show()
                Assert.True(Ctl(Of Panel)(f, "frAvisoCaducidadMantenimiento").Visible)
                Assert.True(Ctl(Of Label)(f, "lblActualizacionIndebida").Visible)
                ' obtenerNombreBD is expected to return the test database's file name without its
                ' extension, in upper case.
                Assert.Equal(IO.Path.GetFileNameWithoutExtension(bd.Ruta).ToUpper(), f.obtenerNombreBD())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AvisoUrgenteParpadeaYMasInfoLoSustituye()
        Using bd As New BaseDatosPrueba()
            ' aviso_urgente opens on the urgent panel with its blink timer running. Más info swaps
            ' the urgent panel for the more-information panel. aviso_normal shows the plain notice
            ' panel and leaves the timer off.
            Using f As New Avisos.frmAvisoError(bd.Conexion, "D1", "P1", New Point(0, 0), New Size(544, 187), Avisos.frmAvisoError.aviso_urgente)
                f.Show()
                Assert.True(Ctl(Of Panel)(f, "frUrgente").Visible)
                Assert.True(DirectCast(Campo(f, "tmrUrgente"), Timer).Enabled)
                Ctl(Of Button)(f, "cmdMasInfo").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frMasInfo").Visible)
                Assert.False(Ctl(Of Panel)(f, "frUrgente").Visible)
            End Using
            Using f As New Avisos.frmAvisoError(bd.Conexion, "D1", "P1", New Point(0, 0), New Size(544, 187), Avisos.frmAvisoError.aviso_normal)
                f.Show()
                Assert.True(Ctl(Of Panel)(f, "frAviso").Visible)
                Assert.False(DirectCast(Campo(f, "tmrUrgente"), Timer).Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ConfirmacionDeRegistroMuestraLaLicenciaYSeCierra()
        Using bd As New BaseDatosPrueba()
            ' The first constructor argument is shown as the programme type, and Aceptar hides the
            ' form.
            Using f As New Avisos.frmConfirmacionRegistro("TPV", "D1", "P1", bd.Conexion)
                f.Show()
                Assert.Equal("TPV", Ctl(Of Label)(f, "lblTipoPrograma").Text)
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                Assert.False(f.Visible)
            End Using
        End Using
    End Sub
End Class
