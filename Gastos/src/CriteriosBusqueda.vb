'filtro de la lista de gastos: estados marcados, fechas de grabacion y modo de la lista
Public Class CriteriosBusqueda
    Public Previsto As Boolean = True
    Public Pedido As Boolean = True
    Public Pendiente As Boolean = True
    Public Pagados As Boolean = True
    Public Desde As Date? = Nothing
    Public Hasta As Date? = Nothing
    'solo los que tienen algo que pagar (modo pagar y prevision)
    Public SoloPendientes As Boolean = False
    'ordena por fecha prevista de pago
    Public Prevision As Boolean = False

    'condicion SQL sobre GastosCab g; deja en valores los parametros en su orden
    Public Function Condicion(ByVal valores As List(Of Object)) As String
        Dim estados As New List(Of String)
        If Previsto Then estados.Add("'Previsto'")
        If Pedido Then estados.Add("'Pedido'")
        If Pendiente Or SoloPendientes Then estados.Add("'Pendiente'")
        If Pagados And Not SoloPendientes Then estados.Add("'Pagado'")
        If estados.Count = 0 Then Return "1 = 0"
        Dim c As String = "g.estado IN (" & String.Join(", ", estados) & ")"
        If SoloPendientes Then c &= " AND g.deuda_actual > 0"
        If Desde.HasValue Then
            c &= " AND g.fecha >= ?"
            valores.Add(Desde.Value.Date)
        End If
        If Hasta.HasValue Then
            c &= " AND g.fecha <= ?"
            valores.Add(Hasta.Value.Date)
        End If
        Return c
    End Function
End Class
