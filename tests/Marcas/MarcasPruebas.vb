''' <summary>The brands screen driven as the user drives it, on the schema's database.</summary>
Public Class MarcasPruebas

    ''' <summary>
    ''' Builds the brands form through its Instance factory over the test database's connection and
    ''' shows it, so clicks and text changes reach live controls; every caller here closes it in a
    ''' Finally block.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As Marcas.frmPrincipal
        Dim f = Marcas.frmPrincipal.Instance(Conexion(bd), Util(bd))
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub NuevaMarcaSeGuardaSeBuscaYSeModifica()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                ' Each pass starts a new brand, checks that the OK/Cancel panel is up and saves;
                ' the three brands get codes 1, 2 and 3 in saving order, which the row indexes
                ' used later rely on.
                For Each nombre In {"Acme", "Bosch", "Braun"}
                    Nuevo(f, nombre)
                    Assert.True(Ctl(Of Panel)(f, "frOkCancel").Visible)
                    Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Next
                ' Each new brand takes the next code.
                Assert.Equal(3L, CLng(bd.Valor("SELECT MAX(codigo_secc) FROM FYA_SECCIONES")))
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM FYA_SECCIONES WHERE codigo_secc = 3 AND nombre = 'Braun'")))
                Assert.Equal(3, Ctl(Of DataGridView)(f, "gridSecciones").Rows.Count)

                ' The filter "b" keeps Bosch and Braun but not Acme, although neither name holds a
                ' lowercase b, so the match ignores case; clearing it brings all three rows back
                ' before a row is picked by index.
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = "b"
                Assert.Equal(2, Ctl(Of DataGridView)(f, "gridSecciones").Rows.Count)
                Ctl(Of TextBox)(f, "txtBuscaNombre").Text = ""

                ' With all rows shown in code order, row 1 is Bosch; loading it fills the editor
                ' but leaves the OK/Cancel panel hidden until the name is edited.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridSecciones"), 1, 1)
                Assert.Equal("Bosch", Ctl(Of TextBox)(f, "txtNombre").Text)
                Assert.False(Ctl(Of Panel)(f, "frOkCancel").Visible)
                Ctl(Of TextBox)(f, "txtNombre").Text = "Bosch Hogar"
                Assert.True(Ctl(Of Panel)(f, "frOkCancel").Visible)
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' Saving an edited brand updates code 2 in place: the count stays at 3 instead of
                ' reaching 4.
                Assert.Equal("Bosch Hogar", bd.Valor("SELECT nombre FROM FYA_SECCIONES WHERE codigo_secc = 2"))
                Assert.Equal(3L, CLng(bd.Valor("SELECT COUNT(*) FROM FYA_SECCIONES")))
                ' Saving, filtering and editing all ran without raising a single dialog.
                Assert.Empty(dialogos.Vistos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EliminarMarcaTrasConfirmar()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The licence is set before the form opens, because without it deletion is refused, as
            ' the third test shows.
            ConLicencia(bd)
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (1, 'Acme'), (2, 'Bosch')")
            Dim f = Abrir(bd)
            Try
                ' Row 1 is Bosch, code 2; cmdEliminar only opens the frEliminar confirmation
                ' naming it, and the delete happens on cmdEliminarProveedor.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridSecciones"), 1, 1)
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                Assert.True(Ctl(Of Panel)(f, "frEliminar").Visible)
                Assert.Equal("Bosch", Ctl(Of Label)(f, "lblDescripcion").Text)
                Ctl(Of Button)(f, "cmdEliminarProveedor").PerformClick()
                Assert.Equal("Acme", bd.Valor("SELECT nombre FROM FYA_SECCIONES"))
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridSecciones").Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NoSeGuardaNiSeEliminaCuandoLasReglasLoImpiden()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (1, 'Acme')")
            Dim f = Abrir(bd)
            Try
                ' Without a name nothing is saved.
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                ' Saving right after cmdNuevo with an empty name raises the missing-name message
                ' and leaves the single stored brand alone.
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Contains("Falta el nombre", dialogos.Vistos.Last())
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM FYA_SECCIONES")))
                Ctl(Of Button)(f, "cmdCancelar").PerformClick()

                ' Without a licence the brand is not deleted.
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                ' The last message starts with frmModCaducado and the confirmation panel stays
                ' hidden.
                Assert.StartsWith("frmModCaducado", dialogos.Vistos.Last())
                Assert.False(Ctl(Of Panel)(f, "frEliminar").Visible)

                ' A brand still used by the programming is not deleted.
                ConLicencia(bd)
                ' The licence is granted first so that the refusal below comes from this
                ' FYA_PROGRAMACION row, whose CODGRUP_UB equals Acme's code 1, and not from the
                ' licence check.
                bd.Ejecutar("INSERT INTO FYA_PROGRAMACION (CODGRUP_UB) VALUES (1)")
                Ctl(Of Button)(f, "cmdEliminar").PerformClick()
                Assert.Contains("No se puede eliminar", dialogos.Vistos.Last())
                Assert.False(Ctl(Of Panel)(f, "frEliminar").Visible)

                ' Past the licence's limit of items, no new brand is started.
                bd.Ejecutar("INSERT INTO LIMITE_ELEMENTOS (TABLA, MAXIMO) VALUES ('FYA_SECCIONES', 1)")
                ' The limit row caps FYA_SECCIONES at 1 while the table already holds 1 brand;
                ' with the licence type also set to 4, cmdNuevo is refused through frmAvisoLimite
                ' and no editor opens.
                bd.Ejecutar("UPDATE LICENCIAS SET TIPO_LICENCIA = 4")
                Ctl(Of Button)(f, "cmdNuevo").PerformClick()
                Assert.StartsWith("frmAvisoLimite", dialogos.Vistos.Last())
                Assert.False(Ctl(Of Panel)(f, "frOkCancel").Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
