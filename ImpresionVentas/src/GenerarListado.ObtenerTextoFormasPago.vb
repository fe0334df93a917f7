' Reads every payment method name from the forma_pago table through the shared _connection and
' joins them into one lowercase, comma-separated string.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data

Partial Public Class GenerarListado

    Public Function ObtenerTextoFormasPago() As String
        Dim Resultado As String = ""
        Dim Sql As String = "select c_nombre as nombre  from [127.0.0.1].Configuracion.dbo.forma_pago"
        Dim dr As DataTableReader 'Objeto que me devuelve el resultado de la consulta SQL
        dr = _connection.ConsultaBD_DataTableReader(Sql)
        While dr.Read
            If IsDBNull(dr.Item("nombre")) = False Then
                ' Each name gets a trailing ", ", so names "A" and "B" give "a, b, " with the
                ' final separator kept.
                Resultado = Resultado + LCase(dr.Item("nombre")).ToString + ", "
            End If
        End While
        dr.Close()
        ' Empty when the table has no rows or only null names.
        Return Resultado
    End Function
End Class
