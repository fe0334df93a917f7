Imports System.Runtime.CompilerServices

' Stand-in for the program's hidden strings that ModificacionFacturaVF_T reads as n.ToStr() on a
' numeric key: it returns the empty string; nothing is decoded.
Friend Module TextosOcultos
    <Extension()>
    Public Function ToStr(ByVal clave As Integer) As String
        Return ""
    End Function
End Module
