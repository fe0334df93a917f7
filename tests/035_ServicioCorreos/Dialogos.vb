''' <summary>
''' Forms under test: their controls by name, and the modal windows the code opens. While accion runs,
''' a timer hands each form of type T that opens to respuesta (which fills it in and presses its
''' buttons) and closes it if it is still open.
''' </summary>
Friend Module Dialogos
    Function Control(Of T As Control)(formulario As Control, nombre As String) As T
        Return CType(formulario.Controls.Find(nombre, True)(0), T)
    End Function

    Function Responder(Of T As Form)(accion As Action, Optional respuesta As Action(Of T) = Nothing) As List(Of T)
        Dim antes As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim vistos As New List(Of T)
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If TypeOf f Is T AndAlso f.Visible AndAlso Not antes.Contains(f) AndAlso Not vistos.Contains(CType(f, T)) Then
                        vistos.Add(CType(f, T))
                        If respuesta IsNot Nothing Then respuesta(CType(f, T))
                        If Not f.IsDisposed AndAlso f.Visible Then f.Close()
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
        Return vistos
    End Function
End Module
