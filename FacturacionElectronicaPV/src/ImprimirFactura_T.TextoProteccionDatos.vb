' Runs one shared query through BD twice: one function reports whether it returns any row, the
' other returns that first row's Texto value.
Partial Public Class ImprimirFactura_T

    Dim BD As ConexionNet



    Public Function MostarTextoProteccionDatos() As Boolean
        Dim Mostar As Boolean = False
        Dim Sql As String = SQL_SELECT_TXT_PRO_DATOS

        Dim dtbRow = BD.ConsultaBD_DataTableReader(Sql)
        If dtbRow.Read Then
            Mostar = True
        End If
        dtbRow.Close()
        Return Mostar
    End Function

    Public Function ObtenerTextoProteccionDatos() As String
        Dim Texto As String = ""
        Dim Sql As String = SQL_SELECT_TXT_PRO_DATOS

        Dim dtbRow = BD.ConsultaBD_DataTableReader(Sql)
        If dtbRow.Read Then
            ' A NULL Texto, or no row at all, yields an empty string rather than Nothing.
            Texto = IIf(IsDBNull(dtbRow.Item("Texto")), "", dtbRow.Item("Texto"))
        End If
        dtbRow.Close()
        Return Texto
    End Function

End Class
