''' <summary>The services screen, driven as the user drives it on the schema's database.</summary>
Public Class ServiciosPruebas

    <Fact>
    Public Sub ServicioNuevoSeGuardaSeModificaYSeElimina()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' Section 7 with its one subsection, Motor, gives the section and subsection combos
            ' something to select and list.
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (7, 'Taller')")
            bd.Ejecutar("INSERT INTO Tienda_subsecciones (idSubSeccion, SubSeccion, idSeccion) VALUES (3, 'Motor', 7)")
            Dim f = Servicios.frmPrincipal.Instance(Conexion(bd), Util(bd), False)
            f.Show()
            Try
                Dim grid = Ctl(Of DataGridView)(f, "gridServicios")
                Assert.Equal(0, grid.Rows.Count)
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                ' Nuevo shows the frOkCancel panel, which is hidden again once the save succeeds.
                Assert.True(Ctl(Of Panel)(f, "frOkCancel").Visible)
                Ctl(Of TextBox)(f, "txtCodigo").Text = "S1"
                Ctl(Of TextBox)(f, "txtDescripcion").Text = "Cambio de aceite"
                Ctl(Of TextBox)(f, "txtPrecio").Text = "40"
                Ctl(Of TextBox)(f, "txtImpuesto").Text = "21"
                Dim seccion = Ctl(Of ComboBox)(f, "cbSeccion")
                ' SelectedValue picks the section by its codigo_secc, 7.
                seccion.SelectedValue = 7
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(1, grid.Rows.Count)
                ' The saved row gets Codigo 1, with the typed code in idTPV and the chosen section
                ' in idSeccion.
                Assert.Equal(40.0, CDbl(bd.Valor("SELECT Precio FROM Tienda_serv WHERE Codigo = 1 AND idTPV = 'S1' AND idSeccion = 7")))
                Assert.False(Ctl(Of Panel)(f, "frOkCancel").Visible)

                ' The shown service's subsections are those of its section, by name.
                Assert.Equal(1, Ctl(Of ComboBox)(f, "cbSubSeccion").Items.Count)
                Assert.Equal("Motor", Ctl(Of ComboBox)(f, "cbSubSeccion").GetItemText(Ctl(Of ComboBox)(f, "cbSubSeccion").Items(0)))

                ' Clicking the first row shows it.
                Ctl(Of TextBox)(f, "txtDescripcion").Text = "borrador"
                ' CellClick on row 0 shows the stored service again, replacing the unsaved
                ' "borrador".
                CierreDialogos.PulsarCelda(grid, 0, 5)
                Assert.Equal("Cambio de aceite", Ctl(Of TextBox)(f, "txtDescripcion").Text)

                Ctl(Of TextBox)(f, "txtPrecio").Text = "45"
                ' Editing only the price is enough to show the panel again.
                Assert.True(Ctl(Of Panel)(f, "frOkCancel").Visible)
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(45.0, CDbl(bd.Valor("SELECT Precio FROM Tienda_serv WHERE Codigo = 1")))
                ' The save updates the row in place: there is still one row, now priced 45.
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM Tienda_serv")))

                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                ' Eliminar asks first through the frEliminar panel; the row goes only when
                ' cmdEliminarServicio confirms it.
                Assert.True(Ctl(Of Panel)(f, "frEliminar").Visible)
                Ctl(Of Button)(f, "cmdEliminarServicio").PerformClick()
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Tienda_serv")))
                Assert.Equal(0, grid.Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinDescripcionNoSeGuarda()
        ' dialogos closes each modal window with Cancel and keeps its type, caption and message in
        ' Vistos.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Servicios.frmPrincipal.Instance(Conexion(bd), Util(bd), False)
            f.Show()
            Try
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Ctl(Of TextBox)(f, "txtPrecio").Text = "10"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' The last message shown must mention the missing description, and nothing may be
                ' saved.
                Assert.Contains("descripción", dialogos.Vistos.Last())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Tienda_serv")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
