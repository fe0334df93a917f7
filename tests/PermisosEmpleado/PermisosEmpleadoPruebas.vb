Imports PermisosEmpleado

''' <summary>Las restricciones del empleado: las que guarda la tabla, para él y no para otro.</summary>
Public Class PermisosEmpleadoPruebas

    ' 046 frmPrincipal: al entrar, New PermisosEmpleado(codigo, nombre) y ObtenerListaRestricciones(bd);
    ' 041 frmPrincipal.PromocionesYBanner niega el botón si ListaRestricciones.Contains(New Permisos(...)).
    <Fact>
    Public Sub ElBotonRestringidoSeNiegaYLosDemasSePermiten()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO PERMISOS_EMPLEADOS (CODIGO_EMPLEADO, DLL, FORMULARIO, BOTON) VALUES (5, 'Productos', 'frmPrincipal', 'cmdNuevo')")
            bd.Ejecutar("INSERT INTO PERMISOS_EMPLEADOS (CODIGO_EMPLEADO, DLL, FORMULARIO, BOTON) VALUES (6, 'Productos', 'frmPrincipal', 'cmdBorrar')")
            Dim oBD As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)

            Dim empleado As New PermisosEmpleado.PermisosEmpleado("5", "Ana")
            empleado.ObtenerListaRestricciones(oBD)

            Assert.Equal(1, empleado.ListaRestricciones.Count)
            Assert.Contains(New Permisos("Productos", "frmPrincipal", "cmdNuevo"), empleado.ListaRestricciones)
            Assert.DoesNotContain(New Permisos("Productos", "frmPrincipal", "cmdBorrar"), empleado.ListaRestricciones)
            Assert.False(empleado.ObtenerRestriccionModificar(oBD, "frmPrincipal", "cmdNuevo"))
            Assert.True(empleado.ObtenerRestriccionModificar(oBD, "frmPrincipal", "cmdBorrar"))
        End Using
    End Sub
End Class
