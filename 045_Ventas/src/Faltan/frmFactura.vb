Partial Public Class frmFactura
    ' The kinds of a document line.
    Private Class TipoLinea
        Public Const Producto As String = "P"
        Public Const Servicio As String = "S"
        Public Const Libre As String = "L"
    End Class
    ' The sale mode of the point of sale, against which the customer's invoice notice is chosen.
    Private pv As Object
End Class
