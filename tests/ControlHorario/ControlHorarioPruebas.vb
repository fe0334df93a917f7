Imports Control_Horario

''' <summary>The time clock (006) as the main menu opens it: choose entry or exit, tap the employee, type the PIN on the keypad.</summary>
Public Class ControlHorarioPruebas

    ''' <summary>
    ''' Employee 5 is seeded with the password AS, which the keypad presses in the tests spell tag
    ''' by tag. The form comes from Instance and is shown so that its Load runs.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As frmControl_Horario
        bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, CONTRASEÑA, ACTIVO) VALUES (5, 'Ana', 'Ruiz', 'AS', TRUE)")
        Dim form = frmControl_Horario.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0))
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Makes one clock attempt: it chooses entry or exit, selects and clicks the first employee
    ''' button, presses keypad keys matched by Tag, then confirms with Button3.
    ''' </summary>
    Private Shared Sub Fichar(form As frmControl_Horario, movimiento As String, ParamArray teclas As String())
        Pulsar(form, movimiento)
        Ctl(Of PanelTactil.PanelTactil)(form, "panelEmpleados").Controls.Find("cmdBoton", True)(0).Select()
        CType(Ctl(Of PanelTactil.PanelTactil)(form, "panelEmpleados").Controls.Find("cmdBoton", True)(0), Button).PerformClick()
        Dim teclado = Ctl(Of Panel)(form, "Panel_teclado")
        For Each tecla In teclas
            ' Keys are found by their Tag, not by their caption, so each string passed in must
            ' equal a button's Tag.
            teclado.Controls.OfType(Of Button)().First(Function(b) CStr(b.Tag) = tecla).PerformClick()
        Next
        Pulsar(form, "Button3")
    End Sub

    <Fact>
    Public Sub EntradaYLuegoSalidaCierranElMismoMovimiento()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Fichar(form, "bt_entrada", "A", "S")
            ' A successful clock-in disposes the form, so the next attempt needs a new instance
            ' from Instance.
            Assert.True(form.IsDisposed)
            Assert.Equal(1, CInt(bd.Valor("SELECT COUNT(*) FROM MOVIMIENTO WHERE CODIGOEMPLEADO = 5 AND TIPOMOVIMIENTO = 1 AND FECHAFIN IS NULL")))

            form = frmControl_Horario.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0))
            form.Show()
            Fichar(form, "bt_salida", "A", "S")
            ' The exit closes the open entry rather than adding a row: the table still has one
            ' row, now with FECHAFIN set.
            Assert.Equal(1, CInt(bd.Valor("SELECT COUNT(*) FROM MOVIMIENTO")))
            Assert.Equal(1, CInt(bd.Valor("SELECT COUNT(*) FROM MOVIMIENTO WHERE FECHAFIN IS NOT NULL")))
        End Using
    End Sub

    <Fact>
    Public Sub EmpleadoSinApellidosFichaIgual()
        Using bd As New BaseDatosPrueba()
            ' The employee has an empty APELLIDOS, and the clock-in must still be stored as type
            ' 1.
            bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, CONTRASEÑA, ACTIVO) VALUES (6, 'Eva', '', 'AS', TRUE)")
            Dim form = frmControl_Horario.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0))
            form.Show()
            Fichar(form, "bt_entrada", "A", "S")
            Assert.Equal(1, CInt(bd.Valor("SELECT COUNT(*) FROM MOVIMIENTO WHERE CODIGOEMPLEADO = 6 AND TIPOMOVIMIENTO = 1")))
        End Using
    End Sub

    <Fact>
    Public Sub SalidaSinEntradaGuardaUnaSalidaSuelta()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            Fichar(form, "bt_salida", "A", "S")
            ' An exit with no open entry is stored on its own as type 2, already closed.
            Assert.Equal(2, CInt(bd.Valor("SELECT TIPOMOVIMIENTO FROM MOVIMIENTO WHERE CODIGOEMPLEADO = 5 AND FECHAFIN IS NOT NULL")))
        End Using
    End Sub

    <Fact>
    Public Sub TresClavesErroneasCierranSinFichar()
        Using bd As New BaseDatosPrueba()
            Dim form = Abrir(bd)
            ' Every dialog raised inside this block is handled by a callback that returns True.
            Using New CierreDialogos(Function(d) True)
                ' Only S is typed, not the password AS, so each of the three attempts fails.
                Fichar(form, "bt_entrada", "S")
                ' After one failed attempt the form stays open. The third failure closes it with
                ' Cancel and stores no movement.
                Assert.False(form.IsDisposed)
                Fichar(form, "bt_entrada", "S")
                Fichar(form, "bt_entrada", "S")
            End Using
            Assert.True(form.IsDisposed)
            Assert.Equal(DialogResult.Cancel, form.DialogResult)
            Assert.Equal(0, CInt(bd.Valor("SELECT COUNT(*) FROM MOVIMIENTO")))
        End Using
    End Sub
End Class
