''' <summary>041: the first run's company data (frm_Presentacion), as the start opens it.</summary>
Public Class PresentacionPruebas

    ' Accept with no name is refused with its message. On a database made from the schema, with its shipped
    ' country chosen, Accept saves the business name, the messages, currency and country in the one settings
    ' row, and the updates' download site in DESCARGAS in place of the one before.
    <Fact>
    Public Sub AceptarGuardaLosDatosDeLaEmpresaYElSitioDeDescarga()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO DESCARGAS (Accion, Variable, Valor) VALUES ('Update', 'Sitio', 'Otro sitio')")
            Dim resultado As DialogResult
            Using dialogos As New CierreDialogos()
                dialogos.Al(Of Inicio.frm_Presentacion)(
                    Sub(f)
                        Try
                            Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                            Ctl(Of TextBox)(f, "txt_Nombre").Text = "Taller O'Neill"
                            ' The country is chosen again from the flag panel, after the field was cleared.
                            Ctl(Of ComboBox)(f, "cb_Pais").SelectedIndex = -1
                            Dim bandera = Descendientes(Ctl(Of Control)(f, "panelBanderas")).OfType(Of PanelTactil.ObjetoPanel)().First()
                            CierreDialogos.Pulsar(Ctl(Of Button)(bandera, "cmdBoton"))
                            Ctl(Of ComboBox)(f, "cbMoneda").Text = "Euros "
                            Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                        Finally
                            If f.Visible Then f.Close()
                        End Try
                    End Sub)
                resultado = New Inicio.frm_Presentacion(Conexion(bd), "D1", "P1").ShowDialog()
                Assert.EndsWith("Indique el Nombre de su negocio.", dialogos.Vistos.Single())
            End Using
            Assert.Equal(DialogResult.OK, resultado)
            Assert.Equal("Taller O'Neill", bd.Valor("SELECT RazonSocial FROM configuracion"))
            Assert.Equal(" ¡Gracias por su compra!", bd.Valor("SELECT Mensaje1 FROM configuracion"))
            Assert.Equal("Euros ", bd.Valor("SELECT Moneda FROM configuracion"))
            Assert.Equal("España", bd.Valor("SELECT ClaveBaseDatos FROM configuracion"))
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM configuracion")))
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM DESCARGAS")))
            Assert.Equal("Descarga Directa", bd.Valor("SELECT Valor FROM DESCARGAS WHERE Accion LIKE 'Update%' AND Variable = 'Sitio'"))
        End Using
    End Sub
End Class
