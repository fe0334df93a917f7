Imports Ventas

''' <summary>045: the shop's sales menu as 041's main menu opens it (Instance), and the screens its buttons open.</summary>
Public Class MenuPruebas

    ''' <summary>
    ''' Returns the first open form of type T, or Nothing. It reads Application.OpenForms, which
    ''' lists only forms that have been shown and not yet closed.
    ''' </summary>
    Private Shared Function Abierto(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    <Fact>
    Public Sub MenuAbreRemesaEHistoricoYSinLicenciaAvisaEnLosAbonos()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim menu As Ventas.frmPrincipal = Ventas.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion), New Utilidades.Utilidades1(bd.Conexion, "", "", "", ""),
                                                                           New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            menu.Show()
            Try
                ' Each button opens its screen without closing the menu; every screen is looked up
                ' among the open forms.
                Ctl(Of Button)(menu, "cmdNuevaRemesa").PerformClick()
                Assert.NotNull(Abierto(Of frmNuevaRemesa)())
                Ctl(Of Button)(menu, "cmdHistorico").PerformClick()
                Assert.NotNull(Abierto(Of frmHistorico)())
                ' Without a licence in force the credit notes show the expiry notice instead.
                Ctl(Of Button)(menu, "cmdAbonos").PerformClick()
                Assert.NotNull(Abierto(Of Avisos.frmModCaducado)())
            Finally
                ' The open forms are copied to a list first because closing a form removes it from
                ' OpenForms during the loop. Closing them all keeps Abierto in later tests from
                ' finding forms left by this one.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Close()
                Next
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EmpleadoSinPermisoNoAbreLaOpcion()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim empleado As New PermisosEmpleado.PermisosEmpleado(2, "Luis")
            ' A restriction naming this module, form and button makes that button show the
            ' permission-denied screen instead of the remittance.
            empleado.ListaRestricciones.Add(New PermisosEmpleado.Permisos("Ventas", "frmPrincipal", "cmdNuevaRemesa"))
            Dim menu As Ventas.frmPrincipal = Ventas.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion), New Utilidades.Utilidades1(bd.Conexion, "", "", "", ""), empleado)
            menu.Show()
            Try
                Ctl(Of Button)(menu, "cmdNuevaRemesa").PerformClick()
                Assert.Null(Abierto(Of frmNuevaRemesa)())
                ' The denial is found by the start of the name recorded in dialogos.Vistos.
                Assert.Contains(dialogos.Vistos, Function(v) v.StartsWith("frmPermisoDenegado"))
            Finally
                menu.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TarifasSinLicenciaMuestranElAvisoYConLicenciaSeAbren()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The two middle arguments match the DISCO and PROCESADOR of the licence row inserted
            ' below. Without that row, cmdTarifas shows only the expiry notice.
            Dim menu As Ventas.frmPrincipal = Ventas.frmPrincipal.Instance(New ConexionBD.ConexionBD(bd.Conexion), New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "", ""),
                                                                           New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            menu.Show()
            Try
                Ctl(Of Button)(menu, "cmdTarifas").PerformClick()
                Assert.NotNull(Abierto(Of Avisos.frmModCaducado)())
                ' This is Tarifas.frmPrincipal, a different type from the Ventas.frmPrincipal
                ' menu.
                Assert.Null(Abierto(Of Tarifas.frmPrincipal)())

                bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD) VALUES ('D1', 'P1', 'estadoLic', 2, -1, '2099-01-01')")
                ' The same menu now opens the tariffs, so the licence is read on each click rather
                ' than when the menu opened.
                Ctl(Of Button)(menu, "cmdTarifas").PerformClick()
                Assert.NotNull(Abierto(Of Tarifas.frmPrincipal)())
            Finally
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Close()
                Next
            End Try
        End Using
    End Sub

End Class
