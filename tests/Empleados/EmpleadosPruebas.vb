Imports Empleados

''' <summary>The employees screen (016) as the maintenance menu opens it.</summary>
Public Class EmpleadosPruebas

    ''' <summary>
    ''' Utilidades1 gets the disk DISCO, the processor PROC and the temp folder. The screen comes
    ''' from Instance and is shown so that its Load fills the grid.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As frmPrincipal
        Dim ut As New Utilidades.Utilidades1(bd.Conexion, "DISCO", "PROC", "TPV", IO.Path.GetTempPath())
        Dim form = frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut, False)
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub NuevoEmpleadoSeGuardaConSuClaveYSaleEnLaLista()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Try
                Pulsar(form, "cmdNuevo")
                Escribir(form, "txtNombre", "Ana")
                Escribir(form, "txtApellidos", "Ruiz")
                Escribir(form, "txtClave", "1234")
                Pulsar(form, "cmdGuardar")

                ' The first employee saved on an empty table gets code 1 and is stored active with
                ' the password that was typed.
                Assert.Equal("1234", bd.Valor("SELECT CONTRASEÑA FROM EMPLEADOS WHERE CODIGO = 1 AND ACTIVO = TRUE"))
                Assert.Equal(1, Ctl(Of DataGridView)(form, "gridEmpleados").Rows.Count)
                ' Once the save is done, the OK/Cancel panel is hidden again.
                Assert.False(Ctl(Of Panel)(form, "frOkCancel").Visible)
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EliminarDaDeBajaYElCodigoNoSeReutiliza()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, ACTIVO) VALUES (1, 'Ana', 'Ruiz', TRUE)")
            bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, ACTIVO) VALUES (2, 'Luis', 'Gil', TRUE)")
            Dim form = Abrir(bd)
            Try
                Dim grid = Ctl(Of DataGridView)(form, "gridEmpleados")
                ' The name filter also matches the surname: Gil leaves only employee 2 in the
                ' grid.
                Escribir(form, "txtBuscaNombre", "Gil")
                Assert.Equal(1, grid.Rows.Count)

                Pulsar(form, "cmdEliminar")
                ' Deletion takes two clicks, and after the second one the employee is marked
                ' inactive rather than removed.
                Pulsar(form, "cmdEliminarProveedor")
                Assert.Equal(False, CBool(bd.Valor("SELECT ACTIVO FROM EMPLEADOS WHERE CODIGO = 2")))
                Escribir(form, "txtBuscaNombre", "")
                ' With the filter cleared, only Ana is listed, because inactive employees are
                ' hidden from the grid.
                Assert.Equal(1, grid.Rows.Count)

                Pulsar(form, "cmdNuevo")
                Escribir(form, "txtNombre", "Eva")
                Pulsar(form, "cmdGuardar")
                ' The new employee gets code 3, not 2, so the code of a deactivated employee is
                ' not reused.
                Assert.Equal("Eva", bd.Valor("SELECT NOMBRE FROM EMPLEADOS WHERE CODIGO = 3"))
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GuardarSinNombreAvisaYNoGraba()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Try
                Pulsar(form, "cmdNuevo")
                Escribir(form, "txtApellidos", "Ruiz")
                ' Saving without a name raises a dialog, which the callback acknowledges; the
                ' assertion then shows that nothing was written.
                Using New CierreDialogos(Function(d) True)
                    Pulsar(form, "cmdGuardar")
                End Using
                Assert.Equal(0, CInt(bd.Valor("SELECT COUNT(*) FROM EMPLEADOS")))
            Finally
                form.Close()
            End Try
        End Using
    End Sub
End Class
