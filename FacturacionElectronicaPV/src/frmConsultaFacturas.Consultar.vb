Imports System.Data.OleDb

Partial Public Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    Dim sSQL As String
    ''' <summary>
    ''' fechaFormato must be set before either query runs, because it formats both ends of the date
    ''' range inside the # delimiters.
    ''' </summary>
    Friend fechaFormato As String
    ''' <summary>
    ''' Extra filter text, joined to the WHERE clause with AND when it is not empty. It must not be
    ''' Nothing when consultar runs.
    ''' </summary>
    Dim sSQLAux As String


    ''' <summary>
    ''' Adds one grid row per grouped sale between the two pickers without clearing the grid first,
    ''' then derives the shown state, colour and change for each row.
    ''' </summary>
    Private Sub consultar()
        sSQL = "SELECT SUM(Facturas.Total) as Total, Facturas.nombre_cliente, Facturas.TipoDocumento, Facturas.Cedula, Facturas.Email, Facturas.Estado, Facturas.Mensaje_Hacienda, Facturas.Fecha, Facturas.Importe, Facturas.Vuelto, Facturas.Ticket" & _
        " FROM Facturas WHERE Facturas.Fecha BETWEEN #" & Format(dpDesde.Value, fechaFormato) & "# and #" & Format(dpHasta.Value, fechaFormato) & "# "

        If sSQLAux.Length > 0 Then
            sSQL = sSQL & " AND " & sSQLAux & ""
        End If

        ' Clave and Transaccion are grouped but not selected, so sales that differ only in those
        ' fields stay separate rows, each with its own SUM of Total.
        sSQL = sSQL & " GROUP BY Facturas.Clave, Facturas.Ticket, Facturas.Transaccion, Facturas.nombre_cliente, Facturas.TipoDocumento, Facturas.Cedula, Facturas.Email, Facturas.Mensaje_Hacienda, Facturas.Estado, Facturas.Fecha, Facturas.Importe, Facturas.Vuelto, Facturas.Ticket ORDER BY Facturas.Fecha DESC"

        Dim drConsulta As DataTableReader
        drConsulta = bd.ConsultaBD_DataTableReader(sSQL)

        Dim fila As Integer
        Dim Total, total_impuestos As Double
        Dim Importe As Double
        Dim estado As String

        Dim vuelto As Double

        While drConsulta.Read()

            fila = grid_Facturas.Rows.Add()

            ' Importe is read as a number here, with null as 0, for the change calculation. The
            ' Importe cell below shows null as "" instead.
            Importe = CDbl(IIf(IsDBNull(drConsulta.Item("Importe")), 0, drConsulta.Item("Importe")))

            grid_Facturas.Rows(fila).Cells("#").Value = drConsulta.Item("Ticket")
            grid_Facturas.Rows(fila).Cells("ID").Value = drConsulta.Item("Ticket")
            grid_Facturas.Rows(fila).Cells("Cedula").Value = IIf(IsDBNull(drConsulta.Item("Cedula")), "", drConsulta.Item("Cedula"))
            grid_Facturas.Rows(fila).Cells("nombre_cliente").Value = IIf(IsDBNull(drConsulta.Item("nombre_cliente")), "", drConsulta.Item("nombre_cliente"))
            grid_Facturas.Rows(fila).Cells("TipoDocumento").Value = IIf(IsDBNull(drConsulta.Item("TipoDocumento")), "", drConsulta.Item("TipoDocumento"))

            ' Any state containing "confi", in any case, becomes "Recibido" on a light yellow row.
            ' Any other non-empty state keeps its text on a salmon row, and an empty state leaves
            ' the row uncoloured.
            estado = IIf(IsDBNull(drConsulta.Item("Estado")), "", drConsulta.Item("Estado"))

            If estado.Length > 0 Then
                If estado.ToLower.Contains("confi") Then
                    estado = "Recibido"
                    grid_Facturas.Rows(fila).DefaultCellStyle.BackColor = Color.LightYellow
                Else
                    grid_Facturas.Rows(fila).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If

            grid_Facturas.Rows(fila).Cells("Estado").Value = estado

            grid_Facturas.Rows(fila).Cells("Mensaje_Hacienda").Value = IIf(IsDBNull(drConsulta.Item("Mensaje_Hacienda")), "", drConsulta.Item("Mensaje_Hacienda"))

            grid_Facturas.Rows(fila).Cells("Fecha").Value = IIf(IsDBNull(drConsulta.Item("Fecha")), "", drConsulta.Item("Fecha"))
            grid_Facturas.Rows(fila).Cells("Email").Value = IIf(IsDBNull(drConsulta.Item("Email")), "", drConsulta.Item("Email"))

            ' For these program types the stored change is moved towards zero by Importe. Vuelto
            ' -5 with Importe 20 shows 15, and Vuelto 30 with Importe 20 shows 10.
            If tipo_programa.ToLower.Contains("ventas") Or tipo_programa.ToLower.Contains("pos") Or tipo_programa.ToLower.Contains("facil") Then
                vuelto = CDbl(IIf(IsDBNull(drConsulta.Item("Vuelto")), 0, drConsulta.Item("Vuelto")))

                If vuelto < 0 Then
                    grid_Facturas.Rows(fila).Cells("Vuelto").Value = IIf(IsDBNull(drConsulta.Item("Vuelto")), 0, drConsulta.Item("Vuelto")) + Importe
                Else
                    grid_Facturas.Rows(fila).Cells("Vuelto").Value = IIf(IsDBNull(drConsulta.Item("Vuelto")), 0, drConsulta.Item("Vuelto")) - Importe
                End If
            Else
                grid_Facturas.Rows(fila).Cells("Vuelto").Value = IIf(IsDBNull(drConsulta.Item("Vuelto")), 0, drConsulta.Item("Vuelto"))
            End If

            grid_Facturas.Rows(fila).Cells("Total").Value = IIf(IsDBNull(drConsulta.Item("Total")), 0, drConsulta.Item("Total"))
            grid_Facturas.Rows(fila).Cells("Moneda").Value = "CRC"
            grid_Facturas.Rows(fila).Cells("Importe").Value = IIf(IsDBNull(drConsulta.Item("Importe")), "", drConsulta.Item("Importe"))
            ' Runs once per row, so with no rows these visibility settings are not applied.
            grid_Facturas.Columns("#").Visible = False
            grid_Facturas.Columns("Columna1").Visible = True

        End While
        drConsulta.Close()

        centrarColumnas()

        ' Both totals stay at zero, so each label always shows 0.
        Total = 0
        total_impuestos = 0

        lblTotal.Text = total_impuestos
        lblTotalImpuestos.Text = Total


        ' Every header is centred except those of Cedula, TipoDocumento, Estado and Email, and all
        ' four columns must exist.
        For Each column As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns("Cedula").Index = column.Index Or _
                grid_Facturas.Columns("TipoDocumento").Index = column.Index Or _
                grid_Facturas.Columns("Estado").Index = column.Index Or _
                grid_Facturas.Columns("Email").Index = column.Index Then

            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

    End Sub


    ''' <summary>
    ''' Binds every column of every Facturas row in the range directly to the grid; sSQLAux is not
    ''' applied here.
    ''' </summary>
    Private Sub consultar_estricto()
        sSQL = "SELECT Facturas.*" & _
        " FROM Facturas " & _
        " WHERE Facturas.Fecha BETWEEN #" & Format(dpDesde.Value, fechaFormato) & "# and #" & Format(dpHasta.Value, fechaFormato) & "# "

        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sSQL, con)
        ' Reset empties ds before the fill, so the bound table holds only this query's rows. ds
        ' must already be created.
        ds.Reset()
        da.Fill(ds, "Facturas")
        grid_Facturas.DataSource = ds.Tables("Facturas")

        centrarColumnas()

        ' The four named columns must be present in the grid after binding, or the lookup by name
        ' fails.
        For Each column As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns("Cedula").Index = column.Index Or _
                grid_Facturas.Columns("TipoDocumento").Index = column.Index Or _
                grid_Facturas.Columns("Estado").Index = column.Index Or _
                grid_Facturas.Columns("Email").Index = column.Index Then

            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

    End Sub

End Class
