' Builds the printable lot-detail text for one invoice, identified by the serieLote and
' idFacturaLote fields, which must be set before DetalleProductosLote runs. A first query over the
' invoice's payment-detail rows writes a header from the first row only. A second query, filtered
' by document type, writes one quantity/description line per row. For each of those rows a product
' lookup adds a "Lote:" line wrapped to caracteresPorLinea, and the string fields placed in the
' SQL text pass through LiteralSql.
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports System.IO.Ports
Partial Public Class Imprimir_R
    Private idFacturaLote As Long
    ''' <summary>
    ''' Written into the product query as the id_procesodt column and not otherwise read here.
    ''' </summary>
    Private c51df7c9a2079c88fbb27f1f45cefcd7b As Long
    ''' <summary>
    ''' Appended to the header cod line and also used as the Cod_Tipo_Documento filter of the
    ''' per-row query.
    ''' </summary>
    Private c67549401bae699e488cdc3696b7c29f5 As String
    Private c608eefc0dcfd66ef02107a44805938ef As String
    Private serieLote As String
    ''' <summary>
    ''' Print width in characters, used as the separator length and as the chunk size for wrapped
    ''' "Lote:" lines.
    ''' </summary>
    Private caracteresPorLinea As Integer

    Private Function DetalleProductosLote() As String
        Dim Resultado As String = ""
        Dim ExtractTextoProducto As String = ""
        Dim SQL As String = "Select convert(numeric(18,4),0) as numero, convert(numeric(18,4),0) as valor, P.cod_producto as cod, P.descripcion_producto, P.impuesto_producto from Documentos_Pagos_Detalles PD left join productos P on P.id_producto = PD.id_producto where " & vbCrLf & " PD.serie = '" & Me.LiteralSql(Me.serieLote) & "' and PD.id_factura = " & Me.idFacturaLote
        Dim DTCodigoQR As System.Data.DataTableReader = Me.conexionDatos.ConsultaBD_DataTableReader(SQL)
        ' Only the first matching row feeds the header; with no rows the header and its separator
        ' are skipped, but the detail loop and closing separator still run.
        If DTCodigoQR.Read() Then
            Resultado = Resultado + "<Producto> " & vbCrLf
            Resultado = Resultado & "   <cod> " & Me.idFacturaLote & " </cod> " & Me.c67549401bae699e488cdc3696b7c29f5 & vbCrLf
            Dim FechaProceso As String = System.DateTime.Now.ToString("dd/MM/yyyy")
            Dim Fecha As String = "0"
            ' The literal "0" is joined to serieLote, and both it and today's date go through
            ' c257f0848397b5422b97f3c383fa7914d, separated by a semicolon.
            Resultado = Resultado & Me.c257f0848397b5422b97f3c383fa7914d(Fecha & Me.serieLote) & ";" & Me.c257f0848397b5422b97f3c383fa7914d(FechaProceso) & vbCrLf
            Resultado &= "   <codigo> " & DTCodigoQR.Item("cod") & vbCrLf
            Resultado &= "   <descripcion> " & DTCodigoQR.Item("descripcion_producto") & ";" & Me.c608eefc0dcfd66ef02107a44805938ef & vbCrLf
            Resultado = Resultado & Me.LineaSubrayada(Me.caracteresPorLinea) & vbCrLf
        End If
        DTCodigoQR.Close()
        SQL = "Select convert(numeric(18,4),0) as numero, PD.id_producto, P.descripcion_producto, convert(numeric(18,2),PD.cantidad) as cantidad from Documentos_Pagos_Detalles PD left join productos P on P.id_producto = PD.id_producto where " & vbCrLf & " PD.serie = '" & Me.LiteralSql(Me.serieLote) & "' and PD.id_factura = " & Me.idFacturaLote & " and Cod_Tipo_Documento = '" & Me.LiteralSql(Me.c67549401bae699e488cdc3696b7c29f5) & "'"
        DTCodigoQR = Me.conexionDatos.ConsultaBD_DataTableReader(SQL)
        While DTCodigoQR.Read()
            Resultado = Resultado & Me.LineaCantidadDescripcion(False, Me.caracteresPorLinea, DTCodigoQR.Item("descripcion_producto"), DTCodigoQR.Item("cantidad")) & vbCrLf
            ' A null product id falls back to product 1, so the lookup below still runs for that
            ' row.
            Dim IdProducto As Long = IIf(IsDBNull(DTCodigoQR.Item("id_producto")), 1, DTCodigoQR.Item("id_producto"))
            Dim SQLProducto As String = "SELECT " & vbCrLf & "iif(IsNull(SUBSTRING(P.descripcion_producto," & DTCodigoQR.Item("numero") & ",100000)),'',SUBSTRING(P.descripcion_producto,1,72)) as texto, '" & Me.LiteralSql(Me.serieLote) & "' as serie, " & Me.c51df7c9a2079c88fbb27f1f45cefcd7b & " as id_procesodt, " & Me.idFacturaLote & " as id_factura, P.descripcion_producto" & vbCrLf & "FROM productos P where P.id_producto=" & IdProducto & "" & vbCrLf
            Dim DTProducto As System.Data.DataTableReader = Me.conexionDatos.ConsultaBD_DataTableReader(SQLProducto)
            While DTProducto.Read()
                Dim DescripcionCorta As String = IIf(IsDBNull(DTProducto.Item("texto")), "", DTProducto.Item("texto"))
                Dim DescripcionLarga As String = IIf(IsDBNull(DTProducto.Item("descripcion_producto")), "", DTProducto.Item("descripcion_producto"))
                ExtractTextoProducto = "Lote: " & DescripcionCorta
                If ExtractTextoProducto.Length > 0 Then
                    If ExtractTextoProducto.Length > Me.caracteresPorLinea Then
                        ' Mid is 1-based, so with caracteresPorLinea 32 and a 70-character line, i
                        ' takes 1, 33 and 65 and emits chunks of 32, 32 and 6 characters.
                        For i As Integer = 1 To ExtractTextoProducto.Length Step Me.caracteresPorLinea
                            Resultado = Resultado + Mid(ExtractTextoProducto, i, Me.caracteresPorLinea) + vbCrLf
                        Next
                    Else
                        Resultado = Resultado & ExtractTextoProducto & vbCrLf
                    End If
                End If
            End While
            ' Each inner reader is closed before the next outer row opens another one.
            DTProducto.Close()
        End While
        DTCodigoQR.Close()
        ' The closing separator is written even when no detail rows matched.
        Resultado = Resultado + Me.LineaSubrayada(Me.caracteresPorLinea) & vbCrLf
        Return Resultado
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value fits inside a quoted SQL literal; Nothing yields an empty
    ''' string.
    ''' </summary>
    Private Function LiteralSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function
End Class
