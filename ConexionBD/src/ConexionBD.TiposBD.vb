''' <summary>The tables that the till's numbering and observations (019's Venta) name by their kind.</summary>
Public NotInheritable Class clsTipo_BD
    Public Const BD_productos As String = "producto"
    Public Const BD_observaciones As String = "observaciones"
End Class
