Imports ConexionBD
Imports System.Data.OleDb
Imports System.Net.Mail
Imports ConexionBD.ConexionBD
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Utilidades

Partial Public Module Principal

    ''' <summary>
    ''' Sets the date format for each copied record, so it must be set before CopiarRegistrosLocal
    ''' runs.
    ''' </summary>
    Friend formatoFechaRegistro As String

#Region "Aplicación POS"

    Private Function CopiarRegistrosLocal(ByVal tabla As String,
                                          ByVal conexion As ConexionBD.ConexionBD, ByVal idOrigen As Long,
                                          ByVal idDestino As Long, ByVal fecha As DateTime) As Boolean
        Dim resultado As Boolean = 0

        Dim tablaOrigen As String = ""
        ' Any tabla value other than "crm_facturas" keeps these vehicle defaults.
        Dim tablaDestino As String = "crm_vehiculos"
        Dim campoId As String = "id_vehiculo"

        If tabla = "crm_facturas" Then
            tablaOrigen = "crm_facturas"
            tablaDestino = "crm_facturas"
            campoId = "id_factura"
        End If

        Try
            Dim lector As DataTableReader
            Dim consulta As String = "" & tablaOrigen & "" & idOrigen
            ' The store filter is added only when a client filter is also present, so tienda alone
            ' does not narrow the query.
            If conexion.idCliente > 0 Then
                consulta &= "" & conexion.idCliente
                If conexion.tienda > 0 Then consulta &= "" & conexion.tienda
            End If
            lector = conexion.ConsultaBD_DataTableReader(consulta)

            ' Each source row gives one insert, so three matching rows produce three copies, all
            ' tagged with idDestino and the same fecha.
            While lector.Read
                Dim insercion As String = "" & idDestino & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                insercion = insercion & "" & lector("") & ""
                ' The destination table name, the source id and the id field name go into each
                ' record, which links the copy back to its origin.
                insercion = insercion & tablaDestino & "" & idOrigen & ""
                insercion = insercion & campoId & "" & fecha.ToString(formatoFechaRegistro) & ""
                insercion = insercion & "" & c8d1788b462b85458cd7c4bba34029de2(conexion, CStr(lector("")), CInt(lector(""))) & ""
                ' The returned row count is not checked. An exception on any row ends the loop,
                ' and earlier inserts stay in place.
                Dim filas As Integer = conexion.Insert_BD_Local("", insercion, "")
            End While
        Catch ex As Exception
            resultado = 1
        End Try
        Return resultado
    End Function

#End Region

End Module
