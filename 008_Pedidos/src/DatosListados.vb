'fila de datos que el informe del grafico (frmGrafico) toma como origen "DatosListados"
Public Class DatosListados
    Public Property Numero As Long
    Public Property Titulo As String
    Public Property Proveedor As String
    Public Property Fecha As Date
    Public Property Codigo As String
    Public Property Descripcion As String
    Public Property Cantidad As Double
    Public Property Precio As Double
    Public Property Importe As Double
End Class
