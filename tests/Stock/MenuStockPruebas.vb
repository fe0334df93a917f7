''' <summary>Stock: the stock menu (Solver edition) as 041's menu opens it, and the screens its buttons open.</summary>
Public Class MenuStockPruebas

    <Fact>
    Public Sub MenuAbreLaEntradaYApagaLoQueElEmpleadoNoPuede()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim empleado As New PermisosEmpleado.PermisosEmpleado(2, "Luis")
            empleado.ListaRestricciones.Add(New PermisosEmpleado.Permisos("", "STOCK", "cmdInventario"))
            Dim menu As Stock.frmPrincipalSolver = Stock.frmPrincipalSolver.Instance(Conexion(bd), Util(bd), empleado)
            menu.Show()
            Try
                Assert.False(Ctl(Of Button)(menu, "cmdInventario").Enabled)
                ' The goods entry (in the entry submenu) opens the stock screen.
                Ctl(Of Button)(menu, "cmdEntrada").PerformClick()
                Ctl(Of Button)(menu, "Button9").PerformClick()
                Assert.Contains(dialogos.Vistos, Function(v) v.StartsWith("frmStockBase"))
            Finally
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Close()
                Next
                Globals.AppState.Database = Nothing
            End Try
        End Using
    End Sub

End Class
