Namespace Global.OrderDispatch

    ' Stand-ins for the encoded numbers and texts that the purchase-order screens read (settings, layout
    ' values and SQL). The values are hidden in the original program; these return the empty value of
    ' each type.
    Friend NotInheritable Class BinaryDataReader
        Public Shared Function ReadInt32(ByVal n As Integer) As Integer
            Return 0
        End Function

        Public Shared Function ReadSingle(ByVal n As Integer) As Single
            Return 0
        End Function
    End Class

    Friend NotInheritable Class TextResourceReader
        Public Shared Function ReadString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    'matriz de textos de la longitud pedida
    Friend NotInheritable Class StringArrayFactory
        Public Shared Function CreateArray(ByVal longitud As Integer) As String()
            Return New String(longitud - 1) {}
        End Function
    End Class

    'colores del formulario que abre las pantallas de pedidos, para las ventanas que abre
    Friend Module ColorearModule
        Public Colorizer As Redimensionar.Colorear
    End Module

    'referencias vacias con tipo: la ventana de entrada cerrada y el proveedor sin elegir
    Friend NotInheritable Class EntradaPedidoSlot
        Public Shared ReadOnly EntradaPedido As Pedidos.frmEntradaPedido = Nothing
    End Class

    Friend NotInheritable Class ProveedorSlot
        Public Shared ReadOnly Proveedor As Pedidos.Proveedor = Nothing
    End Class

End Namespace
