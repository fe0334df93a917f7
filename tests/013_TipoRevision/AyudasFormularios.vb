''' <summary>Helpers for the tests of the workshop and customer screens: controls by field or name, events as the user raises them.</summary>
Friend Module AyudasFormularios
    Friend Function Ctrl(Of T As Control)(f As Control, nombre As String) As T
        ' The form's own field first (a user control inside may hold a control of the same name; some Names are kept encoded).
        Dim p = f.GetType().GetProperty(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        If p IsNot Nothing AndAlso GetType(T).IsAssignableFrom(p.PropertyType) Then Return CType(p.GetValue(f), T)
        Dim hallados() As Control = f.Controls.Find(nombre, True)
        If hallados.Length = 0 Then Throw New ArgumentException("No control " & nombre)
        Return CType(hallados(0), T)
    End Function

    ''' <summary>Raises a control's event through its protected On(Event) method, as the user's action does.</summary>
    Friend Sub Lanzar(c As Control, evento As String, args As EventArgs)
        Dim m = c.GetType().GetMethod("On" & evento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {args.GetType()}, Nothing)
        m.Invoke(c, {args})
    End Sub

    Friend Sub ClicFila(grid As DataGridView, fila As Integer, columna As Integer)
        Lanzar(grid, "CellClick", New DataGridViewCellEventArgs(columna, fila))
    End Sub

End Module
