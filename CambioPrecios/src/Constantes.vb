''' <summary>Key codes, search kinds, decimals and file extensions the price-change screen uses.</summary>
Friend Enum TECLA
    enter = 13
End Enum

Friend Enum TEXTO
    bn_nombre = 0
    bn_codigo = 1
    bn_seccion = 2
    bn_proveedor = 3
End Enum

''' <summary>Decimal places allowed when typing an amount.</summary>
Friend Enum DECIMALES
    no = 0
    si = 2
End Enum

''' <summary>grid_Stock's header row.</summary>
Friend Enum ROW
    inicio = -1
End Enum

Friend NotInheritable Class EXTENSIONES
    Public Const Acrobat As String = ".pdf"
End Class
