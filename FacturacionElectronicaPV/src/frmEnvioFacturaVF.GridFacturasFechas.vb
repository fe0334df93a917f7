' Fills the invoice grid from database queries built around the dpDesde and dpHasta date range.
' TieneDobleNumeracion runs one query and raises the dobleNumeracion flag when that query returns
' any row. Both grid loaders build SQL text from ValorDefecto fragments, choose a fragment and
' date format by Principal.bdGarravio, and copy the result row by row into grid_Facturas, turning
' database nulls into empty text or zero. Each loader then calls buscarColumnasConDecimales and
' restyles the headers. formatoFechaGrid is shared: a loader may overwrite it, and any later
' loader reuses whatever it then holds.
Option Explicit On

Partial Public Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searched without regard to case by cargarGridFacturasFechasPorUsuario to choose which query
    ''' it builds.
    ''' </summary>
    Private c43eaf6be8e833062c6cc0ac74d442551 As String
    ''' <summary>
    ''' Holds the last SQL text built; each loader starts it afresh before adding the date range.
    ''' </summary>
    Private sqlGrid As String
    ''' <summary>
    ''' Date format for the dpDesde and dpHasta values placed into the SQL. Only the bdGarravio
    ''' branches assign it; other branches use its current value.
    ''' </summary>
    Friend formatoFechaGrid As String
    Private dobleNumeracion As Boolean

    ''' <summary>
    ''' Only the existence of a result row matters. An empty result leaves dobleNumeracion as it
    ''' was, since nothing here sets it back to False.
    ''' </summary>
    Public Sub TieneDobleNumeracion()
        Dim dtr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(ValorDefecto(152748))
        If dtr.Read = True Then
            dobleNumeracion = True
        End If
        dtr.Close()
    End Sub


    ''' <summary>
    ''' Selecciona los albaranes facturados
    ''' </summary>
    Private Sub cargarGridFacturasFechas()
        ' Assigning rather than appending discards any query text left by an earlier call.
        sqlGrid = ValorDefecto(247274)

        If Principal.bdGarravio = True Then
            formatoFechaGrid = ValorDefecto(77291)
            ' The query is built in this order: base text, branch fragment, formatted dpDesde,
            ' fragment 70331, formatted dpHasta, fragment 70346. The two dates sit between fixed
            ' fragments in that order.
            sqlGrid = sqlGrid + ValorDefecto(198130) + Format(dpDesde.Value, formatoFechaGrid) + ValorDefecto(70331) + Format(dpHasta.Value, formatoFechaGrid) + ValorDefecto(70346)
        Else
            ' Same shape as the bdGarravio branch, but with another fragment and the
            ' formatoFechaGrid value already set.
            sqlGrid = sqlGrid + ValorDefecto(198300) + Format(dpDesde.Value, formatoFechaGrid) + ValorDefecto(70331) + Format(dpHasta.Value, formatoFechaGrid) + ValorDefecto(70346)
        End If

        ' Tail fragment added after the date range; the per-user loader uses a different tail.
        sqlGrid = sqlGrid + ValorDefecto(70398)

        Dim rd As DataTableReader

        rd = Principal.bd.ConsultaBD_DataTableReader(sqlGrid)

        Dim pos As Integer

        ' Rows are appended to whatever grid_Facturas already holds. Nothing here clears the grid,
        ' so each call adds another set of rows.
        While rd.Read = True
            pos = grid_Facturas.Rows.Add()
            ' This column is copied unchanged. The cells below replace database nulls with empty
            ' text, or with 0 in the last two value columns.
            grid_Facturas.Rows(pos).Cells(ValorDefecto(82606)).Value = rd(ValorDefecto(82606))

            grid_Facturas.Rows(pos).Cells(ValorDefecto(70579)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(70579))), "", rd.Item(ValorDefecto(70579)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(151651)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(151651))), "", rd.Item(ValorDefecto(151651)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(151672)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(151672))), "", rd.Item(ValorDefecto(151672)))

            Dim strNReduccion As String = IIf(IsDBNull(rd.Item(ValorDefecto(70600))), "", rd.Item(ValorDefecto(70600)))

            grid_Facturas.Rows(pos).Cells(ValorDefecto(70600)).Value = strNReduccion
            grid_Facturas.Rows(pos).Cells(ValorDefecto(124630)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(124630))), "", rd.Item(ValorDefecto(124630)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(88134)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(88134))), "", rd.Item(ValorDefecto(88134)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(37289)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(37289))), "", rd.Item(ValorDefecto(37289)))

            grid_Facturas.Rows(pos).Cells(ValorDefecto(34806)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(34806))), 0, rd.Item(ValorDefecto(34806)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(102990)).Value = IIf(IsDBNull(rd.Item(ValorDefecto(102990))), 0, rd.Item(ValorDefecto(102990)))
            ' A fixed marker for rows from this loader; cargarGridFacturasFechasPorUsuario writes
            ' a different value into the same column.
            grid_Facturas.Rows(pos).Cells(ValorDefecto(177450)).Value = ValorDefecto(84839)

            ' Set inside the loop, so an empty result leaves column visibility untouched.
            grid_Facturas.Columns(ValorDefecto(82606)).Visible = True
            grid_Facturas.Columns(ValorDefecto(177845)).Visible = False

        End While

        rd.Close()

        ' Called only after every row is loaded, so it sees the full result.
        buscarColumnasConDecimales()

        'Centramos la informacion de las cabeceras
        'Recorre cada columna del grid grid_Facturas de listado
        Dim column As DataGridViewColumn
        Dim contador, contador1 As Double
        contador = 0
        contador1 = 0
        ' Four text columns keep their header alignment; every other header is centred.
        For Each column In grid_Facturas.Columns
            If grid_Facturas.Columns(ValorDefecto(70579)).Index = column.Index Or _
                grid_Facturas.Columns(ValorDefecto(151672)).Index = column.Index Or _
                grid_Facturas.Columns(ValorDefecto(70600)).Index = column.Index Or _
                grid_Facturas.Columns(ValorDefecto(37289)).Index = column.Index Then
                'Do nothing
            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next
        ' Covers every row in the grid, including rows from earlier calls, and writes one fixed
        ' value into the same cell of each.
        For Each row As DataGridViewRow In grid_Facturas.Rows
            row.Cells(ValorDefecto(234908)).Value = ValorDefecto(468)
        Next

    End Sub

    ''' <summary>
    ''' Loads invoices for the date range into grid_Facturas, tinting each added row, with a query
    ''' chosen from the text held in c43eaf6be8e833062c6cc0ac74d442551.
    ''' </summary>
    Private Sub cargarGridFacturasFechasPorUsuario()
        ' Three lowercase tests and two uppercase tests; any single match selects the query that
        ' is split by bdGarravio.
        If c43eaf6be8e833062c6cc0ac74d442551.ToLower.Contains(ValorDefecto(82499)) _
            Or c43eaf6be8e833062c6cc0ac74d442551.ToLower.Contains(ValorDefecto(82520)) _
            Or c43eaf6be8e833062c6cc0ac74d442551.ToLower.Contains(ValorDefecto(82537)) _
            Or c43eaf6be8e833062c6cc0ac74d442551.ToUpper.Contains(ValorDefecto(77877)) Or c43eaf6be8e833062c6cc0ac74d442551.ToUpper.Contains(ValorDefecto(47656)) Then

            sqlGrid = ValorDefecto(248532)

            If Principal.bdGarravio = True Then
                formatoFechaGrid = ValorDefecto(77291)
                sqlGrid = sqlGrid + ValorDefecto(200205) + Format(dpDesde.Value, formatoFechaGrid) + ValorDefecto(70331) + Format(dpHasta.Value, formatoFechaGrid) + ValorDefecto(70346)
            Else
                sqlGrid = sqlGrid + ValorDefecto(200399) + Format(dpDesde.Value, formatoFechaGrid) + ValorDefecto(70331) + Format(dpHasta.Value, formatoFechaGrid) + ValorDefecto(70346)
            End If
        Else
            ' With no match, one fragment is used whatever bdGarravio says, and formatoFechaGrid
            ' keeps its current value.
            sqlGrid = ValorDefecto(236499) + Format(dpDesde.Value, formatoFechaGrid) + ValorDefecto(70331) + Format(dpHasta.Value, formatoFechaGrid) + ValorDefecto(70346)
        End If

        ' Tail fragment differs from the one in cargarGridFacturasFechas.
        sqlGrid = sqlGrid + ValorDefecto(76546)

        Dim rd1 As DataTableReader
        rd1 = Principal.bd.ConsultaBD_DataTableReader(sqlGrid)

        Dim pos As Integer

        ' Appends rows like the other loader; calling both adds both result sets to the same grid.
        While rd1.Read = True
            pos = grid_Facturas.Rows.Add()
            grid_Facturas.Rows(pos).Cells(ValorDefecto(82606)).Value = rd1(ValorDefecto(82606))

            grid_Facturas.Rows(pos).Cells(ValorDefecto(70579)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(70579))), "", rd1.Item(ValorDefecto(70579)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(151651)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(151651))), "", rd1.Item(ValorDefecto(151651)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(151672)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(151672))), "", rd1.Item(ValorDefecto(151672)))

            Dim strNReduccion As String = IIf(IsDBNull(rd1.Item(ValorDefecto(70600))), "", rd1.Item(ValorDefecto(70600)))

            ' The LightCyan background visually separates these rows from rows added by
            ' cargarGridFacturasFechas.
            grid_Facturas.Rows(pos).DefaultCellStyle.BackColor = Color.LightCyan

            grid_Facturas.Rows(pos).Cells(ValorDefecto(70600)).Value = strNReduccion
            grid_Facturas.Rows(pos).Cells(ValorDefecto(124630)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(124630))), "", rd1.Item(ValorDefecto(124630)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(88134)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(88134))), "", rd1.Item(ValorDefecto(88134)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(37289)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(37289))), "", rd1.Item(ValorDefecto(37289)))

            grid_Facturas.Rows(pos).Cells(ValorDefecto(34806)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(34806))), 0, rd1.Item(ValorDefecto(34806)))
            grid_Facturas.Rows(pos).Cells(ValorDefecto(102990)).Value = IIf(IsDBNull(rd1.Item(ValorDefecto(102990))), 0, rd1.Item(ValorDefecto(102990)))

            ' A marker value different from the one cargarGridFacturasFechas writes, so the two
            ' row sources can be told apart.
            grid_Facturas.Rows(pos).Cells(ValorDefecto(177450)).Value = ValorDefecto(83626)

            grid_Facturas.Columns(ValorDefecto(82606)).Visible = True
            grid_Facturas.Columns(ValorDefecto(177845)).Visible = False

        End While

        rd1.Close()

        ' Runs once after all rows are loaded, as in the other loader.
        buscarColumnasConDecimales()

        'Centramos la informacion de las cabeceras
        'Recorre cada columna del grid grid_Facturas de listado
        Dim column As DataGridViewColumn
        Dim contador, contador1 As Double
        contador = 0
        contador1 = 0
        For Each column In grid_Facturas.Columns
            If grid_Facturas.Columns(ValorDefecto(70579)).Index = column.Index Or _
                grid_Facturas.Columns(ValorDefecto(151672)).Index = column.Index Or _
                grid_Facturas.Columns(ValorDefecto(70600)).Index = column.Index Or _
                grid_Facturas.Columns(ValorDefecto(37289)).Index = column.Index Then
                'Do nothing
            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next
        ' Overwrites this cell in every grid row, not only the rows this call added.
        For Each row As DataGridViewRow In grid_Facturas.Rows
            row.Cells(ValorDefecto(234908)).Value = ValorDefecto(468)
        Next

    End Sub
End Class
