Imports System.Data.OleDb
Imports CajaHelpers

Partial Public Class frmOpcionesCaja
    Inherits Form

    ''' <summary>
    ''' Picks a child table and sometimes a parent table from the key in tabla, deletes the rows for
    ''' id from them, and returns a flag taken from constant lookups. SelectClosedSaleClick calls it
    ''' right after SyncCajaOption with the same id and key.
    ''' </summary>
    Private Function ApplyAction(ByVal id As Long, ByVal tabla As String) As Boolean
        ' bien starts from a constant lookup. It is replaced only when a delete below removes more
        ' rows than its threshold. An exception keeps whatever value it had at the moment of the
        ' throw.
        Dim bien As Boolean = CajaHelpers.Constants.GetInt(17720) <> 0
        ' Stays empty when tabla matches none of the four keys. The child delete then runs against
        ' an empty table name.
        Dim Tabla_Hija As String = ""
        ' This default parent is kept for the first two keys. The third and fourth keys replace
        ' it.
        Dim Tabla_Padre As String = EncodedStringTable.DecodeString(20689)
        ' The keys are tested in order, so the first match decides both tables.
        If tabla = EncodedStringTable.DecodeString(11975) Then
            Tabla_Hija = EncodedStringTable.DecodeString(21884)
        ElseIf tabla = EncodedStringTable.DecodeString(10234) Then
            Tabla_Hija = EncodedStringTable.DecodeString(13074)
        ElseIf tabla = EncodedStringTable.DecodeString(11960) Then
            Tabla_Hija = EncodedStringTable.DecodeString(21925)
            Tabla_Padre = EncodedStringTable.DecodeString(21958)
        ElseIf tabla = EncodedStringTable.DecodeString(20813) Then
            Tabla_Hija = EncodedStringTable.DecodeString(21981)
            Tabla_Padre = EncodedStringTable.DecodeString(20851)
        End If
        Try
            ' Tabla_Hija equals this string only after the second key's branch set it, so the
            ' logging step runs for that key alone.
            If Tabla_Hija = EncodedStringTable.DecodeString(13074) Then
                ' The id is appended straight to the query text.
                Dim dr = AppState.Database.ConsultaBD(EncodedStringTable.DecodeString(22010) & id)
                Try
                ' At most one row is read. When no row comes back, nothing is logged, but the
                ' deletes below still run.
                If dr.Read Then
                    ' texto grows by the same pattern for each column: a prefix string, the column
                    ' value, then the shared separator string. A DBNull column gets a fixed
                    ' fallback string instead of its value.
                    Dim texto = EncodedStringTable.DecodeString(22103) & id & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(12805) & dr(EncodedStringTable.DecodeString(22118)) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22129) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22146))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(22146))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22161) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22176))), EncodedStringTable.DecodeString(22189), dr(EncodedStringTable.DecodeString(22176))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22202) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22223))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(22223))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22242) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22253))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(22253))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22262) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22305))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(22305))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22346) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22379))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(22379))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22410) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(8819))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(8819))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(21229) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(21248))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(21248))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22423) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22452))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(22452))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(21317) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(21338))), EncodedStringTable.DecodeString(1313), dr(EncodedStringTable.DecodeString(21338))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22479) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22498))), EncodedStringTable.DecodeString(2926), dr(EncodedStringTable.DecodeString(22498))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(6039) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22515))), EncodedStringTable.DecodeString(6085), dr(EncodedStringTable.DecodeString(22515))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22532) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22567))), EncodedStringTable.DecodeString(10905), dr(EncodedStringTable.DecodeString(22567))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22600) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22629))), EncodedStringTable.DecodeString(10910), dr(EncodedStringTable.DecodeString(22629))) & EncodedStringTable.DecodeString(3434)
                    ' Unlike the other columns, a DBNull here falls back to another column of the
                    ' same row rather than to a fixed string.
                    texto = texto & EncodedStringTable.DecodeString(22656) & IIf(IsDBNull(dr(EncodedStringTable.DecodeString(22691))), dr(EncodedStringTable.DecodeString(22118)), dr(EncodedStringTable.DecodeString(22691))) & EncodedStringTable.DecodeString(3434)
                    texto = texto & EncodedStringTable.DecodeString(22724) & DateTime.Now.ToString(EncodedStringTable.DecodeString(22749)) & EncodedStringTable.DecodeString(3434)
                    ' The finished text goes to a local table before any delete, so the record is
                    ' written even if the deletes later fail.
                    AppState.Database.Insert_BD_Local(EncodedStringTable.DecodeString(22770), texto, "")
                    ' The incident carries the employee code twice and the id joined with a column
                    ' of the read row.
                    AppState.Database.GenerarIncidencia(EncodedStringTable.DecodeString(22827), EncodedStringTable.DecodeString(22868) & _empleado.codigo, "", "", CajaHelpers.Constants.GetInt(17764), _empleado.codigo, EncodedStringTable.DecodeString(22897) & id & EncodedStringTable.DecodeString(22926) & dr(EncodedStringTable.DecodeString(8819)))
                End If
                Finally
                ' The reader is closed even when building or logging throws. The exception then
                ' reaches the outer Catch and skips the deletes.
                dr.Close()
                End Try
            End If
            ' The child rows are deleted by id. Only when the count returned exceeds the constant
            ' threshold does a parent delete run or bien change.
            If AppState.Database.Delete_BD_Local(Tabla_Hija, EncodedStringTable.DecodeString(22961) & id) > CajaHelpers.Constants.GetInt(17768) Then
                If tabla = EncodedStringTable.DecodeString(11960) Then
                    ' The third key deletes from a fixed table with its own condition and ignores
                    ' Tabla_Padre.
                    If AppState.Database.Delete_BD_Local(EncodedStringTable.DecodeString(22980), EncodedStringTable.DecodeString(23029) & id) > CajaHelpers.Constants.GetInt(17780) Then bien = CajaHelpers.Constants.GetInt(17784) <> 0
                ElseIf tabla <> EncodedStringTable.DecodeString(11975) Then
                    ' Every other key except the first deletes from a fixed table, with
                    ' Tabla_Padre placed in front of the id condition.
                    If AppState.Database.Delete_BD_Local(EncodedStringTable.DecodeString(23054), Tabla_Padre & EncodedStringTable.DecodeString(23101) & id) > CajaHelpers.Constants.GetInt(17796) Then bien = CajaHelpers.Constants.GetInt(17800) <> 0
                Else
                    ' The first key has no parent delete. Removing the child rows is enough to set
                    ' bien.
                    bien = CajaHelpers.Constants.GetInt(17804) <> 0
                End If
            End If
        Catch ex As Exception
        End Try
        ' Any exception inside the Try is caught and discarded, so the caller always gets a value
        ' and never an error.
        Return bien
    End Function

End Class
