''' <summary>
''' Forms under test: their controls by name, and the modal windows the code opens. While accion runs,
''' a timer hands each form of type T that opens to respuesta (which fills it in and presses its
''' buttons) and closes it if it is still open; any other modal window (a message box) is closed too,
''' so that no test waits on a window.
''' </summary>
Friend Module Dialogos
    Function ControlDe(Of T As Control)(formulario As Control, nombre As String) As T
        Return CType(formulario.Controls.Find(nombre, True)(0), T)
    End Function

    Function Responder(Of T As Form)(accion As Action, Optional respuesta As Action(Of T) = Nothing) As List(Of T)
        Dim antes As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim vistos As New List(Of Form)
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.Visible AndAlso Not antes.Contains(f) AndAlso Not vistos.Contains(f) AndAlso (TypeOf f Is T OrElse f.Modal) Then
                        vistos.Add(f)
                        ' Answered after this tick returns, so that a window the answer opens is closed by a later tick.
                        Dim abierto As Form = f
                        abierto.BeginInvoke(Sub()
                                                If TypeOf abierto Is T AndAlso respuesta IsNot Nothing Then respuesta(CType(abierto, T))
                                                If Not abierto.IsDisposed AndAlso abierto.Visible Then abierto.Close()
                                            End Sub)
                    End If
                Next
            End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
            reloj.Dispose()
        End Try
        Return vistos.OfType(Of T).ToList()
    End Function
End Module
