' Copies the line rows of one record onto another in the local database. Copiar_Lineas reads the
' source rows, inserts a matching row for the destination stamped with the caller's timestamp and,
' depending on Tipo_, may lower stock and queue a print record. The module fields below must be
' set before it is called.
Imports System.Data
Imports System.Data.SqlClient
Imports Redimensionar.Redimensionar
Imports ConexionBD.ConexionBD
Imports PanelTactil.PanelTactil
Imports PermisosEmpleado.PermisosEmpleado
Imports System.Drawing.Printing
Imports ImpresionVentas.ImpresionVentas
Imports Ventas.ClsPrevision
Imports Ventas.ClsVale
Imports Aseguradoras.ClsAseguradoras

Partial Public Module Principal

    ''' <summary>
    ''' When True, each stock deduction also inserts a print record.
    ''' </summary>
    Friend imprimir As Boolean
    ''' <summary>
    ''' Supplies the employee code on print records; if it is Nothing while imprimir is True,
    ''' reading codigo throws and the copy returns False.
    ''' </summary>
    Friend permisos_empleado As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Format string used to write the timestamp into the insert statements.
    ''' </summary>
    Friend fecha_hora_SQL As String

    ''' <summary>
    ''' Returns True when every row was handled; any exception ends the loop and returns False, and
    ''' rows already inserted stay in place.
    ''' </summary>
    Private Function Copiar_Lineas(ByVal Tipo_ As String, ByVal BD_local As ConexionBD.ConexionBD, ByVal id_origen As Long, ByVal id_destino As Long, ByVal Fecha_hora As DateTime) As Boolean
        Dim Resultado As Boolean = True

        Dim Campo_Origen As String = ""
        Dim Campo_Destino As String = ""
        Dim Campo_Fecha As String = ""

        If Tipo_ = "" Then
            Campo_Origen = ""
            Campo_Destino = ""
            Campo_Fecha = ""
        End If

        Try
            Dim dtr As DataTableReader
            Dim Sql_Consulta As String = "" & Campo_Origen & "" & id_origen
            ' The client filter is added only for a positive idCliente, and the store filter only
            ' inside it, so a store without a client is ignored.
            If BD_local.idCliente > 0 Then
                Sql_Consulta = Sql_Consulta & "" & BD_local.idCliente
                If BD_local.tienda > 0 Then Sql_Consulta = Sql_Consulta & "" & BD_local.tienda
            End If
            dtr = BD_local.ConsultaBD_DataTableReader(Sql_Consulta)
            ' One insert per source row; with no rows nothing is written and the result is still
            ' True.
            While dtr.Read()
                Dim Sql As String = "" & id_destino & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & "" & dtr("") & ""
                Sql = Sql & Campo_Destino & "" & id_origen & ""
                ' Uses the caller's timestamp, unlike the print record below, which takes the
                ' current date.
                Sql = Sql & Campo_Fecha & "" & Fecha_hora.ToString(fecha_hora_SQL) & ""
                Dim Filas As Integer = BD_local.Insert_BD_Local("", Sql, "")

                If Tipo_ <> "" Then
                    If dtr("") = "" Then
                        Dim Stock As Double = ObtenerStock(BD_local, CLng(dtr("")))
                        ' Stores current stock minus the row's value, e.g. stock 10 and a row
                        ' value of 3 store 7; nothing stops a negative result.
                        BD_local.Update_BD_Local("", "" & (Stock - dtr("")) & "", "" & dtr(""))

                        If imprimir = True Then
                            Sql = ""
                            Sql = Sql & "" & dtr("") & ""
                            Sql = Sql & "" & dtr("") & ""
                            Sql = Sql & "" & dtr("") & ""
                            ' ToShortDateString follows the current culture, not fecha_hora_SQL.
                            Sql = Sql & "" & Date.Now.ToShortDateString() & ""
                            Sql = Sql & "" & id_destino & ""
                            Sql = Sql & "" & permisos_empleado.codigo & ""
                            Sql &= ""
                            Sql &= ""
                            Dim Filas_Impresion As Integer = BD_local.Insert_BD_Local("", Sql, "")
                        End If
                    End If
                End If
            End While
        Catch ex As Exception
            Resultado = False
        End Try

        Return Resultado
    End Function

End Module
