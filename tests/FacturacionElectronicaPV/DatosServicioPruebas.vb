Imports System.IO
Imports FacturacionElectronicaPV

''' <summary>The TicketBAI service data (frmDatosPV, from the TicketBAI menu) and the check screen it opens on saving.</summary>
Public Class DatosServicioPruebas

    <Fact>
    Public Sub MuestraLosDatosGuardadosYAlGuardarLosCambiosLosGraba()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' Runs in a new program folder whose certificados subfolder holds firma.pfx, the file
            ' named with its password in the shop row.
            EnCarpetaDelPrograma(
                Sub(carpeta)
                    Directory.CreateDirectory(Path.Combine(carpeta, "certificados"))
                    CrearCertificado(Path.Combine(carpeta, "certificados", "firma.pfx"), "clave")
                    bd.Ejecutar("INSERT INTO vdt_tienda (Desc_Tienda, Tipo_Identificacion_Fiscal, Num_Identificacion_Fiscal, Provincia, Ciudad_Origen, Serie_Facturas, Telefono, sv_usuario, hacienda_credencial_sv, Autofirma_Certificado, Autofirma_Password) " &
                                "VALUES ('Tienda Uno', 'Empresa', 'B12345674', 'PROV. PALESTINA', 'Bilbao', 'T05', '944000000', 'AL', '02', 'firma.pfx', 'clave')")
                    ' The terminal's TicketBAI licence date, as the check screen reads it.
                    bd.Ejecutar("INSERT INTO DAT_integraciones (id_modulo, webapitbai) VALUES ('LD1P1', '" & Hex(New Date(2030, 1, 2).Ticks) & "P1')")
                    Dim mostrado As String = Nothing, panelGuardar As Boolean, licencia As String = Nothing
                    ' The handler runs when frmDatosPV opens. It records the shown name, series
                    ' and phone, changes the phone, notes whether the save panel appeared, saves,
                    ' and closes.
                    dialogos.Al(Of frmDatosPV)(
                        Sub(datos)
                            mostrado = Ctl(Of TextBox)(datos, "txtNombre").Text & "|" & Ctl(Of ComboBox)(datos, "cmbSerie").Text & "|" & Ctl(Of TextBox)(datos, "txtTelefono").Text
                            ' This handler is registered before Guardar, so it is already waiting
                            ' when saving opens the check screen. It reads the licence label there
                            ' and closes the screen.
                            dialogos.Al(Of frmComprobarTB)(
                                Sub(comprobar)
                                    licencia = Ctl(Of Label)(comprobar, "lblOKLicenciaVF").Text
                                    comprobar.Close()
                                End Sub)
                            Escribir(datos, "txtTelefono", "944111111")
                            ' Typing a new phone is what makes the OK/Cancel panel visible.
                            panelGuardar = Ctl(Of Panel)(datos, "frOkCancel").Visible
                            Pulsar(datos, "cmdGuardar")
                            datos.Close()
                        End Sub)
                    Dim menu As New frmOpciones(bd.Conexion, "D1", "P1", New RedimensionarNet(bd.Conexion, "", ""), "Español (España)")
                    menu.Show()
                    ' btnConfiguracion opens frmDatosPV, which the handler above works through.
                    Pulsar(menu, "btnConfiguracion")
                    menu.Close()
                    Assert.Equal("Tienda Uno|T05|944000000", mostrado)
                    Assert.True(panelGuardar)
                    ' The licence label shows the same date that was written in hex of its Ticks,
                    ' in the full "F" date and time pattern.
                    Assert.Equal(New Date(2030, 1, 2).ToString("F"), licencia)
                    ' Saving updates the existing shop row instead of adding one: there is still
                    ' one row, with the new phone and the name kept.
                    Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM vdt_tienda")))
                    Assert.Equal("944111111|Tienda Uno", CStr(bd.Valor("SELECT Telefono & '|' & Desc_Tienda FROM vdt_tienda")))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub LaConsultaDeFacturasAbreConSuDobleNumeracion()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO CJ_NCF_TABLE (CJ_tipo) VALUES ('FT')")
            Dim abierta As Boolean, boton As String = Nothing
            dialogos.Al(Of frmConsultaFacturas)(
                Sub(consulta)
                    abierta = consulta.Visible
                    ' An empty string is recorded when the button is hidden, so the check below
                    ' fails both when the button is hidden and when its caption differs.
                    boton = If(Ctl(Of Button)(consulta, "btnTicket").Visible, Ctl(Of Button)(consulta, "btnTicket").Text, "")
                    consulta.Close()
                End Sub)
            Dim menu As New frmOpciones(bd.Conexion, "D1", "P1", New RedimensionarNet(bd.Conexion, "", ""), "Español (España)")
            menu.Show()
            Pulsar(menu, "btnConsultaFacturas")
            menu.Close()
            Assert.True(abierta)
            Assert.Equal("Tickets", boton)
        End Using
    End Sub

    ''' <summary>The VERI*FACTU issuer's screen (frmOpcionesVF's first step): its series and the check of the shop's tax rates.</summary>
    <Fact>
    Public Sub LosDatosVeriFactuMuestranSuSerieYCompruebanLosImpuestos()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The invoice prefix T07 becomes the series shown. A cuotaSII of 20 passes the tax
            ' check, and after the update to 17 a new instance reports that the taxes need review.
            bd.Ejecutar("INSERT INTO DatosFiscales (numReg, prefijoFactura) VALUES (1, 'T07')")
            bd.Ejecutar("INSERT INTO conf_iva (cuotaSII, recargoEquiv, devuelveImpuesto) VALUES (20, 0, 0)")
            ' As the VERI*FACTU menu opens it (the menu's own Load stops on its hidden country query).
            Dim menu As New frmOpcionesVF(bd.Conexion, "D1", "P1", New RedimensionarNet(bd.Conexion, "", ""), "Español (España)")
            Dim datos As New frmDatosVF(bd.Conexion)
            datos.Show()
            Assert.Equal("T07", Ctl(Of ComboBox)(datos, "cmbSerie").Text)
            Assert.Equal("Los impuestos se ajustan a la configuración", Ctl(Of Label)(datos, "lblComprobacion").Text)
            datos.Close()
            bd.Ejecutar("UPDATE conf_iva SET cuotaSII = 17")
            ' The check is made again by a new instance that is shown after the update.
            datos = New frmDatosVF(bd.Conexion)
            datos.Show()
            Assert.StartsWith("Revisar los impuestos", Ctl(Of Label)(datos, "lblComprobacion").Text)
            datos.Close()
        End Using
    End Sub

End Class
