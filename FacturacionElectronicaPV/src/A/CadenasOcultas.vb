' Stand-ins for the program's hidden strings and constants: the getters and constant holders that
' the files call with a numeric key, an encoded text or a name, and whose data is not in the
' repository. Each returns the empty value of its type (""); none decodes anything.

Namespace Global.A

    Friend Module CadenasA
        Public Function B(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
        Public Function ObtenerValorMC(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
        Public Function Z(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Module

    Friend Class c8bc10cb5d25b7161c1a6f181b2f5607a
        Public Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal ParamArray valores() As Object) As String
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

    Friend Class Textos
        Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class

End Namespace
