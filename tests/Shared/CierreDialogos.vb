''' <summary>
''' While it lives, answers every modal window the code under test opens (message boxes, input boxes,
''' forms shown with ShowDialog): a window of a type given to Al, or every window when a respuesta is
''' given, is handed on after the timer's tick (so the windows it opens get their own ticks) and closed
''' when respuesta says so; any other window is closed with Respuesta, and what it showed is kept in
''' Vistos (its type, caption and message). Ventanas holds each window it met.
''' </summary>
Public NotInheritable Class CierreDialogos
    Implements IDisposable

    Private ReadOnly _reloj As New Timer With {.Interval = 20}
    Private ReadOnly _trabajo As Func(Of Form, Boolean)
    Private ReadOnly _acciones As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly _atendidas As New HashSet(Of Form)
    Public ReadOnly Property Vistos As New List(Of String)
    Public ReadOnly Property Ventanas As New List(Of Form)
    Public Property Respuesta As DialogResult = DialogResult.Cancel

    ''' <summary>The next window of type T that opens is driven by the action instead of being closed.</summary>
    Public Sub Al(Of T As Form)(accion As Action(Of T))
        _acciones(GetType(T)) = Sub(f) accion(DirectCast(f, T))
    End Sub

    ''' <param name="respuesta">Works each window (not taken by Al) once; True closes it if it is still open.</param>
    Public Sub New(Optional respuesta As Func(Of Form, Boolean) = Nothing)
        _trabajo = respuesta
        AddHandler _reloj.Tick, AddressOf Cerrar
        _reloj.Start()
    End Sub

    ''' <summary>Runs accion with its windows answered as New(respuesta) does; returns the windows it met.</summary>
    Public Shared Function Durante(accion As Action, Optional respuesta As Func(Of Form, Boolean) = Nothing) As List(Of Form)
        Using dialogos As New CierreDialogos(respuesta)
            accion()
            Return dialogos.Ventanas
        End Using
    End Function

    Private Sub Cerrar(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse _atendidas.Contains(f) Then Continue For
            If Not Ventanas.Contains(f) Then Ventanas.Add(f)
            Dim accion As Action(Of Form) = Nothing
            If f.Visible AndAlso _acciones.TryGetValue(f.GetType(), accion) Then
                _acciones.Remove(f.GetType())
                _atendidas.Add(f)
                f.BeginInvoke(Sub() accion(f))
            ElseIf f.Visible AndAlso _trabajo IsNot Nothing Then
                _atendidas.Add(f)
                f.BeginInvoke(Sub()
                                  If _trabajo(f) AndAlso Not f.IsDisposed AndAlso f.Visible Then f.Close()
                              End Sub)
            ElseIf _trabajo Is Nothing Then
                Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Vistos.Add(f.GetType().Name & "|" & f.Text & "|" & If(campo Is Nothing, "", CStr(campo.GetValue(f))))
                f.DialogResult = Respuesta
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Clicks a grid's cell as the user does (raises CellClick).</summary>
    Public Shared Sub PulsarCelda(grid As DataGridView, fila As Integer, Optional columna As Integer = 0)
        Lanzar(grid, "CellClick", New DataGridViewCellEventArgs(columna, fila))
    End Sub

    ''' <summary>Clicks a control as the user does, also one with no PerformClick (a picture, a panel).</summary>
    Public Shared Sub Pulsar(c As Control)
        Lanzar(c, "Click", EventArgs.Empty)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _reloj.Stop()
        _reloj.Dispose()
    End Sub
End Class

''' <summary>The program's screens driven as a user drives them, from outside their assembly.</summary>
Public Module Pantalla
    ''' <summary>A control by name: the form's own field first (a user control inside may hold a control of the
    ''' same name; some Names are kept encoded), else the first control of that Name.</summary>
    Public Function Ctl(Of T As Control)(f As Control, nombre As String) As T
        Dim p = f.GetType().GetProperty(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        If p IsNot Nothing AndAlso GetType(T).IsAssignableFrom(p.PropertyType) Then Return CType(p.GetValue(f), T)
        Dim hallados() As Control = f.Controls.Find(nombre, True)
        If hallados.Length = 0 Then Throw New ArgumentException("No control " & nombre)
        Return CType(hallados(0), T)
    End Function

    Public Iterator Function Descendientes(c As Control) As IEnumerable(Of Control)
        For Each hijo As Control In c.Controls
            Yield hijo
            For Each nieto In Descendientes(hijo)
                Yield nieto
            Next
        Next
    End Function

    ''' <summary>Closes every window left open (what a window asks on closing is answered).</summary>
    Public Sub CerrarVentanas()
        Using New CierreDialogos(Function(d) True)
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                f.Close()
            Next
        End Using
    End Sub

    Public Sub Escribir(padre As Control, caja As String, texto As String)
        Ctl(Of Control)(padre, caja).Text = texto
    End Sub

    ''' <summary>Presses the button of that name.</summary>
    Public Sub Pulsar(padre As Control, boton As String)
        Ctl(Of Button)(padre, boton).PerformClick()
    End Sub

    ''' <summary>Raises a control's event through its protected On(Event) method, as the user's action does.</summary>
    Public Sub Lanzar(c As Control, evento As String, args As EventArgs)
        Invocar(c, "On" & evento, args)
    End Sub

    ''' <summary>The visible button with that text inside a container (a touch panel's buttons have no name).</summary>
    Public Function BotonDe(contenedor As Control, texto As String) As Button
        Return Descendientes(contenedor).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = texto AndAlso b.Visible)
    End Function

    Public Function PulsarBoton(contenedor As Control, texto As String) As Boolean
        Dim b As Button = BotonDe(contenedor, texto)
        If b IsNot Nothing Then CierreDialogos.Pulsar(b)
        Return b IsNot Nothing
    End Function

    ''' <summary>A field of the object; a WithEvents field is a property over a field named with "_".</summary>
    Public Function Campo(objeto As Object, nombre As String) As Object
        Const Todo As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim propiedad As Reflection.PropertyInfo = objeto.GetType().GetProperty(nombre, Todo)
        If propiedad IsNot Nothing Then Return propiedad.GetValue(objeto)
        Return objeto.GetType().GetField(nombre, Todo).GetValue(objeto)
    End Function

    ''' <summary>Calls a method of the object (a private handler, a protected On(Event)); its exception comes out as it was thrown.</summary>
    Public Function Invocar(objeto As Object, metodo As String, ParamArray args() As Object) As Object
        Try
            Return objeto.GetType().GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public,
                                              Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(objeto, args)
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function
End Module
