''' <summary>
''' Holds one permission as a triple of library, form and button names. Two instances are equal when
''' all three strings match. GetHashCode joins the three with a NUL separator so equal triples hash
''' alike, which lets the type serve as a key in hash-based collections.
''' </summary>
Public Class Permisos
    Implements IEquatable(Of Permisos)

    Public dll As String
    Public formulario As String
    Public boton As String

    Public Sub New(ByVal _dll As String, ByVal _formulario As String, ByVal _boton As String)
        dll = _dll
        formulario = _formulario
        boton = _boton
    End Sub

    Public Overloads Function Equals(ByVal other As Permisos) As Boolean Implements System.IEquatable(Of Permisos).Equals
        If dll = other.dll And formulario = other.formulario And boton = other.boton Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Matches Equals: Nothing and an empty string give the same hash.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return (If(dll, "") & ChrW(0) & If(formulario, "") & ChrW(0) & If(boton, "")).GetHashCode()
    End Function

End Class
