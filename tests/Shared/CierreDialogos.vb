''' <summary>
''' While it lives, closes every modal window the code under test opens (message boxes, input boxes,
''' forms shown with ShowDialog) with the given answer, and keeps what each one showed: its type,
''' caption and message.
''' </summary>
Public NotInheritable Class CierreDialogos
    Implements IDisposable

    Private ReadOnly _reloj As New Timer With {.Interval = 20}
    Public ReadOnly Property Vistos As New List(Of String)
    Public Property Respuesta As DialogResult = DialogResult.Cancel
    Private ReadOnly _acciones As New Dictionary(Of Type, Action(Of Form))

    ''' <summary>The next window of type T that opens is driven by the action instead of being closed.</summary>
    Public Sub Al(Of T As Form)(accion As Action(Of T))
        _acciones(GetType(T)) = Sub(f) accion(DirectCast(f, T))
    End Sub

    Public Sub New()
        AddHandler _reloj.Tick, AddressOf Cerrar
        _reloj.Start()
    End Sub

    Private Sub Cerrar(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim accion As Action(Of Form) = Nothing
            If f.Modal AndAlso f.Visible AndAlso _acciones.TryGetValue(f.GetType(), accion) Then
                _acciones.Remove(f.GetType())
                accion(f)
                Continue For
            End If
            If f.Modal Then
                Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Vistos.Add(f.GetType().Name & "|" & f.Text & "|" & If(campo Is Nothing, "", CStr(campo.GetValue(f))))
                f.DialogResult = Respuesta
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Clicks a grid's cell as the user does (raises CellClick).</summary>
    Public Shared Sub PulsarCelda(grid As DataGridView, fila As Integer, Optional columna As Integer = 0)
        Dim metodo = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        metodo.Invoke(grid, {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    ''' <summary>Clicks a control that has no PerformClick (a picture, a panel) as the user does.</summary>
    Public Shared Sub Pulsar(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _reloj.Stop()
        _reloj.Dispose()
    End Sub
End Class

''' <summary>A form's control found by its name, as the tests reach the screens they drive.</summary>
Public Module Pantalla
    Public Function Ctl(Of T As Control)(f As Form, nombre As String) As T
        Return DirectCast(f.Controls.Find(nombre, True).Single(), T)
    End Function

    ''' <summary>Clicks the button with that text inside a container (a touch panel's buttons have no name).</summary>
    Public Function PulsarBoton(contenedor As Control, texto As String) As Boolean
        For Each c As Control In contenedor.Controls
            If TypeOf c Is Button AndAlso c.Text = texto Then CierreDialogos.Pulsar(c) : Return True
            If PulsarBoton(c, texto) Then Return True
        Next
        Return False
    End Function
End Module
