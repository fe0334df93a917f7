''' <summary>The price-change screen, driven as the user drives it on the schema's database.</summary>
Public Class CambioPreciosPruebas

    ''' <summary>
    ''' Seeds three stock rows and returns the screen already shown. A1 and Z9 share supplier 1
    ''' 'Norte' and section 7 'Bebidas', while A2 is supplier 2 'Sur' in section 8. Two of the codes
    ''' start with 'A'.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As CambioPrecios.frmCambioPrecios
        bd.Ejecutar("INSERT INTO stocks (codcli, nomart, codprov, nomprov, codsec, nomsec, coste, precio) VALUES " &
                    "('A1', 'Agua', 1, 'Norte', 7, 'Bebidas', 0.2, 0.5), ('A2', 'Aceite', 2, 'Sur', 8, 'Aceites', 3, 4.5), ('Z9', 'Zumo', 1, 'Norte', 7, 'Bebidas', 0.6, 1.2)")
        Dim f = CambioPrecios.frmCambioPrecios.Instance(Conexion(bd), Util(bd))
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub BuscarElegirYCambiarPrecioYCoste()
        ' A CierreDialogos lives for the whole test, and its Vistos list is where the next test
        ' reads the dialogue texts back from.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                Dim grid = Ctl(Of DataGridView)(f, "grid_Stock")
                Ctl(Of TextBox)(f, "txtnombre").Text = "ac"
                Ctl(Of Button)(f, "cmdBuscarNombre").PerformClick()
                ' "ac" matches 'Aceite' only, not 'Agua' or 'Zumo', so the name search leaves one
                ' row.
                Assert.Equal(1, grid.Rows.Count)
                Ctl(Of TextBox)(f, "txtCodigo").Text = "A"
                Ctl(Of Button)(f, "cmdBuscarCodigo").PerformClick()
                ' The code search replaces the name search's result instead of narrowing it: "A"
                ' matches A1 and A2 but not Z9, giving two rows.
                Assert.Equal(2, grid.Rows.Count)

                ' Clicking a grid row loads that article into the detail fields and shows the
                ' frDatos panel. Row 1 is 'Aceite' here.
                CierreDialogos.PulsarCelda(grid, 1)
                Assert.Equal("Aceite", Ctl(Of TextBox)(f, "txtNomProd").Text)
                Assert.Equal("Sur", Ctl(Of TextBox)(f, "txtProveedor").Text)
                Assert.True(Ctl(Of Panel)(f, "frDatos").Visible)
                Ctl(Of TextBox)(f, "txtCoste").Text = "3.5"
                Ctl(Of TextBox)(f, "txtPrecio").Text = "5"
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                Assert.Equal(5.0, CDbl(bd.Valor("SELECT precio FROM stocks WHERE codcli = 'A2'")))
                Assert.Equal(3.5, CDbl(bd.Valor("SELECT coste FROM stocks WHERE codcli = 'A2'")))
                ' Only the selected article changes, so A1 keeps its seeded price of 0.5.
                Assert.Equal(0.5, CDbl(bd.Valor("SELECT precio FROM stocks WHERE codcli = 'A1'")))
                Assert.True(Ctl(Of Panel)(f, "frInfoGuardado").Visible)
                ' After a save the confirmation panel replaces the data panel.
                Assert.False(Ctl(Of Panel)(f, "frDatos").Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinPrecioOCosteNoSeGuarda()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                ' A name search with an empty box lists rows, so row 0 can be picked without
                ' typing a filter.
                Ctl(Of Button)(f, "cmdBuscarNombre").PerformClick()
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "grid_Stock"), 0)
                Ctl(Of TextBox)(f, "txtPrecio").Text = ""
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                ' An empty price is refused, and the last dialogue text names the price.
                Assert.Contains("Precio", dialogos.Vistos.Last())
                Ctl(Of TextBox)(f, "txtPrecio").Text = "2"
                Ctl(Of TextBox)(f, "txtCoste").Text = "x"
                Ctl(Of Button)(f, "cmdAceptar").PerformClick()
                ' With the price now valid, the cost "x" is what gets reported.
                Assert.Contains("Coste", dialogos.Vistos.Last())
                ' Neither refused attempt reached the database, so A1 still has 0.5.
                Assert.Equal(0.5, CDbl(bd.Valor("SELECT precio FROM stocks WHERE codcli = 'A1'")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BuscarPorSeccionYPorProveedorDesdeSusPaneles()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The section and supplier codes match the codsec and codprov values that Abrir seeds,
            ' so each panel button lines up with stock rows.
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (7, 'Bebidas'), (8, 'Aceites')")
            bd.Ejecutar("INSERT INTO proveedores (codigo_prov, nombre) VALUES (1, 'Norte'), (2, 'Sur')")
            Dim f = Abrir(bd)
            Try
                Dim grid = Ctl(Of DataGridView)(f, "grid_Stock")
                Ctl(Of Button)(f, "cmdBuscarXSeccion").PerformClick()
                Dim secciones = Ctl(Of PanelTactil.PanelTactil)(f, "panelSecciones")
                Assert.True(secciones.Visible)
                Dim boton = BotonDe(secciones, "Bebidas")
                CierreDialogos.Pulsar(boton)
                ' Section 'Bebidas' (7) holds 'Agua' and 'Zumo', giving two rows.
                Assert.Equal(2, grid.Rows.Count)
                Ctl(Of Button)(f, "cmdBuscarXProveedor").PerformClick()
                CierreDialogos.Pulsar(BotonDe(Ctl(Of PanelTactil.PanelTactil)(f, "panelProveedor"), "Sur"))
                ' The supplier search replaces the section filter. 'Sur' inside 'Bebidas' would
                ' give no rows, but 'Sur' alone gives just 'Aceite'.
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal("Aceite", grid.Rows(0).Cells("Nombre").Value)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
