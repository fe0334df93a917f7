'tablas y campos de las remesas de pagos a proveedores
Public NotInheritable Class ConstantesModuloCompras
    Public Const TABLA_LOCAL_NUMERO_REMESA As String = "NumeroRemesa"
    ''' <summary>
    ''' Joined with Remesas in MostrarReport.ImprimirRemesa, which keeps only the rows whose
    ''' IdRemesa matches the remesa number passed in.
    ''' </summary>
    Public Const TABLA_LOCAL_RELPEDIDOREMESA As String = "RelPedidosRemesa"
    Public Const CAMPO_IDNUMEROREMESA As String = "IdNumeroRemesa"
    Public Const CAMPO_IDREMESA As String = "IdRemesa"
    Public Const CAMPO_IDPROVEEDOR As String = "idProveedor"
    Public Const CAMPO_IDFORMAPAGOREMESA As String = "idTipoPago"
    Public Const CAMPO_FECHAREMESAEMITIDA As String = "FechaRemesa"
    ''' <summary>
    ''' Read from the Remesas side of that join, not from the relation table, and printed as each
    ''' line's amount.
    ''' </summary>
    Public Const CAMPO_IMPORTE As String = "Importe"
    Public Const CAMPO_NOMEMPRESA As String = "Proveedor"
    Public Const CAMPO_PROCESAR As String = "Procesar"
End Class
