Public Class Permisos
    Implements IEquatable(Of Permisos)
    Property extension As String
    Property formulario As String
    Property boton As String

    'El mismo dato que extension con el nombre que usa 046 (el módulo, dll, del formulario).
    Property dll As String
        Get
            Return extension
        End Get
        Set(value As String)
            extension = value
        End Set
    End Property

    Public Sub New(_extension As String, _formulario As String, _boton As String)
        Me.extension = _extension
        Me.formulario = _formulario
        Me.boton = _boton
    End Sub

    ''' <summary>
    ''' Other must not be Nothing; all three fields must match.
    ''' </summary>
    Public Overloads Function Equals(other As Permisos) As Boolean Implements IEquatable(Of Permisos).Equals
        ' VB string "=" treats Nothing and "" as equal, and its case-sensitivity follows Option
        ' Compare.
        If Me.extension = other.extension AndAlso Me.formulario = other.formulario AndAlso Me.boton = other.boton Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Matches Equals: Nothing and an empty string give the same hash.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return (If(extension, "") & ChrW(0) & If(formulario, "") & ChrW(0) & If(boton, "")).GetHashCode()
    End Function
    ''' <summary>The kinds of sale the report menus (042) hand to the listings as tipoVenta.</summary>
    Public Class TipoVentaListados
        Public Const TipoVentas As String = "V"
    End Class
End Class
