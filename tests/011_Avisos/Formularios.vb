Imports System.Reflection

''' <summary>
''' Drives the program's forms as a user would, from outside their assembly (controls by name: Pantalla.Ctl): the
''' private handlers a timer or a click runs, and message boxes answered with their default button.
''' </summary>
Friend Module Formularios
    ''' <summary>A field of the object; a WithEvents field is a property over a field named with "_".</summary>
    Friend Function Campo(objeto As Object, nombre As String) As Object
        Const Todo As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim propiedad As PropertyInfo = objeto.GetType().GetProperty(nombre, Todo)
        If propiedad IsNot Nothing Then Return propiedad.GetValue(objeto)
        Return objeto.GetType().GetField(nombre, Todo).GetValue(objeto)
    End Function

    Friend Function Invocar(objeto As Object, metodo As String, ParamArray args() As Object) As Object
        Try
            Return objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(objeto, args)
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs the action; each modal window it opens (a dialog, a message box) is handed to revisar, if given,
    ''' and closed, as a user would answer it. Returns those windows.
    ''' </summary>
    Friend Function AlAbrirse(accion As Action, Optional revisar As Action(Of Form) = Nothing) As List(Of Form)
        Dim cerrados As New List(Of Form)
        Dim abiertas As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Using reloj As New Timer With {.Interval = 50}
            AddHandler reloj.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If Not abiertas.Contains(f) AndAlso f.Modal AndAlso Not cerrados.Contains(f) Then
                                               cerrados.Add(f)
                                               If revisar IsNot Nothing Then revisar(f)
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            reloj.Start()
            accion()
        End Using
        Return cerrados
    End Function
End Module
