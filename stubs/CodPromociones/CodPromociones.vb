' Stand-in for the maker's online promotions and update-day service (namespace CodPromociones), which is
' not in this repository: the TalmeLin menu asks it, with the connection and the machine's ids, whether
' today is an update day or a promotion day and whether a promotion is active, and has it show or delete
' its notice. An advertising service is not rebuilt: there is never an update day or a promotion, and
' nothing is shown or deleted.

Public Class ComprobarActualizacion
    Public Sub New(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal clave As String)
    End Sub

    Public ReadOnly Property EsDiaDeActualizacion As Boolean
        Get
            Return False
        End Get
    End Property

    Public Sub MostrarActualizcion(ByVal posicion As Point, ByVal tamaño As Size)
    End Sub
End Class

Public Class ComprobarPromocion
    Public Sub New(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal clave As String, ByVal idEquipo As String)
    End Sub

    Public ReadOnly Property HayPromocionActiva As Boolean
        Get
            Return False
        End Get
    End Property

    Public Function EsDiaPromocion(ByVal dia As Date) As Boolean
        Return False
    End Function

    Public Sub MostrarPromocion(ByVal posicion As Point, ByVal tamaño As Size)
    End Sub

    Public Sub BorrarPromocion()
    End Sub
End Class
