''' <summary>The catalogues the maintenance menu opens (FormasPago, Bancos, TipoCliente, Zonas, Paises): one screen each, one way.</summary>
Public Class CatalogosPruebas

    <Fact>
    Public Sub NuevaFormaDePagoSeOfreceAlCobrar()
        Using bd As New BaseDatosPrueba()
            Dim form = FormasPago.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), Util(bd))
            form.Show()
            Try
                Pulsar(form, "cmdNuevo")
                Escribir(form, "txtNombre", "Bizum")
                ' New, then a name, then save is the whole path that creates a payment method.
                Pulsar(form, "cmdGuardar")
                ' The query the till (019 frmCobrar) offers its payment methods with.
                Assert.Equal("Bizum", bd.Valor("SELECT Nombre FROM FormasPago WHERE Activo=-1 AND IdFormaPagoPadre = 0 ORDER BY IdFormaPago"))
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BancoSeModificaYSeElimina()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Bancos (codBanco, Nombre, IBAN) VALUES (4, 'Banco Uno', 'ES00')")
            ' As the remittances screen (045) opens it.
            Dim form As New Bancos.frmPrincipal(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), Util(bd))
            form.Show()
            Try
                ' The screen loads the seeded bank into its fields on opening, so the IBAN shows
                ' without picking a row.
                Assert.Equal("ES00", Ctl(Of TextBox)(form, "txtIBAN").Text)
                Escribir(form, "txtIBAN", "ES91 2100")
                Pulsar(form, "cmdGuardar")
                Assert.Equal("ES91 2100", bd.Valor("SELECT IBAN FROM Bancos WHERE codBanco = 4"))

                ' Deleting takes two clicks, the button and then its confirmation, and the count
                ' of zero shows the row is gone.
                Pulsar(form, "cmdEliminar")
                Pulsar(form, "cmdEliminarConfirmar")
                Assert.Equal(0, CInt(bd.Valor("SELECT COUNT(*) FROM Bancos")))
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElCodigoNuevoSigueAlMayor()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO TipoClientes (codTipoCliente, desTipoCliente) VALUES (7, 'Mayorista')")
            Dim form = TipoCliente.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), Util(bd))
            form.Show()
            Try
                Pulsar(form, "cmdNuevo")
                Escribir(form, "txtNombre", "Minorista")
                Pulsar(form, "cmdGuardar")
                ' The new code is the highest existing one plus one: the seeded 7 gives 8.
                Assert.Equal("Minorista", bd.Valor("SELECT desTipoCliente FROM TipoClientes WHERE codTipoCliente = 8"))
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinNombreNoSeGuardaYLaBusquedaFiltra()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Zonas (idZona, Nombre) VALUES (1, 'Norte')")
            bd.Ejecutar("INSERT INTO Zonas (idZona, Nombre) VALUES (2, 'Sur')")
            Dim form = Zonas.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), Util(bd))
            form.Show()
            Try
                Escribir(form, "txtBuscaNombre", "Su")
                ' Typing filters at once: "Su" keeps 'Sur' only, and that single match is also
                ' loaded into txtNombre.
                Assert.Equal(1, Ctl(Of DataGridView)(form, "gridCatalogo").Rows.Count)
                Assert.Equal("Sur", Ctl(Of TextBox)(form, "txtNombre").Text)

                Pulsar(form, "cmdNuevo")
                ' The dialogue that saving with an empty name raises is handled by a
                ' CierreDialogos scoped to this one click.
                Using New CierreDialogos(Function(d) True)
                    Pulsar(form, "cmdGuardar")
                End Using
                ' The count is still the two seeded zones, so the nameless record was not saved.
                Assert.Equal(2, CInt(bd.Valor("SELECT COUNT(*) FROM Zonas")))
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PaisDesactivadoQuedaGuardado()
        Using bd As New BaseDatosPrueba()
            Dim form = Paises.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), Util(bd))
            form.Show()
            Try
                Pulsar(form, "cmdNuevo")
                Escribir(form, "txtNombre", "Portugal")
                Ctl(Of CheckBox)(form, "chkActivado").Checked = False
                Pulsar(form, "cmdGuardar")
                ' Unchecking chkActivado is stored as 0, and the country row is kept rather than
                ' dropped.
                Assert.Equal(0, CInt(bd.Valor("SELECT Activado FROM PAIS WHERE NOMBRE = 'Portugal'")))
            Finally
                form.Close()
            End Try
        End Using
    End Sub
End Class
