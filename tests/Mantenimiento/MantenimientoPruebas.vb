''' <summary>The maintenance menu (053) as the main menu opens it: each button opens its catalogue.</summary>
Public Class MantenimientoPruebas

    Private Shared Function Abrir(bd As BaseDatosPrueba, empleado As PermisosEmpleado.PermisosEmpleado) As Mantenimiento.frmPrincipal
        Dim cb As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
        ' Restrictions are loaded into the employee before Instance, so the buttons see them when
        ' the menu is built.
        empleado.ObtenerListaRestricciones(cb)
        Dim form = Mantenimiento.frmPrincipal.Instance(cb, New Utilidades.Utilidades1(bd.Conexion, "DISCO", "PROC", "TPV", IO.Path.GetTempPath()), empleado)
        form.Show()
        Return form
    End Function

    Private Shared Function Abiertos() As List(Of Form)
        ' A snapshot copy of the open forms, safe to search after further windows open or close.
        Return Application.OpenForms.Cast(Of Form)().ToList()
    End Function

    <Fact>
    Public Sub LosBotonesAbrenSusCatalogos()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            Try
                Dim botones = {"cmdProductos", "cmdServicios", "cmdProveedores", "cmdClientes", "cmdEmpleados", "cmdSecciones", "cmdSubSecciones",
                               "cmdFPago", "cmdCambioPrecios", "cmdTarifas", "cmdBancos", "cmdTipodeCliente", "cmdZonas", "cmdPaises", "Button15"}
                Maquetados(form, botones)
                ' No button may have an empty caption.
                Assert.DoesNotContain(botones, Function(b) Ctl(Of Button)(form, b).Text = "")
                ' The distinct count equals the number of buttons, so no two captions repeat.
                Assert.Equal(botones.Length, botones.Select(Function(b) Ctl(Of Button)(form, b).Text).Distinct().Count())
                Pulsar(form, "cmdEmpleados")
                Pulsar(form, "cmdBancos")
                Pulsar(form, "cmdZonas")
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Empleados.frmPrincipal)
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Bancos.frmPrincipal)
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Zonas.frmPrincipal)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnaRestriccionDelEmpleadoLoImpide()
        Using bd As New BaseDatosPrueba()
            ' The restriction names the button by the caption Bancos, not by cmdBancos, and it
            ' blocks only that catalogue.
            bd.Ejecutar("INSERT INTO PERMISOS_EMPLEADOS (CODIGO_EMPLEADO, DLL, FORMULARIO, BOTON) VALUES (1, '', 'frmPrincipal', 'Bancos')")
            Dim form = Abrir(bd, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            Try
                Dim avisos As New List(Of String)
                ' The predicate records every dialog's type name and returns True for each, so the
                ' list shows exactly which notices appeared.
                Using New CierreDialogos(Function(d)
                                    avisos.Add(d.GetType().Name)
                                    Return True
                                End Function)
                    Pulsar(form, "cmdBancos")
                    Pulsar(form, "cmdZonas")
                End Using
                ' Only one notice appears: the Bancos denial; the Zonas catalogue opens without
                ' any warning.
                Assert.Equal({"frmPermisoDenegado"}, avisos)
                Assert.DoesNotContain(Abiertos(), Function(f) TypeOf f Is Bancos.frmPrincipal)
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Zonas.frmPrincipal)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinLicenciaElCambioDePreciosAvisaDeLaCaducidad()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd, New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            Try
                Pulsar(form, "cmdCambioPrecios")
                ' With no licence in the test database, the expiry notice opens and the
                ' price-change window does not.
                Assert.Contains(Abiertos(), Function(f) TypeOf f Is Avisos.frmModCaducado)
                Assert.DoesNotContain(Abiertos(), Function(f) TypeOf f Is CambioPrecios.frmCambioPrecios)
            Finally
                CerrarVentanas()
            End Try
        End Using
    End Sub
End Class
