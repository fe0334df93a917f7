''' <summary>046: employee login (password, director) and the per-employee permission tree.</summary>
Public Class NivelesAccesoPruebas

    ''' <summary>
    ''' Seeds the company whose Descripcion becomes the title, Ana with code '7' and password
    ''' '1234', and Luis with code '8' and an empty password, which is what lets him in without a
    ''' prompt.
    ''' </summary>
    Private Shared Sub Empleados(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO Empresa (Descripcion) VALUES ('Bar Central')")
        bd.Ejecutar("INSERT INTO Empleado (Nombre, Apellido1, codigo, Login, Contraseña) VALUES ('Ana', 'Gil', '7', 'ana', '1234')")
        bd.Ejecutar("INSERT INTO Empleado (Nombre, Apellido1, codigo, Login, Contraseña) VALUES ('Luis', 'Paz', '8', 'luis', '')")
    End Sub

    ''' <summary>Clicks the employee's button on the touch panel.</summary>
    Friend Shared Sub PulsarEmpleado(f As Form, nombre As String)
        ' Matches only tiles whose Valor is exactly an NivelesAcceso.Empleado, subclasses
        ' excluded, with that nombre; Single throws when no tile or more than one matches, so a
        ' missing or duplicated name fails here instead of clicking the wrong employee.
        Dim boton = Descendientes(f).OfType(Of PanelTactil.ObjetoPanel)().Single(Function(p) p.Valor IsNot Nothing AndAlso p.Valor.GetType() Is GetType(NivelesAcceso.Empleado) AndAlso DirectCast(p.Valor, NivelesAcceso.Empleado).nombre = nombre)
        ' The click goes to the tile's inner cmdBoton, searched at any depth inside the tile.
        DirectCast(boton.Controls.Find("cmdBoton", True).Single(), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub EmpleadoConSuClaveEntraConSusPermisos()
        Using bd As New BaseDatosPrueba()
            Empleados(bd)
            ' The outcome is read from DialogResult and permisoEmp after the clicks, with the form
            ' still shown.
            Dim f As NivelesAcceso.frmPrincipal = NivelesAcceso.frmPrincipal.Instance(Conexion(bd), Util(bd))
            f.Show()
            Assert.Equal("Bar Central", Ctl(Of Label)(f, "lblTitulo").Text)
            ' Ana has a password, so choosing her shows "Nombre Apellido1" and the frPideClave
            ' prompt instead of logging her in.
            PulsarEmpleado(f, "Ana")
            Assert.Equal("Ana Gil", Ctl(Of Label)(f, "lblNomEmpleado").Text)
            Assert.True(Ctl(Of Panel)(f, "frPideClave").Visible)
            Ctl(Of TextBox)(f, "txtPW").Text = "1234"
            Ctl(Of Button)(f, "cmd_Aceptar").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' permisoEmp carries the stored codigo '7', read back as the number 7.
            Assert.Equal(7L, CLng(f.permisoEmp.codigo))
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub EmpleadoSinClaveEntraSinPedirla()
        Using bd As New BaseDatosPrueba()
            Empleados(bd)
            Using f As New NivelesAcceso.frmPrincipal(Conexion(bd), Util(bd))
                f.Show()
                ' With Luis's empty password a single click on his tile already sets OK and his
                ' code 8, with no prompt.
                PulsarEmpleado(f, "Luis")
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal(8L, CLng(f.permisoEmp.codigo))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TresClavesErroneasCierranElAcceso()
        Using bd As New BaseDatosPrueba()
            Empleados(bd)
            Using f As New NivelesAcceso.frmPrincipal(Conexion(bd), Util(bd))
                f.Show()
                PulsarEmpleado(f, "Ana")
                ' The same wrong password stays in txtPW for all three attempts.
                Ctl(Of TextBox)(f, "txtPW").Text = "0000"
                ' The first two failures only warn; the third aborts the login.
                Assert.Equal(2, CierreDialogos.Durante(Sub()
                                                     Ctl(Of Button)(f, "cmd_Aceptar").PerformClick()
                                                     Ctl(Of Button)(f, "cmd_Aceptar").PerformClick()
                                                 End Sub).Count)
                Assert.Equal(DialogResult.None, f.DialogResult)
                Ctl(Of Button)(f, "cmd_Aceptar").PerformClick()
                ' The third failure sets Abort and leaves permisoEmp Nothing, so no employee is
                ' taken.
                Assert.Equal(DialogResult.Abort, f.DialogResult)
                Assert.Null(f.permisoEmp)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DirectorEntraConLaClaveDeLaBaseLocal()
        Using bd As New BaseDatosPrueba()
            Empleados(bd)
            ' The director's password comes from the Empleados row with Codigo 1, a different
            ' table from the Empleado rows seeded above, and the director has no tile of his own.
            bd.Ejecutar("INSERT INTO Empleados (Codigo, Contraseña) VALUES (1, 'jefe')")
            Using f As New NivelesAcceso.frmPrincipal(Conexion(bd), Util(bd))
                f.Show()
                Ctl(Of Button)(f, "btnDirector").PerformClick()
                Assert.Equal("Director", Ctl(Of Label)(f, "lblNomEmpleado").Text)
                ' Pressing the director button alone logs nobody in; DialogResult stays None until
                ' the password matches.
                Assert.Equal(DialogResult.None, f.DialogResult)
                Ctl(Of TextBox)(f, "txtPW").Text = "jefe"
                Ctl(Of Button)(f, "cmd_Aceptar").PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal(1L, CLng(f.permisoEmp.codigo))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ArbolDePermisosMarcaLasRamasYSoloElAdministradorVeSuGrupo()
        Using bd As New BaseDatosPrueba()
            Empleados(bd)
            Dim sinAdmin As Integer
            Using f As NivelesAcceso.frmPermisos = NivelesAcceso.frmPermisos.Instance(Conexion(bd), Util(bd))
                f.Show()
                Dim arbol As TreeView = Ctl(Of TreeView)(f, "trvPermisos")
                ' Root count with no Usuarios row, the baseline for the second opening.
                sinAdmin = arbol.Nodes.Count
                Dim rama As TreeNode = arbol.Nodes(0)
                ' Checking a branch checks every child, and after that change the apply button is
                ' visible.
                rama.Checked = True
                Assert.True(rama.Nodes.Cast(Of TreeNode)().All(Function(n) n.Checked))
                Assert.True(Ctl(Of Button)(f, "cmdAplicarCambios").Visible)
                f.Close()
            End Using
            ' The current user's row (none logged in here) grants editing.
            bd.Ejecutar("INSERT INTO Usuarios (Usuario, Permiso_Modificar) VALUES ('', 'Administrador')")
            ' The first form is closed and disposed before this one opens; with the Usuarios row
            ' in place there is exactly one extra root node.
            Using f As NivelesAcceso.frmPermisos = NivelesAcceso.frmPermisos.Instance(Conexion(bd), Util(bd))
                f.Show()
                Assert.Equal(sinAdmin + 1, Ctl(Of TreeView)(f, "trvPermisos").Nodes.Count)
                f.Close()
            End Using
        End Using
    End Sub

    ' 046 frmPermisos: tras "marcar todos" marcar una rama sigue marcando sus hijos; la clave cambia dos veces seguidas.
    <Fact>
    Public Sub MarcarTodosNoBloqueaElArbolYLaClaveCambiaDosVeces()
        Using bd As New BaseDatosPrueba()
            Empleados(bd)
            ' Ana's code 7 gets an Empleados row holding '1234', the value the first change must
            ' give as the old password.
            bd.Ejecutar("INSERT INTO Empleados (Codigo, Contraseña) VALUES (7, '1234')")
            Using f As New NivelesAcceso.frmPermisos(Conexion(bd), Util(bd))
                f.Show()
                Dim arbol As TreeView = Ctl(Of TreeView)(f, "trvPermisos")
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "Button2"))
                Dim rama As TreeNode = arbol.Nodes(0)
                rama.Checked = False
                ' Unchecking the first branch after Button2 must still clear each of its children.
                Assert.True(rama.Nodes.Cast(Of TreeNode)().All(Function(n) Not n.Checked))
                Try
                    ' (The picker is hidden by hidden layout values, so the tile is clicked directly.)
                    CierreDialogos.Pulsar(Descendientes(f).OfType(Of PanelTactil.ObjetoPanel)().First(Function(p) DirectCast(p.Valor, NivelesAcceso.Empleado).nombre = "Ana").Controls.Find("cmdBoton", True)(0))
                Catch ex As Exception
                    ' The employee is taken; reading the permissions then fails on hidden SQL (README, 046).
                End Try
                ' The new password of the first change, 'abcd', is the old one of the second, so
                ' the second passes only if the first was really written to the Empleados row with
                ' Codigo 7.
                For Each cambio In {({"1234", "abcd"}), ({"abcd", "wxyz"})}
                    ' The new password goes into both txtNueva and txtConfirmacion, and each
                    ' change is checked in the database straight after cmdAceptar.
                    Escribir(f, "txtAntigua", cambio(0))
                    Escribir(f, "txtNueva", cambio(1))
                    Escribir(f, "txtConfirmacion", cambio(1))
                    CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                    Assert.Equal(cambio(1), bd.Valor("SELECT Contraseña FROM Empleados WHERE Codigo = 7"))
                Next
            End Using
        End Using
    End Sub
End Class
