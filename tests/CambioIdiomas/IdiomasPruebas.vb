''' <summary>The languages screen that the settings' languages button opens, driven as the user drives it.</summary>
Public Class IdiomasPruebas

    <Fact>
    Public Sub LasTraduccionesSeListanSeBuscanYSeGuardan()
        Using bd As New BaseDatosPrueba()
            ' Two rows are seeded, one with an empty translation and one already translated, so
            ' the test can show that saving leaves the untouched row as it was.
            bd.Ejecutar("INSERT INTO TEXTOS_TRADUCIDOS (ID, ESPAÑOL, TRADUCCION1) VALUES (1, 'Cliente', ''), (2, 'Artículo', 'Item')")
            Dim f = CambioIdiomas.frm_Idiomas.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                Dim grid = Ctl(Of DataGridView)(f, "gridTextos")
                Assert.Equal(2, grid.Rows.Count)
                Ctl(Of TextBox)(f, "txtBuscar").Text = "clien"
                ' Typing in txtBuscar filters at once, with no button press: "clien" matches
                ' 'Cliente' but not 'Artículo', so one of the two rows is left.
                Assert.Equal(1, grid.Rows.Count)

                grid.Rows(0).Cells("colTraduccion").Value = "Customer"
                Assert.True(Ctl(Of Button)(f, "cmdGuardar").Visible)
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("Customer", bd.Valor("SELECT TRADUCCION1 FROM TEXTOS_TRADUCIDOS WHERE ID = 1"))
                Assert.Equal("Item", bd.Valor("SELECT TRADUCCION1 FROM TEXTOS_TRADUCIDOS WHERE ID = 2"))
                Assert.False(Ctl(Of Button)(f, "cmdGuardar").Visible)
            Finally
                ' Closing in Finally means a failed assertion still closes the form that was
                ' shown.
                f.Close()
            End Try
        End Using
    End Sub
End Class
