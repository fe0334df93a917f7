''' <summary>The maintenance menu (053) as the main menu opens it: each button opens its catalogue.</summary>
Public Class MantenimientoPruebas

    Private Shared Function Abrir(bd As BaseDatosPrueba, empleado As PermisosEmpleado.PermisosEmpleado) As Mantenimiento.frmPrincipal
        Dim cb As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
        empleado.ObtenerListaRestricciones(cb)
        Dim form = Mantenimiento.frmPrincipal.Instance(cb, New Utilidades.Utilidades1(bd.Conexion, "DISCO", "PROC", "TPV", IO.Path.GetTempPath()), empleado)
        form.Show()
        Return form
    End Function

    Private Shared Function Abiertos() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().ToList()
    End Function

    Private Shared Sub CerrarTodo()
        Using Contestar(Function(d) True)
            For Each f In Abiertos()
                f.Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub LosBotonesAbrenSusCatalogos()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            Try
                Pulsar(form, "cmdEmpleados")
                Pulsar(form, "cmdBancos")
                Pulsar(form, "cmdZonas")
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Empleados.frmPrincipal)
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Bancos.frmPrincipal)
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Zonas.frmPrincipal)
            Finally
                CerrarTodo()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnaRestriccionDelEmpleadoLoImpide()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO PERMISOS_EMPLEADOS (CODIGO_EMPLEADO, DLL, FORMULARIO, BOTON) VALUES (1, '', 'frmPrincipal', '')")
            Dim form = Abrir(bd, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            Try
                Dim avisos As New List(Of String)
                Using Contestar(Function(d)
                                    avisos.Add(d.GetType().Name)
                                    Return True
                                End Function)
                    Pulsar(form, "cmdBancos")
                End Using
                Assert.Equal({"frmPermisoDenegado"}, avisos)
                Assert.DoesNotContain(Abiertos(), Function(f) TypeOf f Is Bancos.frmPrincipal)
            Finally
                CerrarTodo()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinLicenciaElCambioDePreciosAvisaDeLaCaducidad()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            Try
                Pulsar(form, "cmdCambioPrecios")
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Avisos.frmModCaducado)
                Assert.DoesNotContain(Abiertos(), Function(f) TypeOf f Is CambioPrecios.frmCambioPrecios)
            Finally
                CerrarTodo()
            End Try
        End Using
    End Sub
End Class
