Imports System.Reflection

''' <summary>Pulsa botones y celdas de un formulario como lo haría el usuario, sin pedir que estén a la vista.</summary>
Friend NotInheritable Class ControlesPrueba

    Public Shared Sub Pulsar(control As Control)
        Invocar(control, "OnClick", EventArgs.Empty)
    End Sub

    Public Shared Sub PulsarCelda(grid As DataGridView, columna As Integer, fila As Integer)
        Invocar(grid, "OnCellClick", New DataGridViewCellEventArgs(columna, fila))
    End Sub

    Public Shared Sub Invocar(objeto As Object, metodo As String, ParamArray argumentos() As Object)
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
                                   Nothing, Array.ConvertAll(argumentos, Function(a) a.GetType()), Nothing).Invoke(objeto, argumentos)
    End Sub

    ''' <summary>El control de un formulario por su nombre (los controles de los formularios son Friend).</summary>
    Public Shared Function Ctl(Of T As Control)(formulario As Control, nombre As String) As T
        Return CType(formulario.Controls.Find(nombre, True)(0), T)
    End Function

    ''' <summary>El primer control de ese tipo que cumple la condición dentro de otro (a cualquier profundidad).</summary>
    Public Shared Function Buscar(Of T As Control)(contenedor As Control, condicion As Func(Of T, Boolean)) As T
        For Each c As Control In contenedor.Controls
            Dim encontrado As T = TryCast(c, T)
            If encontrado IsNot Nothing AndAlso condicion(encontrado) Then Return encontrado
            Dim dentro As T = Buscar(c, condicion)
            If dentro IsNot Nothing Then Return dentro
        Next
        Return Nothing
    End Function
End Class
