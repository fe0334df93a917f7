''' <summary>007: the insurer file (list, add, change, cancel an edit, search, soft delete).</summary>
Public Class AseguradorasPruebas

    ''' <summary>
    ''' Opens the insurer form through its Instance factory with Nothing and False as the last two
    ''' arguments. Each test closes it in a Finally, so it is closed even when an assertion fails.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As Aseguradoras.frmPrincipal
        Dim f As Aseguradoras.frmPrincipal = Aseguradoras.frmPrincipal.Instance(Conexion(bd), Util(bd), Nothing, False)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Two live insurers, codes 1 and 2, both with borrado 0. The selection test expects grid row
    ''' index 1 to be code 2, and the search test expects each to be found on its own.
    ''' </summary>
    Private Shared Sub DosAseguradoras(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO Aseguradoras (codAseguradora, nombre, cif, telefono, borrado) VALUES (1, 'Mapfre', 'A1', '911', 0)")
        bd.Ejecutar("INSERT INTO Aseguradoras (codAseguradora, nombre, cif, telefono, borrado) VALUES (2, 'Allianz', 'B2', '922', 0)")
    End Sub

    <Fact>
    Public Sub NuevaAseguradoraSeGuardaConSusDatos()
        Using bd As New BaseDatosPrueba()
            Dim f = Abrir(bd)
            Try
                ' Nuevo shows the OK/Cancel panel. The save at the end of the test is expected to
                ' hide it again once the row is written.
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frOkCancel").Visible)
                Ctl(Of TextBox)(f, "txtNombre").Text = "Línea Directa"
                Ctl(Of TextBox)(f, "txtCIF").Text = "C3"
                Ctl(Of TextBox)(f, "txtEmail2").Text = "a@b.es"
                ' The apostrophe and semicolon check that free text with those characters is
                ' stored exactly as typed.
                Ctl(Of TextBox)(f, "txtObservaciones").Text = "O'Neil; 24h"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()

                ' On an empty table the new insurer gets code 1. The form's codigo field is
                ' expected to point at it after saving, and the grid to list one row.
                Assert.Equal("Línea Directa", bd.Valor("SELECT nombre FROM Aseguradoras WHERE codAseguradora = 1"))
                Assert.Equal("a@b.es", bd.Valor("SELECT email2 FROM Aseguradoras WHERE codAseguradora = 1"))
                Assert.Equal("O'Neil; 24h", bd.Valor("SELECT observaciones FROM Aseguradoras WHERE codAseguradora = 1"))
                Assert.Equal(0L, CLng(bd.Valor("SELECT borrado FROM Aseguradoras WHERE codAseguradora = 1")))
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridProveedores").Rows.Count)
                Assert.Equal(1L, f.codigo)
                Assert.False(Ctl(Of Panel)(f, "frOkCancel").Visible)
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
                Dim grid = Ctl(Of DataGridView)(f, "gridProveedores")
                Assert.Equal(2, grid.Rows.Count)
                ' Clicking a cell of row index 1 selects code 2 and loads its fields without
                ' entering edit mode, so the OK/Cancel panel stays hidden.
                CierreDialogos.PulsarCelda(grid, 1, 1)
                Assert.Equal(2L, f.codigo)
                Assert.Equal("Allianz", Ctl(Of TextBox)(f, "txtNombre").Text)
                Assert.False(Ctl(Of Panel)(f, "frOkCancel").Visible)

                ' Cancelling an edit puts back what is stored.
                Ctl(Of TextBox)(f, "txtNombre").Text = "Otro"
                ' Typing in a field is enough to put the form into edit mode and show the
                ' OK/Cancel panel.
                Assert.True(Ctl(Of Panel)(f, "frOkCancel").Visible)
                Ctl(Of Button)(f, "cmdCancelar").PerformClick()
                Assert.Equal("Allianz", Ctl(Of TextBox)(f, "txtNombre").Text)

                ' After the cancel the form is still on code 2. This save must change only that
                ' row: code 1 keeps its phone and no third row appears.
                Ctl(Of TextBox)(f, "txtTelefono").Text = "933"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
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
                Dim grid = Ctl(Of DataGridView)(f, "gridProveedores")
                ' Setting the Text alone refilters the grid. The lower-case fragment matches the
                ' capitalised name of insurer 1, so the name filter ignores case and matches part
                ' of the name.
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = "map"
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal("Mapfre", grid.Rows(0).Cells("nombre").Value)
                ' The name box is emptied first, so the CIF filter is checked on its own and not
                ' combined with the name.
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = ""
                Ctl(Of TextBox)(f, "txtBuscaCIF").Text = "B2"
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
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridProveedores"), 0, 1)
                ' Eliminar only opens the confirmation panel. The delete happens on
                ' cmdEliminarProveedor and only marks the row: borrado becomes non-zero, the
                ' record stays in the table, and it leaves the grid.
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frEliminar").Visible)
                Ctl(Of Button)(f, "cmdEliminarProveedor").PerformClick()
                Assert.NotEqual(0L, CLng(bd.Valor("SELECT borrado FROM Aseguradoras WHERE codAseguradora = 1")))
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridProveedores").Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
    <Fact>
    Public Sub ElDibujoDeMensajeAbreElEnvioDeMensajes()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                ' Clicking the picture opens a message form. The one dialog CierreDialogos records
                ' is expected to start with frmMensaje followed by a bar.
                CierreDialogos.Pulsar(Ctl(Of PictureBox)(f, "PictureBox3"))
                Assert.StartsWith("frmMensaje|", dialogos.Vistos.Single())
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
