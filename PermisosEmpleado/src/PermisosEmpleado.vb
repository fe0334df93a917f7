''' <summary>
''' El empleado que está usando el programa (lo crea el acceso de 046 al entrar) y sus restricciones:
''' los botones de cada formulario que no puede usar, guardados en PERMISOS_EMPLEADOS.
''' </summary>
Public Class PermisosEmpleado
    Public Property codigo As Long
    Public Property nombre As String
    Public Property ListaRestricciones As New List(Of Permisos)

    'Los llamadores pasan el código como número o como texto.
    Public Sub New(ByVal _codigo As Object, ByVal _nombre As String)
        codigo = CLng(Val(_codigo))
        nombre = _nombre
    End Sub

    Public ReadOnly Property Id As Long
        Get
            Return codigo
        End Get
    End Property

    'Carga en ListaRestricciones las restricciones guardadas del empleado.
    Public Sub ObtenerListaRestricciones(ByVal bd As ConexionBD.ConexionBD)
        ListaRestricciones = New List(Of Permisos)
        Using cmd As New OleDb.OleDbCommand("SELECT DLL, FORMULARIO, BOTON FROM PERMISOS_EMPLEADOS WHERE CODIGO_EMPLEADO = ?", bd.conexion)
            cmd.Parameters.AddWithValue("@codigo", codigo)
            Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
                While dr.Read()
                    ListaRestricciones.Add(New Permisos(Texto(dr("DLL")), Texto(dr("FORMULARIO")), Texto(dr("BOTON"))))
                End While
            End Using
        End Using
    End Sub

    'True si el empleado puede usar el botón del formulario (no hay restricción guardada para él).
    Public Function ObtenerRestriccionModificar(ByVal bd As ConexionBD.ConexionBD, ByVal formulario As String, ByVal boton As String) As Boolean
        Using cmd As New OleDb.OleDbCommand("SELECT COUNT(*) FROM PERMISOS_EMPLEADOS WHERE CODIGO_EMPLEADO = ? AND FORMULARIO = ? AND BOTON = ?", bd.conexion)
            cmd.Parameters.AddWithValue("@codigo", codigo)
            cmd.Parameters.AddWithValue("@formulario", formulario)
            cmd.Parameters.AddWithValue("@boton", boton)
            Return CInt(cmd.ExecuteScalar()) = 0
        End Using
    End Function

    Private Shared Function Texto(ByVal valor As Object) As String
        If IsDBNull(valor) Then Return ""
        Return CStr(valor)
    End Function
End Class
