''' <summary>The equivalence-surcharge screen, driven as the user drives it on the schema's database.</summary>
Public Class RecargoEquivPruebas

    <Fact>
    Public Sub RecargoNecesitaSuPorcentaje()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = ProductosRecargoEquiv.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                Nuevo(f, "IVA general")
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Contains("Falta el porcentaje", dialogos.Vistos.Last())
                Ctl(Of TextBox)(f, "txtPorcentaje").Text = "5.2"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(5.2, CDbl(bd.Valor("SELECT porcentaje FROM ProductosRecargoEquiv WHERE nombre = 'IVA general'")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
