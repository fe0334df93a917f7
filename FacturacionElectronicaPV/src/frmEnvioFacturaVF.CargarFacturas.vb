' Loads records for the range between dpDesde and dpHasta into grid_Facturas, either row by row
' from a query reader or by binding the grid to a filled DataSet table. The two row-by-row loaders
' build their SQL from stored text fragments and read each record. For each record they ask
' ObtenerDatosFacturaRectificativaTemp_F for the amount and tax figures, then apply shared header
' formatting through FormatearCabeceraGrid. strSQL and formatoFecha are fields shared by all three
' loaders, so a date format set in one call stays in effect for later calls. The row-by-row
' loaders differ mainly in their query fragments and in which of two columns they leave visible.
Imports FacturacionElectronicaPV.FuncionesModificacionFacturas

Partial Public Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilt from scratch at the start of each loader, so it holds only the most recent query
    ''' text.
    ''' </summary>
    Private strSQL As String
    ''' <summary>
    ''' Passed to the amount helper for every row; none of the code here assigns it, so its value
    ''' comes from elsewhere in the class.
    ''' </summary>
    Private modoRectificativa As Boolean
    ''' <summary>
    ''' Date format used when splicing dpDesde and dpHasta into the query text; it is assigned only
    ''' on the bdGarravio branch, and otherwise whatever value it already holds is used.
    ''' </summary>
    Friend formatoFecha As String

    ''' <summary>
    ''' Appends one row per record returned by the range query without clearing the grid's existing
    ''' rows. It makes the column keyed by 82606 visible and hides the one keyed by 177845.
    ''' </summary>
    Private Sub CargarFacturas()

        strSQL = Cadenas.Obtener(250006)

        ' The branches differ only in the fragment placed before the dates; in the Else branch
        ' formatoFecha is not reassigned, so the format from an earlier call or from other code in
        ' the class applies.
        If Principal.bdGarravio = True Then

            'transformamos el formato de la fecha para no tener problemas con la consulta FORMAT
            formatoFecha = Cadenas.Obtener(77291)

            strSQL = strSQL & Cadenas.Obtener(198130) & Format(dpDesde.Value, formatoFecha) & Cadenas.Obtener(70331) & Format(dpHasta.Value, formatoFecha) & Cadenas.Obtener(70346)

        Else

            strSQL = strSQL & Cadenas.Obtener(198300) & Format(dpDesde.Value, formatoFecha) & Cadenas.Obtener(70331) & Format(dpHasta.Value, formatoFecha) & Cadenas.Obtener(70346)
        End If

        strSQL = strSQL & Cadenas.Obtener(70398)

        ' The result is walked once, in query order, and closed after the loop.
        Dim lector As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)

        Dim taxes As Double
        Dim total As Double
        Dim importe As Double
        Dim rowIndex As Integer

        Do While lector.Read

            ' Rows.Add returns the new row's index, which addresses every cell written below.
            rowIndex = grid_Facturas.Rows.Add

            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(82606)).Value = lector(Cadenas.Obtener(82606))
            ' IIf turns a database null into an empty string, so the cell shows blank instead of
            ' DBNull.
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(70579)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(70579))), "", lector(Cadenas.Obtener(70579)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(151651)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(151651))), "", lector(Cadenas.Obtener(151651)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(151672)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(151672))), "", lector(Cadenas.Obtener(151672)))
            Dim Nombre As String = IIf(IsDBNull(lector(Cadenas.Obtener(70600))), "", lector(Cadenas.Obtener(70600)))

            grid_Facturas.Rows(rowIndex).DefaultCellStyle.BackColor = Color.LightYellow
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(70600)).Value = Nombre

            ' Reset for each record so figures from the previous row are not carried into this
            ' call; importe is not reset but is replaced by the helper's return value.
            taxes = 0.0
            total = 0.0
            Dim db As ConexionNet = Principal.bd
            ' The implicit conversion to Long needs a non-null field; a DBNull would fail the
            ' conversion and stop the load.
            Dim identificador As Long = lector(Cadenas.Obtener(73592))

            importe = ObtenerDatosFacturaRectificativaTemp_F(db, identificador, taxes, importe, total, modoRectificativa)

            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(124630)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(124630))), "", lector(Cadenas.Obtener(124630)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(88134)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(88134))), "", lector(Cadenas.Obtener(88134)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(37289)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(37289))), "", lector(Cadenas.Obtener(37289)))

            ' The amount is the helper's return value, and the tax cell takes taxes as it stands
            ' after the call.
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(34806)).Value = importe
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(102990)).Value = taxes
            ' Every row gets the same fixed text in this column.
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(177450)).Value = Cadenas.Obtener(83619)

            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(239755)).Value = lector(Cadenas.Obtener(73592))
            'Asignamos el valor de la columna visible despues porq da error al evaluar
            grid_Facturas.Columns(Cadenas.Obtener(82606)).Visible = True
            grid_Facturas.Columns(Cadenas.Obtener(177845)).Visible = False

        Loop

        lector.Close()
        ' Header styling runs once, after all rows have been added.
        FormatearCabeceraGrid()
        Dim subTotal As Double = 0.0
        Dim impuestos As Double = 0.0
        ' Centres the header of every column except the four compared below, which keep their
        ' default alignment. All four columns must exist, because a missing name makes the lookup
        ' return Nothing and the Index access fail.
        For Each oColumn As DataGridViewColumn In grid_Facturas.Columns
            ' Obviamos las que no son numericas
            If grid_Facturas.Columns(Cadenas.Obtener(70579)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(151672)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(70600)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(37289)).Index = oColumn.Index Then
            Else
                oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

        ' Runs after the loop over the whole grid, so it also sets this cell in rows that were
        ' already present before the call.
        For Each fila As DataGridViewRow In grid_Facturas.Rows
            fila.Cells(Cadenas.Obtener(234908)).Value = Cadenas.Obtener(468)
        Next

    End Sub

    ''' <summary>
    ''' Same flow as CargarFacturas with different query fragments. It also copies the 82606 field
    ''' into the column keyed by 186760 and reverses the visibility pair, hiding the 82606 column
    ''' and showing the 177845 one.
    ''' </summary>
    Private Sub CargarFacturasRectificativas()

        strSQL = Cadenas.Obtener(251376)

        If Principal.bdGarravio = True Then

            'transformamos el formato de la fecha para no tener problemas con la consulta FORMAT
            formatoFecha = Cadenas.Obtener(77291)

            strSQL = strSQL & Cadenas.Obtener(211092) & Format(dpDesde.Value, formatoFecha) & Cadenas.Obtener(70331) & Format(dpHasta.Value, formatoFecha) & Cadenas.Obtener(70346)

        Else

            strSQL = strSQL & Cadenas.Obtener(211260) & Format(dpDesde.Value, formatoFecha) & Cadenas.Obtener(70331) & Format(dpHasta.Value, formatoFecha) & Cadenas.Obtener(70346)

        End If
        ' The closing fragment differs from the one CargarFacturas appends.
        strSQL = strSQL & Cadenas.Obtener(71960)

        Dim lector As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)

        Dim taxes As Double
        Dim total As Double
        Dim importe As Double
        Dim rowIndex As Integer
        Dim db As ConexionNet
        Dim identificador As Long

        Do While lector.Read

            rowIndex = grid_Facturas.Rows.Add

            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(82606)).Value = lector(Cadenas.Obtener(82606))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(186760)).Value = lector(Cadenas.Obtener(82606))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(70579)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(70579))), "", lector(Cadenas.Obtener(70579)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(151651)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(151651))), "", lector(Cadenas.Obtener(151651)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(151672)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(151672))), "", lector(Cadenas.Obtener(151672)))
            Dim Nombre As String = IIf(IsDBNull(lector(Cadenas.Obtener(70600))), "", lector(Cadenas.Obtener(70600)))

            grid_Facturas.Rows(rowIndex).DefaultCellStyle.BackColor = Color.LightYellow

            ' calculamos solo la cabecera
            taxes = 0.0
            total = 0.0
            db = Principal.bd
            ' The same non-null requirement applies as in CargarFacturas.
            identificador = lector(Cadenas.Obtener(73592))

            importe = ObtenerDatosFacturaRectificativaTemp_F(db, identificador, taxes, importe, total, modoRectificativa)


            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(70600)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(70600))), "", lector(Cadenas.Obtener(70600)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(124630)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(124630))), "", lector(Cadenas.Obtener(124630)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(88134)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(88134))), "", lector(Cadenas.Obtener(88134)))
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(37289)).Value = IIf(IsDBNull(lector(Cadenas.Obtener(37289))), "", lector(Cadenas.Obtener(37289)))

            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(34806)).Value = importe
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(102990)).Value = taxes
            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(177450)).Value = Cadenas.Obtener(83619)

            grid_Facturas.Rows(rowIndex).Cells(Cadenas.Obtener(239755)).Value = lector(Cadenas.Obtener(73592))
            'Asignamos el valor de la columna visible despues porq da error al evaluar
            grid_Facturas.Columns(Cadenas.Obtener(82606)).Visible = False
            grid_Facturas.Columns(Cadenas.Obtener(177845)).Visible = True

        Loop

        lector.Close()
        FormatearCabeceraGrid()
        Dim subTotal As Double = 0.0
        Dim impuestos As Double = 0.0
        For Each oColumn As DataGridViewColumn In grid_Facturas.Columns
            ' Obviamos las que no son numericas
            If grid_Facturas.Columns(Cadenas.Obtener(70579)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(151672)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(70600)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(37289)).Index = oColumn.Index Then
            Else
                oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

        For Each fila As DataGridViewRow In grid_Facturas.Rows
            fila.Cells(Cadenas.Obtener(234908)).Value = Cadenas.Obtener(468)
        Next
    End Sub

    ''' <summary>
    ''' Loads by data binding instead of adding rows one by one: the adapter runs the range query
    ''' over Principal.con and fills a table that becomes the grid's DataSource.
    ''' </summary>
    Private Sub CargarFacturasDataSet()
        ' Uses formatoFecha as it currently stands, because this method never sets it.
        strSQL = Cadenas.Obtener(241198) & Format(dpDesde.Value, formatoFecha) & Cadenas.Obtener(70331) & Format(dpHasta.Value, formatoFecha) & Cadenas.Obtener(154532)

        'creamos adaptadores para rellenar el dataSet
        Dim adaptador As New OleDb.OleDbDataAdapter(strSQL, Principal.con)
        ' Reset drops every table in dsFacturas, so Fill recreates the table rather than appending
        ' to old rows.
        dsFacturas.Reset()
        adaptador.Fill(dsFacturas, Cadenas.Obtener(153123)) 'Rellenamos la tabla

        ' While the grid is bound, its rows come from this table, and WinForms rejects Rows.Add on
        ' a bound grid, so the DataSource has to be cleared before the row-by-row loaders can run.
        grid_Facturas.DataSource = dsFacturas.Tables(Cadenas.Obtener(153123)) 'Declaramos la fuente de datos del control

        ' Color de la cabecera
        FormatearCabeceraGrid()

        'GRID
        For Each oColumn As DataGridViewColumn In grid_Facturas.Columns
            ' Obviamos las que no son numericas
            If grid_Facturas.Columns(Cadenas.Obtener(70579)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(151672)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(70600)).Index = oColumn.Index _
                                                    Or grid_Facturas.Columns(Cadenas.Obtener(37289)).Index = oColumn.Index Then
            Else
                ' Follows the same alignment rule as the other loaders; the four named columns
                ' must be present in the filled table.
                oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

    End Sub

End Class
