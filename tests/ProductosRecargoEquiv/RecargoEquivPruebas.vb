''' <summary>The equivalence-surcharge screen, driven as the user drives it on the schema's database.</summary>
Public Class RecargoEquivPruebas

    <Fact>
    Public Sub RecargoSeGuardaConSuPorcentaje()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The screen is obtained through Instance and closed in Finally, so a failed assert
            ' leaves no form open. Nuevo starts a record named 'IVA general', and the
            ' NumericUpDown value 5.2 comes back as the stored porcentaje.
            Dim f = ProductosRecargoEquiv.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                Nuevo(f, "IVA general")
                Ctl(Of NumericUpDown)(f, "txtPorcentaje").Value = 5.2D
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(5.2, CDbl(bd.Valor("SELECT porcentaje FROM ProductosRecargoEquiv WHERE nombre = 'IVA general'")))
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridCatalogo").Rows.Count)
                Assert.Empty(dialogos.Vistos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
