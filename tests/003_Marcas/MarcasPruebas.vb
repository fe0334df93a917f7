''' <summary>The brands screen driven as the user drives it, on the schema's database.</summary>
Public Class MarcasPruebas

    Private Shared Function Abrir(bd As BaseDatosPrueba) As Marcas.frmPrincipal
        Dim f = Marcas.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", ""))
        f.Show()
        Return f
    End Function

    Private Shared Sub ConLicencia(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD) VALUES ('D1', 'P1', 'estadoLic', 3, -1, '2999-01-01')")
    End Sub

    <Fact>
    Public Sub NuevaMarcaSeGuardaSeBuscaYSeModifica()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim f = Abrir(bd)
            Try
                For Each nombre In {"Acme", "Bosch", "Braun"}
                    f.cmdNuevo.PerformClick()
                    Assert.True(f.frOkCancel.Visible)
                    f.txtNombre.Text = nombre
                    f.cmdGuardar.PerformClick()
                Next
                ' Each new brand takes the next code.
                Assert.Equal(3L, CLng(bd.Valor("SELECT MAX(codigo_secc) FROM FYA_SECCIONES")))
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM FYA_SECCIONES WHERE codigo_secc = 3 AND nombre = 'Braun'")))
                Assert.Equal(3, f.gridSecciones.Rows.Count)

                f.txtBuscaNombre.Text = "Br"
                Assert.Equal(2, f.gridSecciones.Rows.Count)
                f.txtBuscaNombre.Text = ""

                CierreDialogos.PulsarCelda(f.gridSecciones, 1, 1)
                Assert.Equal("Bosch", f.txtNombre.Text)
                Assert.False(f.frOkCancel.Visible)
                f.txtNombre.Text = "Bosch Hogar"
                Assert.True(f.frOkCancel.Visible)
                f.cmdGuardar.PerformClick()
                Assert.Equal("Bosch Hogar", bd.Valor("SELECT nombre FROM FYA_SECCIONES WHERE codigo_secc = 2"))
                Assert.Equal(3L, CLng(bd.Valor("SELECT COUNT(*) FROM FYA_SECCIONES")))
                Assert.Empty(dialogos.Vistos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EliminarMarcaTrasConfirmar()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ConLicencia(bd)
            bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (1, 'Acme'), (2, 'Bosch')")
            Dim f = Abrir(bd)
            Try
                CierreDialogos.PulsarCelda(f.gridSecciones, 1, 1)
                f.cmdEliminar.PerformClick()
                Assert.True(f.frEliminar.Visible)
                Assert.Equal("Bosch", f.lblDescripcion.Text)
                f.cmdEliminarProveedor.PerformClick()
                Assert.Equal("Acme", bd.Valor("SELECT nombre FROM FYA_SECCIONES"))
                Assert.Equal(1, f.gridSecciones.Rows.Count)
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
                f.cmdNuevo.PerformClick()
                f.cmdGuardar.PerformClick()
                Assert.Contains("Falta el nombre", dialogos.Vistos.Last())
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM FYA_SECCIONES")))
                f.cmdCancelar.PerformClick()

                ' Without a licence the brand is not deleted.
                f.cmdEliminar.PerformClick()
                Assert.StartsWith("frmModCaducado", dialogos.Vistos.Last())
                Assert.False(f.frEliminar.Visible)

                ' A brand still used by the programming is not deleted.
                ConLicencia(bd)
                bd.Ejecutar("INSERT INTO FYA_PROGRAMACION (CODGRUP_UB) VALUES (1)")
                f.cmdEliminar.PerformClick()
                Assert.Contains("No se puede eliminar", dialogos.Vistos.Last())
                Assert.False(f.frEliminar.Visible)

                ' Past the licence's limit of items, no new brand is started.
                bd.Ejecutar("INSERT INTO LIMITE_ELEMENTOS (TABLA, MAXIMO) VALUES ('FYA_SECCIONES', 1)")
                bd.Ejecutar("UPDATE LICENCIAS SET TIPO_LICENCIA = 4")
                f.cmdNuevo.PerformClick()
                Assert.StartsWith("frmAvisoLimite", dialogos.Vistos.Last())
                Assert.False(f.frOkCancel.Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
