''' <summary>Names and values the product screen reads by name.</summary>
Module Constantes
    ''' <summary>The products table: key Codigo_Cliente, the user's code in Codigo.</summary>
    Public Const TABLA_PROD_LOCAL As String = "Producto"
    ''' <summary>Text stored for a Costa Rica tax field left empty.</summary>
    Public Const NULO As String = "NULL"
    ''' <summary>Markers looked for (lower case) in the connection string.</summary>
    Public Const s_User_Id As String = "user id"
    Public Const s_Demonstration As String = "demonstration"
    Public Const s_Villa As String = "villa"
    ''' <summary>Mode of the screen when the database is a server one.</summary>
    Public Const s_DBO As String = "dbo"
End Module

''' <summary>Licence types the price-change button tests.</summary>
Enum TipoLicencia
    devel = 0
End Enum

Namespace Global.BD
    ''' <summary>Values the product screen compares with or writes to the database.</summary>
    Public NotInheritable Class BD
        ''' <summary>"Yes" in an integer column.</summary>
        Public Const SI_INT As Integer = 1
        ''' <summary>Incident code of a change in the product catalogue.</summary>
        Public Const INCREMENTAR_PRODUCTO As Integer = 1
    End Class
End Namespace
