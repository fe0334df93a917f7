''' <summary>The subsections screen, driven as the user drives it on the schema's database.</summary>
Public Class SubSeccionesPruebas

    <Fact>
    Public Sub SubseccionPerteneceAUnaSeccion()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (7, 'Bebidas')")
            Dim f = SubSecciones.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                ' Without its section a subsection is not saved.
                Nuevo(f, "Zumos")
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Contains("Falta la sección", dialogos.Vistos.Last())
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Tienda_subsecciones")))

                Ctl(Of ComboBox)(f, "cbSeccion").SelectedIndex = 0
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(7L, CLng(bd.Valor("SELECT idSeccion FROM Tienda_subsecciones WHERE SubSeccion = 'Zumos'")))
                Dim grid = Ctl(Of DataGridView)(f, "gridSubSecciones")
                Assert.Equal("Bebidas", grid.Rows(0).Cells("Seccion").Value)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
