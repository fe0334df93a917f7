''' <summary>The sections screen, driven as the user drives it on the schema's database.</summary>
Public Class SeccionesPruebas

    <Fact>
    Public Sub SeccionSeGuardaSeBuscaSeModificaYSeElimina()
        ' With no respuesta given, each modal window is closed with Cancel and recorded in Vistos,
        ' which must stay empty to the end.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ConLicencia(bd)
            Dim f = Secciones.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                Nuevo(f, "Bebidas")
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Nuevo(f, "Bollería")
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' The second section saved gets codigo_secc 2; the first got 1, as the rename
                ' below checks.
                Assert.Equal("Bollería", bd.Valor("SELECT nombre FROM FYA_SECCIONES WHERE codigo_secc = 2"))

                Dim grid = Ctl(Of DataGridView)(f, "gridCatalogo")
                ' Typing in the search box alone narrows the grid, with no button pressed: "boll"
                ' leaves one row.
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = "boll"
                Assert.Equal(1, grid.Rows.Count)
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = ""

                CierreDialogos.PulsarCelda(grid, 0, 1)
                Ctl(Of TextBox)(f, "txtNombre").Text = "Refrescos"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("Refrescos", bd.Valor("SELECT nombre FROM FYA_SECCIONES WHERE codigo_secc = 1"))

                ' After the rename the grid lists Bollería in row 0, so this delete removes it and
                ' leaves only Refrescos.
                CierreDialogos.PulsarCelda(grid, 0, 1)
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                Ctl(Of Button)(f, "cmdEliminarConfirmar").PerformClick()
                Assert.Equal("Refrescos", bd.Valor("SELECT nombre FROM FYA_SECCIONES"))
                Assert.Empty(dialogos.Vistos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
