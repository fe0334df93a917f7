''' <summary>The subsections screen, driven as the user drives it on the schema's database.</summary>
Public Class SubSeccionesPruebas

    ''' <summary>
    ''' Bebidas sorts before Bollería, so section 7 starts selected and its one subsection is
    ''' listed. Switching to section 8 empties the grid, and a new subsection saved there gets
    ''' idSeccion 8 and appears in the grid.
    ''' </summary>
    <Fact>
    Public Sub SubseccionSeGuardaEnLaSeccionElegidaYSinSeccionNo()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (7, 'Bebidas')")
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (8, 'Bollería')")
            bd.Ejecutar("INSERT INTO Tienda_subsecciones (idSubSeccion, SubSeccion, idSeccion, idCliente, tienda) VALUES (1, 'Refrescos', 7, 0, 0)")
            Dim f = SubSecciones.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                Dim seccion = Ctl(Of ComboBox)(f, "cbSeccion")
                Dim grid = Ctl(Of DataGridView)(f, "gridCatalogo")
                ' SelectedValue comes back as a numeric object, so it is widened to Long before
                ' the comparison.
                Assert.Equal(7L, CLng(seccion.SelectedValue))
                Assert.Equal(1, grid.Rows.Count)

                seccion.SelectedValue = 8
                Assert.Equal(0, grid.Rows.Count)
                Nuevo(f, "Croissants")
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(8L, CLng(bd.Valor("SELECT idSeccion FROM Tienda_subsecciones WHERE SubSeccion = 'Croissants'")))
                Assert.Equal(1, grid.Rows.Count)
            Finally
                f.Close()
            End Try
        End Using

        ' With no section to choose a subsection is not saved.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' A fresh database with no sections at all: the save must show a dialog containing
            ' "Falta la sección" and write no row.
            Dim f = SubSecciones.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                Nuevo(f, "Zumos")
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Contains("Falta la sección", dialogos.Vistos.Last())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Tienda_subsecciones")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
