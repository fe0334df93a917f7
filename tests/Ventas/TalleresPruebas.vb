Imports Ventas

''' <summary>045: the workshop's screens (the workshop Solver menu, the workshop history, merging delivery notes).</summary>
Public Class TalleresPruebas

    <Fact>
    Public Sub MenuSolverTalleresMuestraSoloLasAreasQueElEmpleadoVe()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim empleado As New PermisosEmpleado.PermisosEmpleado(2, "Luis")
            ' Restricting the Remesas area of this menu's form is the only difference from an
            ' unrestricted employee, and it is what should keep frRemesas hidden below.
            empleado.ListaRestricciones.Add(New PermisosEmpleado.Permisos("Ventas", "frmPrincipalSolverTalleres", "Remesas"))
            Dim menu As New frmPrincipalSolverTalleres(Conexion(bd), Util(bd), empleado)
            menu.Show()
            ' Try/Finally closes the menu even when an assertion fails, so a failed check does not
            ' leave the form open while the database and dialog helpers are disposed.
            Try
                Ctl(Of Button)(menu, "brnFacturas").PerformClick()
                Assert.True(Ctl(Of Panel)(menu, "frFacturas").Visible)
                Assert.True(Ctl(Of Panel)(menu, "frCobroFacturas").Visible)
                Assert.False(Ctl(Of Panel)(menu, "frRemesas").Visible)
            Finally
                menu.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Two sales are seeded: number 5 is a pending ALBARAN and number 6 is a paid FACTURA. The form
    ''' opened with the "ALBARAN" filter must list only number 5. After that form is closed,
    ''' Instance is called again with an empty filter. It must build a different form that lists
    ''' both sales, so Instance may not hand back the form that was closed.
    ''' </summary>
    <Fact>
    Public Sub HistoricoTalleresListaLosDocumentosYSeAbreDeNuevoTrasCerrarlo()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, estado) VALUES (5, 'ALBARAN', '2024-03-01', 7, 'Talleres Sur', 60, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, estado) VALUES (6, 'FACTURA', '2024-03-02', 8, 'Bar Central', 40, 'COBRADA')")
            Dim f As frmHistoricoTalleres = frmHistoricoTalleres.Instance(Conexion(bd), Util(bd), "ALBARAN", New PermisosEmpleado.PermisosEmpleado(1, "Ana"), True, False, False, 0)
            f.Show()
            Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridVentas")
            ' Only sale 5 passes the "ALBARAN" type filter; the FACTURA, number 6, is left out.
            Assert.Equal(1, grid.Rows.Count)
            Assert.Equal(5L, CLng(grid.Rows(0).Cells("numVenta").Value))
            f.Close()
            Dim otra As frmHistoricoTalleres = frmHistoricoTalleres.Instance(Conexion(bd), Util(bd), "", New PermisosEmpleado.PermisosEmpleado(1, "Ana"), True, False, False, 0)
            ' A new form is expected here because the previous one was closed.
            Assert.NotSame(f, otra)
            otra.Show()
            ' An empty type filter lets both seeded sales through, giving 2 rows.
            Assert.Equal(2, Ctl(Of DataGridView)(otra, "gridVentas").Rows.Count)
            otra.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Of the three sales, only number 1 is both an ALBARAN and PENDIENTE. Number 2 fails on its
    ''' FACTURADO state and number 3 fails on its FACTURA type, so the grid must hold one row.
    ''' </summary>
    <Fact>
    Public Sub JuntarAlbaranesListaLosAlbaranesPendientes()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado) VALUES (1, 'ALBARAN', '2024-03-01', 'Talleres Sur', 60, 'PENDIENTE')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado) VALUES (2, 'ALBARAN', '2024-03-02', 'Talleres Sur', 30, 'FACTURADO')")
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, nomCliente, total, estado) VALUES (3, 'FACTURA', '2024-03-03', 'Talleres Sur', 90, 'PENDIENTE')")
            Dim f As frmJuntarAlbaranes = frmJuntarAlbaranes.Instance(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            f.Show()
            Try
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridVentas")
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal(1L, CLng(grid.Rows(0).Cells("numVenta").Value))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' No licence row is seeded. With that setup, pressing the budget button must open the
    ''' expired-licence notice and must not open the price-list main form.
    ''' </summary>
    <Fact>
    Public Sub PresupuestoSinLicenciaMuestraElAvisoDeCaducado()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim menu As New frmPrincipalTalleres(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(1, "Ana"))
            menu.Show()
            Try
                CierreDialogos.Pulsar(Ctl(Of Button)(menu, "cmdPresupuesto"))
                Assert.NotEmpty(Application.OpenForms.OfType(Of Avisos.frmModCaducado)())
                Assert.Empty(Application.OpenForms.OfType(Of Tarifas.frmPrincipal)())
            Finally
                ' Every open form is closed, including the notice the button opened. The list is
                ' copied first because closing a form changes Application.OpenForms during the
                ' loop.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Close()
                Next
            End Try
        End Using
    End Sub
End Class
