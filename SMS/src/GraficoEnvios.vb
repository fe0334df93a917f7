' Rebuilds one year's monthly send counts in the grafico_envio table for charting. The cb wrapper
' reads envio through the caller's connection, and cbg writes grafico_envio through the shared
' one. CrearGrafico clears the ENVIOS rows, adds twelve zero rows, fills them from a grouped
' query, saves them, then inserts the title row.
Imports System.Data.OleDb
Imports System.Web.UI
Imports ConexionBD


Public Class GraficoEnvios

    Private titulo As String
    Private cb As ConexionBD.ConexionBD
    Private cbg As ConexionBD.ConexionBD
    Private anyo As Integer

    Public Sub New(ByVal con As OleDbConnection, ByVal _titulo As String, _anyo As Integer)
        cb = New ConexionBD.ConexionBD(con, -1L, -1)
        cbg = New ConexionBD.ConexionBD(App.DatabaseHelpers.SharedConnection, -1L, -1)
        titulo = _titulo
        anyo = _anyo

    End Sub


    Public Sub CrearGrafico()
        Dim sqlCons As String

        ' Only months with at least one send come back, ordered from 1 to 12.
        sqlCons = "SELECT COUNT(idenvio) as total, MONTH(fechaEnvio) as mes  FROM envio WHERE YEAR(fechaEnvio) = " & anyo &
                   " GROUP BY  MONTH(fechaEnvio) ORDER BY  MONTH(fechaEnvio) ASC "

        cbg.GrabacionBD("Delete FROM grafico_envio Where nombre = 'ENVIOS'")

        Dim dr As DataTableReader
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("Select * From grafico_envio ", App.DatabaseHelpers.SharedConnection)
        Dim generador As New OleDbCommandBuilder(da)
        da.InsertCommand = generador.GetInsertCommand(True)
        Dim filasLeidas As Integer
        Dim fila As DataRow
        Dim numFilasAfectadas As Integer

        filasLeidas = da.Fill(dt)
        ' Zero rows keep months with no sends in the chart; real counts then replace the zero
        ' in that month's row.
        For mes As Integer = 1 To 12
            fila = dt.NewRow
            fila("nombre") = "ENVIOS"
            fila("total") = 0
            fila("mes") = MonthName(mes, False)
            dt.Rows.Add(fila)
        Next
        ' The counts come from the constructor's connection.
        dr = Me.cb.ConsultaBD_DataTableReader(sqlCons)
        While dr.Read()
            ' Month rows start after the filasLeidas rows loaded by Fill, so month 3 with 5 rows
            ' loaded lands at index 5 + 3 - 1 = 7.
            fila = dt.Rows(filasLeidas + CInt(dr("mes")) - 1)
            fila("total") = dr("total")
            fila("mes") = MonthName(dr("mes"), False)
        End While

        ' Rows loaded by Fill stay unchanged, so Update issues inserts only for the twelve added
        ' month rows.
        da.Update(dt)

        numFilasAfectadas = cbg.GrabacionBD("INSERT INTO grafico_envio VALUES('" & Replace(titulo, "'", "''") & "')")

    End Sub

End Class
