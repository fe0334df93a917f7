' Stand-ins for the program's hidden texts and numbers: the getters and constant holders that the
' files call with a numeric key or under an obfuscated name, and whose data is not in the repository.
' Each returns the empty value of its type ("", 0, False); none decodes anything.

Namespace Ofuscado
    Friend Class Cadenas
        Public Shared Function Texto(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
    Friend Class Constantes
        Public Shared Function Entero(ByVal ParamArray valores() As Object) As Integer
            Return 0
        End Function
        Public Shared Function Real(ByVal ParamArray valores() As Object) As Double
            Return 0
        End Function
    End Class
End Namespace

Namespace Recursos
    Friend Class Cadenas
        Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
    Friend Class Enteros
        Public Shared Function Obtener(ByVal ParamArray valores() As Object) As Integer
            Return 0
        End Function
    End Class
End Namespace

Namespace Global.A
    Friend Class I_SysConfig
        Public Shared Function obtenerValorConfiguracion(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
    Friend Class F_Configuracion
        Public Shared Function RedondearDecimalesTotalPrecio(ByVal ParamArray valores() As Object) As Integer
            Return 0
        End Function
    End Class
    Friend Class Descifrar
        Public Shared Function cnStr(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
    Friend Class DescifrarNum
        Public Shared Function cnDbl(ByVal ParamArray valores() As Object) As Double
            Return 0
        End Function
        Public Shared Function cnLng(ByVal ParamArray valores() As Object) As Long
            Return 0
        End Function
    End Class
    Friend Class c8bc10cb5d25b7161c1a6f181b2f5607a
        Public Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
    Friend Class c6cce473baeeae476c9cb7a06e78e132a
        Public Shared Function cd6d6f34d2c82c9c9b04e8336c1ee6609(ByVal ParamArray valores() As Object) As Integer
            Return 0
        End Function
    End Class
End Namespace

Friend Class TablaNumeros
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As Integer
        Return 0
    End Function
End Class

Friend Class TablaTextos
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class Cadenas
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Public Shared Function Texto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class _TextoTraducido
    Public Shared Function TextoLiteral(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class Traduccion
    Public Shared Function GetTränslatiön(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ' The translated texts that the files read by name (their text is not in the repository); only
    ' frmHistoricoDistribucion, which nothing in the program opens, reads them.
    Public Class traduccion
        Public Shared ReadOnly Facturas As String = ""
        Public Shared ReadOnly num_Documento As String = ""
        Public Shared ReadOnly taquilla_automatico As String = ""
        Public Shared ReadOnly Stock As String = ""
        Public Shared ReadOnly Productos As String = ""
        Public Shared ReadOnly PagoVentas As String = ""
    End Class
End Class

Friend Module Ocultos
    Public Function c2116125bdef47f9f4bdc5304693b00c1(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Public Function c8d1788b462b85458cd7c4bba34029de2(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Public Function GetConfiguracion(ByVal ParamArray valores() As Object) As Object
        Return Nothing
    End Function
End Module

Namespace Global.A
    Friend Class Text
        ' The program's own amount format: nothing says which; only the workshop history's
        ' EliminarVinculoComprobante, which nothing calls, reads it, and the amount is given as it comes.
        Public Shared Function F_FormatoCantidades(ByVal valor As Object) As Object
            Return valor
        End Function
    End Class
End Namespace
