''' <summary>The price-list screen, driven as the user drives it on the schema's database.</summary>
Public Class TarifasPruebas

    ''' <summary>
    ''' A new price list is saved with its date range, and a second save of the shown list renames
    ''' that same row rather than inserting another one. No dialog may appear at any point.
    ''' </summary>
    <Fact>
    Public Sub TarifaNuevaSeGuardaConSusFechasYSeModifica()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Tarifas.frmPrincipal.Instance(Conexion(bd), Util(bd), Nothing)
            f.Show()
            Try
                Nuevo(f, "Verano")
                Ctl(Of DateTimePicker)(f, "dtpDesde").Value = New Date(2024, 7, 1)
                Ctl(Of DateTimePicker)(f, "dtpHasta").Value = New Date(2024, 8, 31)
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' Only the end date is read back, and it is checked as a whole Date value.
                Assert.Equal(New Date(2024, 8, 31), CDate(bd.Valor("SELECT hasta FROM tarifa WHERE nombre = 'Verano'")))
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridCatalogo").Rows.Count)

                ' Saving the price list shown updates it instead of adding another.
                Ctl(Of TextBox)(f, "txtNombre").Text = "Verano 2024"
                ' The price list saved above is still the one shown, so this save must update its
                ' row.
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("Verano 2024", bd.Valor("SELECT nombre FROM tarifa"))
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM tarifa")))
                Assert.Empty(dialogos.Vistos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
