''' <summary>Beginnings of the SQL statements that the sale's bonus code builds.</summary>
Public Module Expresiones
    Public Const EmpezarSelect As String = "SELECT "
    Public Const EmpezarUpdate As String = "UPDATE "
End Module

''' <summary>Words, numbers and texts that the sale's bonus code writes into its SQL and its sums.</summary>
Public Module Simbolo
    Public NotInheritable Class PalabraClave
        Public Const FROM As String = " FROM "
        Public Const Igual As String = " = "
    End Class

    Public NotInheritable Class Logico
        Public Const NADA As Integer = 0
        Public Const Falso As Integer = 0
    End Class

    Public NotInheritable Class Numero
        Public Const Centena As Integer = 100
    End Class

    Public NotInheritable Class Cadena
        Public Const Vacia As String = ""
    End Class
End Module

''' <summary>Tables and columns of the sale's bonuses, items and taxes.</summary>
Public NotInheritable Class Tabla
    Public Const Iva As String = "* FROM Cliente_Ventas"
    Public Const Tipo_1 As String = "Tipo_1"
    Public Const Tipo_2 As String = "Tipo_2"
    Public Const Articulos As String = "Articulos"
    Public Const Bonos As String = "Bonos"
    Public Const Bono_Ventas As String = "Bono_Ventas"
End Class

Public NotInheritable Class Campos
    Public NotInheritable Class Cliente_Ventas
        Public Const _idVenta As String = "idVenta"
        Public Const Iva As String = "Iva"
        Public Const Recargo As String = "Recargo"
    End Class

    Public NotInheritable Class Articulo
        Public Const Codigo As String = "Codigo"
        Public Const Precio As String = "Precio"
        Public Const PrecioSinIva As String = "PrecioSinIva"
        Public Const Stock_Total As String = "Stock_Total"
    End Class

    Public NotInheritable Class Bonos
        Public Const _IdBono As String = "IdBono"
        Public Const NumeroBono As String = "NumeroBono"
        Public Const IdVenta As String = "IdVenta"
        Public Const Estado As String = "Estado"
    End Class
End Class

''' <summary>Kinds of transaction that numbers and observations are kept under.</summary>
Public NotInheritable Class Tipos_Transaccion
    Public Const Factura As String = "Factura"
    Public Const Comanda As String = "Comanda"
    Public Const Observaciones As String = "Observaciones"
    Public Const Observaciones_aplazado As String = "Observaciones_aplazado"
    Public Const Presupuesto As String = "Presupuesto"
End Class

''' <summary>Columns of the item lists that the code box filters and colours (those of CargarItems' query).</summary>
Public NotInheritable Class ArticulosBD
    Public Const campoNomArticulo As String = "nombre"
    Public Const campoDescripcion As String = "descripcion"
    Public Const campoPvpActual As String = "precio"
    Public Const campoPvpTactil As String = "precio_tactil"
End Class
