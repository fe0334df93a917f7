' Sustitutos de los getters de textos y números cifrados del programa (StringTable, NumericConstants,
' Cadenas): sus datos no están en el código y no se descifran. Cada uno devuelve el valor vacío de su
' tipo ("" o 0).
Namespace Licensing
Friend Module StringTable
    Friend Function ReadEncodedString(ByVal numero As Integer) As String
        Return ""
    End Function
End Module

Friend Module NumericConstants
    Friend Function GetInt32(ByVal numero As Integer) As Integer
        Return 0
    End Function
    Friend Function GetValue(ByVal numero As Integer) As Integer
        Return 0
    End Function
    Friend Function IntValue(ByVal numero As Integer) As Integer
        Return 0
    End Function
    Friend Function GetInteger(ByVal numero As Integer) As Integer
        Return 0
    End Function
    Friend Function ReadValue(ByVal numero As Integer) As Integer
        Return 0
    End Function
    Friend Function GetNumber(ByVal numero As Integer) As Integer
        Return 0
    End Function
    Friend Function ReadEncodedInteger(ByVal numero As Integer) As Integer
        Return 0
    End Function
    Friend Function GetSingle(ByVal numero As Integer) As Single
        Return 0
    End Function
    Friend Function GetDouble(ByVal numero As Integer) As Double
        Return 0
    End Function
    Friend Function DoubleValue(ByVal numero As Integer) As Double
        Return 0
    End Function
    Friend Function ReadDouble(ByVal numero As Integer) As Double
        Return 0
    End Function
End Module
End Namespace

Namespace Inicio
Friend Module Cadenas
    Friend Function Descifrar(ByVal numero As Integer) As String
        Return ""
    End Function
End Module
End Namespace
