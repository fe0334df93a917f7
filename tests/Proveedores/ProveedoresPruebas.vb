''' <summary>The suppliers screen and its search dialog, driven as the user drives them on the schema's database.</summary>
Public Class ProveedoresPruebas

    ''' <summary>
    ''' Gets the suppliers screen through Instance for employee 1 and shows it so its load runs.
    ''' Each test closes it in Finally, so a failed assert leaves no screen open.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As Proveedores.frmPrincipal
        Dim f = Proveedores.frmPrincipal.Instance(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado("1", ""))
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub NuevoProveedorSeGuardaConSusDatos()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                ' cmdNuevo opens frOkCancel, and a successful save hides it again.
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frOkCancel").Visible)
                Ctl(Of TextBox)(f, "txtNombre").Text = "Suministros Norte"
                Ctl(Of TextBox)(f, "txtCIF").Text = "B12345678"
                Ctl(Of TextBox)(f, "txtTelefono").Text = "900100200"
                Ctl(Of TextBox)(f, "txtNomBanco").Text = "Banco Uno"
                Ctl(Of TextBox)(f, "txtFacebook").Text = "https://facebook.com/norte"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' The first supplier gets 1 in codigo_prov, id_proveedor and idproveedor alike.
                ' The second, saved below, gets codigo_prov 2.
                Assert.Equal("B12345678", bd.Valor("SELECT cif FROM proveedores WHERE codigo_prov = 1 AND id_proveedor = 1 AND idproveedor = 1"))
                Assert.Equal("Banco Uno", bd.Valor("SELECT nombanco FROM proveedores WHERE nombre = 'Suministros Norte'"))
                Assert.Equal("https://facebook.com/norte", bd.Valor("SELECT facebook FROM proveedores"))
                Assert.False(Ctl(Of Panel)(f, "frOkCancel").Visible)

                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Ctl(Of TextBox)(f, "txtNombre").Text = "Suministros Sur"
                Ctl(Of TextBox)(f, "txtCIF").Text = "B87654321"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("Suministros Sur", bd.Valor("SELECT nombre FROM proveedores WHERE codigo_prov = 2"))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinNombreOSinCifNoSeGuarda()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                ' A missing name is reported first, then a missing C.I.F. Neither save stores a
                ' row.
                Ctl(Of TextBox)(f, "txtCIF").Text = "B12345678"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Contains("nombre del Proveedor", dialogos.Vistos.Last())
                Ctl(Of TextBox)(f, "txtNombre").Text = "Suministros Norte"
                Ctl(Of TextBox)(f, "txtCIF").Text = ""
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Contains("C.I.F.", dialogos.Vistos.Last())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM proveedores")))
                ' Cancel leaves new-supplier mode before the limit is tried.
                Ctl(Of Button)(f, "cmdCancelar").PerformClick()

                ' Past the licence's limit of suppliers no new one is started.
                bd.Ejecutar("INSERT INTO LIMITE_ELEMENTOS (TABLA, MAXIMO) VALUES ('proveedores', 0)")
                ' With a maximum of 0, even an empty table is at the limit. frmAvisoLimite is
                ' shown and frOkCancel stays hidden, so no new supplier is started.
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Assert.StartsWith("frmAvisoLimite", dialogos.Vistos.Last())
                Assert.False(Ctl(Of Panel)(f, "frOkCancel").Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EliminarProveedorSinPagosPendientesYDejarConstancia()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ConLicencia(bd)
            bd.Ejecutar("INSERT INTO proveedores (codigo_prov, id_proveedor, idproveedor, nombre, cif) VALUES (1, 1, 1, 'Norte', 'B1'), (2, 2, 2, 'Sur', 'B2')")
            ' This tiendas row points at supplier 2 and is what sets Sur apart from Norte. For
            ' Sur, cmdEliminar refuses with a message and frEliminar never opens.
            bd.Ejecutar("INSERT INTO tiendas (prov_codigo, imagen) VALUES (2, 5)")
            Dim f = Abrir(bd)
            Try
                ' A supplier with pending payments stays.
                f.codigo = 2
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                Assert.Contains("No se puede eliminar", dialogos.Vistos.Last())
                Assert.False(Ctl(Of Panel)(f, "frEliminar").Visible)

                ' Norte has no such row, so frEliminar opens and cmdEliminarProveedor removes it.
                ' The incidence text 'Borrado registro Norte' carries the name typed in txtNombre.
                f.codigo = 1
                Ctl(Of TextBox)(f, "txtNombre").Text = "Norte"
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frEliminar").Visible)
                Ctl(Of Button)(f, "cmdEliminarProveedor").PerformClick()
                Assert.Equal("Sur", bd.Valor("SELECT nombre FROM proveedores"))
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM INCIDENCIAS WHERE textolibre = 'Borrado registro Norte'")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PanelesDeContactoBancoRedesYCorreo()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                ' The contact, bank and social-network panels replace one another: opening one
                ' hides the one shown before.
                Ctl(Of Button)(f, "cmdDatosBanco").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frBanco").Visible)
                Assert.False(Ctl(Of Panel)(f, "frContacto").Visible)
                Ctl(Of Button)(f, "cmdRedes").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frRedesSociales").Visible)
                Assert.False(Ctl(Of Panel)(f, "frBanco").Visible)
                Ctl(Of Button)(f, "cmdDatosContacto").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frContacto").Visible)

                ' A web address must start with http.
                Ctl(Of TextBox)(f, "txtTwitter").Text = "twitter.com/norte"
                ' A PictureBox has no PerformClick, so its click goes through
                ' CierreDialogos.Pulsar.
                CierreDialogos.Pulsar(Ctl(Of PictureBox)(f, "picTwitter"))
                Assert.Contains("http", dialogos.Vistos.Last())

                ' Mail needs an address; with one, the mail panel opens addressed to it.
                CierreDialogos.Pulsar(Ctl(Of PictureBox)(f, "picEnviarCorreo1"))
                Assert.Contains("correo", dialogos.Vistos.Last())
                Assert.False(Ctl(Of Panel)(f, "frEnviarEmail").Visible)
                Ctl(Of TextBox)(f, "txtEmail2").Text = "compras@norte.example"
                CierreDialogos.Pulsar(Ctl(Of PictureBox)(f, "picEnviarCorreo2"))
                Assert.True(Ctl(Of Panel)(f, "frEnviarEmail").Visible)
                Assert.Equal("compras@norte.example", Ctl(Of TextBox)(f, "txtDirEnvio").Text)
                Ctl(Of TextBox)(f, "txtMensajeCorreo").Text = "Hola"
                ' The label counts down from the typed text: "Hola" has 4 characters and the label
                ' reads 496, that is 500 − 4.
                Assert.Equal("496", Ctl(Of Label)(f, "lblCaracteres").Text)
                ' With the address cleared, cmdEnviarEmail stops at a message asking for one.
                Ctl(Of TextBox)(f, "txtDirEnvio").Text = ""
                Ctl(Of Button)(f, "cmdEnviarEmail").PerformClick()
                Assert.Contains("especificar la dirección", dialogos.Vistos.Last())
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ' A click on the column header of the empty list (the row -1 that .NET hands the handler) shows
    ' nothing and does not fail.
    <Fact>
    Public Sub PulsarLaCabeceraSinProveedoresNoFalla()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                ' Invocar calls the handler by name, with the grid as sender and row index -1.
                Invocar(f, "OnGridCellClick", Ctl(Of DataGridView)(f, "gridProveedores"), New DataGridViewCellEventArgs(0, -1))
                Assert.Equal("", Ctl(Of TextBox)(f, "txtNombre").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BuscarProveedorPorNombreCifOTelefono()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO proveedores (codigo_prov, nombre, cif, telefono, fax, movilcontacto) VALUES (1, 'Norte', 'B1', '111', '', ''), (2, 'Sur', 'B2', '222', '', '333')")
            Dim f As New Proveedores.frmBuscar(Conexion(bd), Util(bd))
            f.Show()
            Try
                Dim grid = Ctl(Of DataGridView)(f, "gridProveedores")
                ' Sur's 333 is its movilcontacto, not its telefono, so the phone search also looks
                ' at that column.
                Ctl(Of TextBox)(f, "txtBuscaTelefono").Text = "333"
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Assert.Equal(1, grid.Rows.Count)
                ' cmdNuevaBusqueda drops the phone criterion. "r" alone then matches both Norte
                ' and Sur.
                Ctl(Of Button)(f, "cmdNuevaBusqueda").PerformClick()
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = "r"
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Assert.Equal(2, grid.Rows.Count)
                ' Row 1 is Sur. Clicking it sets DialogResult to OK and leaves its code 2 and its
                ' name in provSeleccionado and nomProvSeleccionado.
                CierreDialogos.PulsarCelda(grid, 1)
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal(2L, f.provSeleccionado)
                Assert.Equal("Sur", f.nomProvSeleccionado)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
