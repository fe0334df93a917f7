''' <summary>The agenda (Agenda.frm_General) that the start menus open: a day's appointments, added and deleted.</summary>
Public Class AgendaPruebas

    ''' <summary>
    ''' Seeds two active employees, only code 1 with MOSTRAR_AGENDA set, so the employee combo
    ''' should list exactly one entry. The string passed as the third argument of Instance is what
    ''' the first test later reads back in the CLIENTE column of the new appointment.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba) As Agenda.frm_General
        bd.Ejecutar("INSERT INTO Empleados (Codigo, nombre, MOSTRAR_AGENDA, ACTIVO) VALUES (1, 'Ana', True, True)")
        bd.Ejecutar("INSERT INTO Empleados (Codigo, nombre, MOSTRAR_AGENDA, ACTIVO) VALUES (2, 'Luis', False, True)")
        Dim f = Agenda.frm_General.Instance(Conexion(bd), Util(bd), "Marta")
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub UnaCitaAñadidaSeVeEnSuDiaYSeBorra()
        Using bd As New BaseDatosPrueba()
            Using f = Abrir(bd)
                Dim grid = Ctl(Of DataGridView)(f, "gridCitas")
                Dim empleados = Ctl(Of ComboBox)(f, "cbEmpleado")
                ' Only the employees shown in the agenda can be given an appointment.
                Assert.Equal(1, empleados.Items.Count)
                ' The hour and subject are typed straight into the boxes. The employee is left as
                ' the combo's only entry, so the added row carries that employee's name.
                Ctl(Of TextBox)(f, "txtHora").Text = "10:30"
                Ctl(Of TextBox)(f, "txtAsunto").Text = "Revisión"
                Ctl(Of Button)(f, "cmdAnadir").PerformClick()
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal({"10:30", "Ana", "Marta", "Revisión"}, {"HORA", "EMPLEADO", "CLIENTE", "ASUNTO"}.Select(Function(c) CStr(grid.Rows(0).Cells(c).Value)).ToArray())
                ' Moving the picker to tomorrow reloads the grid for that day. The appointment was
                ' stored for today, so the grid empties. Setting today again brings the row back,
                ' and the delete that follows needs it on screen.
                Ctl(Of DateTimePicker)(f, "dtpFecha").Value = Date.Today.AddDays(1)
                Assert.Equal(0, grid.Rows.Count)
                Ctl(Of DateTimePicker)(f, "dtpFecha").Value = Date.Today
                ' Borrar takes the shown appointment out of both the grid and the Agendas table,
                ' as the count of zero confirms.
                Ctl(Of Button)(f, "cmdBorrar").PerformClick()
                Assert.Equal(0, grid.Rows.Count)
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Agendas")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SinHoraNoSeGuardaLaCita()
        Using bd As New BaseDatosPrueba()
            Using f = Abrir(bd), cierre As New CierreDialogos()
                ' A text that is not a time stops the add. Exactly one dialog is shown and closed
                ' by CierreDialogos, and no row reaches Agendas.
                Ctl(Of TextBox)(f, "txtHora").Text = "mañana"
                Ctl(Of TextBox)(f, "txtAsunto").Text = "Revisión"
                Ctl(Of Button)(f, "cmdAnadir").PerformClick()
                Assert.Single(cierre.Vistos)
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM Agendas")))
            End Using
        End Using
    End Sub
End Class
