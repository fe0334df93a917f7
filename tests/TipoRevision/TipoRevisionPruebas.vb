Imports TipoRevision

''' <summary>013: the revision-type catalogue (add, rename, soft-delete and bring back).</summary>
Public Class TipoRevisionPruebas

    ''' <summary>
    ''' Unlike the other catalogue tests, this builds frmPrincipal with New rather than Instance,
    ''' then shows it before returning it.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As frmPrincipal
        Dim f As New frmPrincipal(Conexion(bd), Util(bd))
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Codes are handed out in save order, 1 for ITV and then 2 for Aceite. The grid is sorted by
    ''' name, so Aceite is row 0, and clicking it makes f.codigo 2. Renaming it must update only
    ''' code 2, ITV keeps its name, and the table still holds exactly 2 rows.
    ''' </summary>
    <Fact>
    Public Sub NuevoTipoSeGuardaYCambiarNombreLoActualiza()
        Using bd As New BaseDatosPrueba()
            Dim f As frmPrincipal = Abrir(bd)
            Try
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Ctl(Of TextBox)(f, "txtNombre").Text = "ITV"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("ITV", bd.Valor("SELECT nombre FROM nombre_tabla WHERE codigo = 1"))
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridSecciones").Rows.Count)

                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Ctl(Of TextBox)(f, "txtNombre").Text = "Aceite"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("Aceite", bd.Valor("SELECT nombre FROM nombre_tabla WHERE codigo = 2"))

                ' The list is sorted by name: Aceite (2) comes first; renaming it updates that row only.
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridSecciones")
                ' The click goes to row 0, column 1, which after the name sort is Aceite.
                CierreDialogos.PulsarCelda(grid, 0, 1)
                Assert.Equal(2L, f.codigo)
                Ctl(Of TextBox)(f, "txtNombre").Text = "Cambio de aceite"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("Cambio de aceite", bd.Valor("SELECT nombre FROM nombre_tabla WHERE codigo = 2"))
                Assert.Equal("ITV", bd.Valor("SELECT nombre FROM nombre_tabla WHERE codigo = 1"))
                ' A count of 2 shows that the rename updated the existing row rather than
                ' inserting one.
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM nombre_tabla")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A licence is registered first. With Frenos listed first by name, its code 2 is selected when
    ''' the screen opens. Deleting it opens the frEliminar panel, and confirming only sets borrado
    ''' to a nonzero value and drops the row from the grid. frmRecuperar then lists only Frenos, and
    ''' recovering it closes with OK and sets borrado back to 0.
    ''' </summary>
    <Fact>
    Public Sub BorrarSoloMarcaLaFilaYRecuperarLaDevuelve()
        Using bd As New BaseDatosPrueba()
            ConLicencia(bd)
            bd.Ejecutar("INSERT INTO nombre_tabla (codigo, nombre) VALUES (1, 'ITV')")
            bd.Ejecutar("INSERT INTO nombre_tabla (codigo, nombre) VALUES (2, 'Frenos')")
            Dim f As frmPrincipal = Abrir(bd)
            Try
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridSecciones")
                Assert.Equal(2, grid.Rows.Count)
                Assert.Equal(2L, f.codigo) ' Frenos, first by name
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frEliminar").Visible)
                Ctl(Of Button)(f, "cmdEliminarProveedor").PerformClick()
                Assert.NotEqual(0L, CLng(bd.Valor("SELECT borrado FROM nombre_tabla WHERE codigo = 2")))
                Assert.Equal(0L, CLng(bd.Valor("SELECT borrado FROM nombre_tabla WHERE codigo = 1")))
                Assert.Equal(1, grid.Rows.Count)

                ' The Using block disposes the recovery form before borrado is read back.
                Using r As New frmRecuperar(Conexion(bd), Util(bd))
                    r.Show()
                    Dim borrados As DataGridView = Ctl(Of DataGridView)(r, "gridBorrados")
                    Assert.Equal(1, borrados.Rows.Count)
                    Assert.Equal("Frenos", borrados.Rows(0).Cells("nombre").Value)
                    Ctl(Of Button)(r, "cmdRecuperar").PerformClick()
                    Assert.Equal(DialogResult.OK, r.DialogResult)
                End Using
                Assert.Equal(0L, CLng(bd.Valor("SELECT borrado FROM nombre_tabla WHERE codigo = 2")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
