Imports System.Runtime.CompilerServices

' Stand-in for the program's hidden strings that ModificacionFacturaVF_T reads as n.ToStr() on a
' numeric key: it returns the empty string; nothing is decoded.
Friend Module TextosOcultos
    <Extension()>
    Public Function ToStr(ByVal clave As Integer) As String
        Return ""
    End Function
End Module

' The budget table's name for a budget, the invoice table's otherwise.
Friend Module EleccionTabla
    <Extension()>
    Public Function Presupuesto_Factura(ByVal esPresupuesto As Boolean, ByVal siPresupuesto As String, ByVal siFactura As String) As String
        Return If(esPresupuesto, siPresupuesto, siFactura)
    End Function
End Module
