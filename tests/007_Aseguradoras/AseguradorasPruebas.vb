''' <summary>007: the insurer file (list, add, change, cancel an edit, search, soft delete).</summary>
Public Class AseguradorasPruebas

    Private Shared Function Abrir(bd As BaseDatosPrueba) As Aseguradoras.frmPrincipal
        Dim f As Aseguradoras.frmPrincipal = Aseguradoras.frmPrincipal.Instance(Conexion(bd), Util(bd), Nothing, False)
        f.Show()
        Return f
    End Function

    Private Shared Sub DosAseguradoras(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO Aseguradoras (codAseguradora, nombre, cif, telefono, borrado) VALUES (1, 'Mapfre', 'A1', '911', 0)")
        bd.Ejecutar("INSERT INTO Aseguradoras (codAseguradora, nombre, cif, telefono, borrado) VALUES (2, 'Allianz', 'B2', '922', 0)")
    End Sub

    <Fact>
    Public Sub NuevaAseguradoraSeGuardaConSusDatos()
        Using bd As New BaseDatosPrueba()
            Dim f = Abrir(bd)
            Try
                Ctrl(Of Button)(f, "cmdNuevo").PerformClick()
                Assert.True(Ctrl(Of Panel)(f, "frOkCancel").Visible)
                Ctrl(Of TextBox)(f, "txtNombre").Text = "Línea Directa"
                Ctrl(Of TextBox)(f, "txtCIF").Text = "C3"
                Ctrl(Of TextBox)(f, "txtEmail2").Text = "a@b.es"
                Ctrl(Of TextBox)(f, "txtObservaciones").Text = "O'Neil; 24h"
                Ctrl(Of Button)(f, "cmdGuardar").PerformClick()

                Assert.Equal("Línea Directa", bd.Valor("SELECT nombre FROM Aseguradoras WHERE codAseguradora = 1"))
                Assert.Equal("a@b.es", bd.Valor("SELECT email2 FROM Aseguradoras WHERE codAseguradora = 1"))
                Assert.Equal("O'Neil; 24h", bd.Valor("SELECT observaciones FROM Aseguradoras WHERE codAseguradora = 1"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT borrado FROM Aseguradoras WHERE codAseguradora = 1")))
                Assert.Equal(1, Ctrl(Of DataGridView)(f, "gridProveedores").Rows.Count)
                Assert.Equal(1L, f.codigo)
                Assert.False(Ctrl(Of Panel)(f, "frOkCancel").Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElegirModificarYCancelarUnaAseguradora()
        Using bd As New BaseDatosPrueba()
            DosAseguradoras(bd)
            Dim f = Abrir(bd)
            Try
                Dim grid = Ctrl(Of DataGridView)(f, "gridProveedores")
                Assert.Equal(2, grid.Rows.Count)
                ClicFila(grid, 1, 1)
                Assert.Equal(2L, f.codigo)
                Assert.Equal("Allianz", Ctrl(Of TextBox)(f, "txtNombre").Text)
                Assert.False(Ctrl(Of Panel)(f, "frOkCancel").Visible)

                ' Cancelling an edit puts back what is stored.
                Ctrl(Of TextBox)(f, "txtNombre").Text = "Otro"
                Assert.True(Ctrl(Of Panel)(f, "frOkCancel").Visible)
                Ctrl(Of Button)(f, "cmdCancelar").PerformClick()
                Assert.Equal("Allianz", Ctrl(Of TextBox)(f, "txtNombre").Text)

                Ctrl(Of TextBox)(f, "txtTelefono").Text = "933"
                Ctrl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("933", bd.Valor("SELECT telefono FROM Aseguradoras WHERE codAseguradora = 2"))
                Assert.Equal("911", bd.Valor("SELECT telefono FROM Aseguradoras WHERE codAseguradora = 1"))
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM Aseguradoras")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BuscarFiltraLaListaPorNombreOCif()
        Using bd As New BaseDatosPrueba()
            DosAseguradoras(bd)
            Dim f = Abrir(bd)
            Try
                Dim grid = Ctrl(Of DataGridView)(f, "gridProveedores")
                Ctrl(Of TextBox)(f, "txtBuscaNombre").Text = "map"
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal("Mapfre", grid.Rows(0).Cells("nombre").Value)
                Ctrl(Of TextBox)(f, "txtBuscaNombre").Text = ""
                Ctrl(Of TextBox)(f, "txtBuscaCIF").Text = "B2"
                Assert.Equal("Allianz", grid.Rows(0).Cells("nombre").Value)
                Assert.Equal(1, grid.Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EliminarMarcaLaAseguradoraYLaQuitaDeLaLista()
        Using bd As New BaseDatosPrueba()
            ConLicencia(bd)
            DosAseguradoras(bd)
            Dim f = Abrir(bd)
            Try
                ClicFila(Ctrl(Of DataGridView)(f, "gridProveedores"), 0, 1)
                Ctrl(Of Button)(f, "cmdEliminar").PerformClick()
                Assert.True(Ctrl(Of Panel)(f, "frEliminar").Visible)
                Ctrl(Of Button)(f, "cmdEliminarProveedor").PerformClick()
                Assert.NotEqual(0L, CLng(bd.Valor("SELECT borrado FROM Aseguradoras WHERE codAseguradora = 1")))
                Assert.Equal(1, Ctrl(Of DataGridView)(f, "gridProveedores").Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
