''' <summary>The workshop catalogues that the vehicle file opens: vehicle, gearbox and fuel types, models of a brand.</summary>
Public Class CatalogosTallerPruebas

    ''' <summary>Add two entries, rename one, delete the other: what each catalogue screen does to its table.</summary>
    Private Shared Sub AltaCambioYBaja(bd As BaseDatosPrueba, f As Form, tabla As String)
        ' Receives an already built catalogue form, shows it and closes it in Finally. "Uno" and
        ' "Dos" get codes 1 and 2. With the grid sorted by name, Dos is row 0 and Uno is row 1.
        ' After Uno is renamed "Primero", Dos still sorts first, so row 0 is deleted. The table
        ' count of 1 shows the deletion removes the row rather than marking it.
        f.Show()
        Try
            For Each nombre In {"Uno", "Dos"}
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Ctl(Of TextBox)(f, "txtNombre").Text = nombre
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
            Next
            Assert.Equal("Dos", bd.Valor("SELECT nombre FROM " & tabla & " WHERE codigo = 2"))
            Dim grid = Ctl(Of DataGridView)(f, "gridCatalogo")
            Assert.Equal(2, grid.Rows.Count)

            ' Row 1, column 1 is Uno at this point, so the rename must change code 1.
            CierreDialogos.PulsarCelda(grid, 1, 1) ' sorted by name: Uno
            Ctl(Of TextBox)(f, "txtNombre").Text = "Primero"
            Ctl(Of Button)(f, "cmdGuardar").PerformClick()
            Assert.Equal("Primero", bd.Valor("SELECT nombre FROM " & tabla & " WHERE codigo = 1"))

            CierreDialogos.PulsarCelda(grid, 0, 1) ' Dos
            Ctl(Of Button)(f, "cmdEliminar").PerformClick()
            ' Deleting takes two presses, cmdEliminar followed by the confirmation button.
            Ctl(Of Button)(f, "cmdEliminarConfirmar").PerformClick()
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM " & tabla)))
            Assert.Equal(1, grid.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TiposDeVehiculoCambioYCombustible()
        Using bd As New BaseDatosPrueba()
            ConLicencia(bd)
            ' Each of the three catalogue screens runs the same add, rename and delete sequence on
            ' its own table, one after another on one database with a licence registered first.
            AltaCambioYBaja(bd, TipoVehiculo.frmPrincipal.Instance(Conexion(bd), Util(bd)), "TiposVehiculo")
            AltaCambioYBaja(bd, TipoCambio.frmPrincipal.Instance(Conexion(bd), Util(bd)), "TiposCambio")
            AltaCambioYBaja(bd, TipoCombustible.frmPrincipal.Instance(Conexion(bd), Util(bd)), "TiposCombustible")
        End Using
    End Sub

    ''' <summary>
    ''' Brands come from FYA_SECCIONES, and Audi sorts before Seat, so Audi (2) starts selected and
    ''' has no models. The new model A3 is saved under brand 2 with code 2, one past Ibiza's code 1
    ''' under the other brand. Switching to Seat then lists only Ibiza.
    ''' </summary>
    <Fact>
    Public Sub ModelosSeGuardanYListanPorMarca()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (1, 'Seat')")
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (2, 'Audi')")
            bd.Ejecutar("INSERT INTO modelos (codigo, nombre, codigoMarca) VALUES (1, 'Ibiza', 1)")
            Dim f = Modelos.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                Dim marca = Ctl(Of ComboBox)(f, "cbMarca")
                Dim grid = Ctl(Of DataGridView)(f, "gridCatalogo")
                Assert.Equal(2L, CLng(marca.SelectedValue)) ' Audi, first by name: no models yet
                Assert.Equal(0, grid.Rows.Count)
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Ctl(Of TextBox)(f, "txtNombre").Text = "A3"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(2L, CLng(bd.Valor("SELECT codigoMarca FROM modelos WHERE nombre = 'A3'")))
                ' Code 2 follows Ibiza's code 1 even though Ibiza belongs to another brand.
                Assert.Equal(2L, CLng(bd.Valor("SELECT codigo FROM modelos WHERE nombre = 'A3'")))

                marca.SelectedValue = 1
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal("Ibiza", grid.Rows(0).Cells("colNombre").Value)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
