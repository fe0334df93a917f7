'Las tablas de origen de una venta táctil (mesa, vehículo, cliente o empleado) que da Select_NombreTabla.
Public Enum OrigenTablas
    Mesas
    Vehiculos
    Clientes
    Empleados
End Enum

'Nombres de tablas que los llamadores toman de aquí.
Public Class TABLA
    Public Const stocks As String = "stocks"
End Class

Partial Public Class ConexionBD

    Public Const MOVIMIENTOS_PROVEEDORES As String = "MOVIMIENTOS_PROVEEDORES"
    Public Const MOVIMIENTOS_PROVEEDORES_IVA As String = "MOVIMIENTOS_PROVEEDORES_IVA"
    Public Const STOCK_TIENDAS As String = "STOCK_TIENDAS"
    Public Const PEDIDOS_PROVEEDORES As String = "PEDIDOS_PROVEEDORES"
    'La letra de los informes cuando no se elige otra (la de la impresora).
    Public Const tipoLetraIMPRESOR As String = "Arial"

    'El usuario con el que se trabaja sobre esta conexión.
    Public Property login As String = ""

    'Las comillas que delimitan un texto en la SQL.
    Public ReadOnly Property ComillasTexto As String
        Get
            Return "'"
        End Get
    End Property

    Public Function Select_NombreTabla(ByVal origen As OrigenTablas) As String
        Return origen.ToString
    End Function

    'El primer campo de la primera fila de la consulta (convertido a tipo si se da), o porDefecto si no hay.
    Public Function ConsultaBD_Rapida(ByVal consulta As String, Optional ByVal porDefecto As Object = Nothing, Optional ByVal tipo As Type = Nothing) As Object
        Dim tabla As DataTable = ConsultaBD_DataTable(consulta)
        If tabla Is Nothing OrElse tabla.Rows.Count = 0 OrElse tabla.Columns.Count = 0 OrElse IsDBNull(tabla.Rows(0)(0)) Then Return porDefecto
        If tipo Is Nothing Then Return tabla.Rows(0)(0)
        Return Convert.ChangeType(tabla.Rows(0)(0), tipo)
    End Function

    'Como ConsultaBD_DataTable, pero devuelve un lector de la tabla leída.
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        Dim tabla As DataTable = ConsultaBD_DataTable(consulta)
        If tabla Is Nothing Then Return Nothing
        Return tabla.CreateDataReader
    End Function

    'Valores para la incidencia de una modificación: por cada campo de DetalleModificacion (hasta tres),
    'el valor que tiene ahora en la tabla y el que le da la cadena de valores (campo@valor#campo@valor...).
    Private Function TomarValores(ByVal Tabla As String, ByVal condicion As String, ByVal cadenaValores As String,
                                  ByVal campo1 As String, ByRef valorActual1 As String, ByRef valorNuevo1 As String,
                                  ByVal campo2 As String, ByRef valorActual2 As String, ByRef valorNuevo2 As String,
                                  ByVal campo3 As String, ByRef valorActual3 As String, ByRef valorNuevo3 As String) As Boolean
        Dim campos As New List(Of String)
        For Each c As String In {campo1, campo2, campo3}
            If Trim(c) <> "" Then campos.Add(Trim(c))
        Next
        If campos.Count = 0 Then Return False

        Dim sConsulta As String = "SELECT " & String.Join(", ", campos) & " FROM " & Tabla
        If Trim(condicion) <> "" Then sConsulta = sConsulta & " WHERE " & condicion
        Dim dr As DataTableReader = ConsultaBD_DataTableReader(sConsulta)
        If dr Is Nothing OrElse Not dr.Read Then Return False

        Dim actuales(2) As String
        Dim nuevos(2) As String
        Dim nombres() As String = {campo1, campo2, campo3}
        Dim columna As Integer = 0
        For i As Integer = 0 To 2
            If Trim(nombres(i)) = "" Then Continue For
            actuales(i) = Replace(UCase(CStr(IIf(IsDBNull(dr(columna)), "", dr(columna)))), "'", "''")
            nuevos(i) = Replace(ObtenerValorCampo(cadenaValores, Trim(nombres(i))), "'", "''")
            columna += 1
        Next
        dr.Close()

        valorActual1 = actuales(0) : valorNuevo1 = nuevos(0)
        valorActual2 = actuales(1) : valorNuevo2 = nuevos(1)
        valorActual3 = actuales(2) : valorNuevo3 = nuevos(2)
        Return True
    End Function

End Class
