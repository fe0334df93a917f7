''' <summary>Finds the controls of the program's screens by name, and answers the modal dialogs they open.</summary>
Friend Module Pantallas

    Friend Function Control(Of T As Control)(padre As Control, nombre As String) As T
        Return CType(padre.Controls.Find(nombre, True)(0), T)
    End Function

    Friend Sub Pulsar(padre As Control, boton As String)
        Control(Of Button)(padre, boton).PerformClick()
    End Sub

    Friend Sub Escribir(padre As Control, caja As String, texto As String)
        Control(Of Control)(padre, caja).Text = texto
    End Sub

    ''' <summary>A click on a cell of a list, as the screen receives it.</summary>
    Friend Sub PulsarCelda(grid As DataGridView, columna As Integer, fila As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, New Object() {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    ''' <summary>
    ''' While the clock runs, each modal dialog that opens is handed once to respuesta, which may work it
    ''' (opening further dialogs, answered the same way); it closes when respuesta returns True.
    ''' </summary>
    Friend Function Contestar(respuesta As Func(Of Form, Boolean)) As Timer
        Dim reloj As New Timer With {.Interval = 100}
        Dim vistos As New HashSet(Of Form)
        AddHandler reloj.Tick,
            Sub()
                For Each dialogo As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not vistos.Contains(f)).ToList()
                    vistos.Add(dialogo)
                    ' Worked after the tick returns, so the dialogs it opens get their own ticks.
                    dialogo.BeginInvoke(New Action(Sub()
                                                       If respuesta(dialogo) Then dialogo.Close()
                                                   End Sub))
                Next
            End Sub
        reloj.Start()
        Return reloj
    End Function
End Module
