' Loads invoice records for the date range between dpDesde and dpHasta into grid_Facturas. Both
' routines follow the same path: they build query text in the shared field consulta, read it
' through bd.ConsultaBD_DataTableReader, and append one grid row per record, turning database
' nulls into empty text or zero. They then call calculo_totales, center most column headers, and
' reset a state cell on every row. Neither routine clears the grid first, so running both leaves
' both sets of rows in it.
Imports FacturacionElectronicaPV.A.Cadenas

Partial Public Class frmEnvioFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the query text for the current load. Each routine rebuilds it from scratch, so its
    ''' value is only meaningful during one call.
    ''' </summary>
    Private consulta As String
    ''' <summary>
    ''' Format string for both picker dates. It must be set before either routine runs, because it
    ''' decides how the dates appear inside the query.
    ''' </summary>
    Friend formatoFecha As String


    Private Sub rellenarGrid()
        ' The start date goes before C(70331) and the end date before C(70346). Swapping the
        ' pickers would change the range the query asks for.
        consulta = C(233570) & Format(dpDesde.Value, formatoFecha) & C(70331) & Format(dpHasta.Value, formatoFecha) & C(70346)
        consulta = consulta & C(70398)

        Dim registro As DataTableReader

        registro = bd.ConsultaBD_DataTableReader(consulta)

        Dim Fila As Integer

        Dim codigoCompleto As String

        While registro.Read

            ' Rows.Add returns the new row's index. For example, with three rows already present
            ' it returns 3, and that index addresses this record's cells.
            Fila = grid_Facturas.Rows.Add()
            ' This column is copied without a DBNull check, so a null here lands in the cell as
            ' DBNull.Value rather than as empty text.
            grid_Facturas.Rows(Fila).Cells(C(82606)).Value = registro(C(82606))
            grid_Facturas.Rows(Fila).Cells(C(70579)).Value = IIf(IsDBNull(registro(C(70579))), "", registro(C(70579)))
            grid_Facturas.Rows(Fila).Cells(C(151651)).Value = IIf(IsDBNull(registro(C(151651))), "", registro(C(151651)))
            grid_Facturas.Rows(Fila).Cells(C(151672)).Value = IIf(IsDBNull(registro(C(151672))), "", registro(C(151672)))
            codigoCompleto = IIf(IsDBNull(registro(C(70600))), "", registro(C(70600)))
            grid_Facturas.Rows(Fila).Cells(C(70600)).Value = codigoCompleto
            grid_Facturas.Rows(Fila).Cells(C(124630)).Value = IIf(IsDBNull(registro(C(124630))), "", registro(C(124630)))
            grid_Facturas.Rows(Fila).Cells(C(88134)).Value = IIf(IsDBNull(registro(C(88134))), "", registro(C(88134)))
            grid_Facturas.Rows(Fila).Cells(C(37289)).Value = IIf(IsDBNull(registro(C(37289))), "", registro(C(37289)))

            ' Numeric columns default to 0 on null, while the text columns above default to an
            ' empty string.
            grid_Facturas.Rows(Fila).Cells(C(34806)).Value = IIf(IsDBNull(
                                                               registro(C(34806))), 0, registro(C(34806)))
            grid_Facturas.Rows(Fila).Cells(C(102990)).Value = IIf(IsDBNull(
                                                               registro(C(102990))), 0, registro(C(102990)))
            ' This routine writes C(84839) into this cell, and the cloud routine writes C(83626).
            ' The cell therefore records which routine added the row.
            grid_Facturas.Rows(Fila).Cells(C(177450)).Value = C(84839)
            ' Visibility is set inside the loop, so when the query returns no records these two
            ' columns keep whatever visibility they already had.
            grid_Facturas.Columns(C(82606)).Visible = True
            grid_Facturas.Columns(C(177845)).Visible = False
        End While
        registro.Close()

        ' Called only after the reader is closed and every record is in the grid.
        calculo_totales()

        Dim TOTALIMPORTE As Double = 0
        Dim TOTALIVA As Double = 0

        For Each column As DataGridViewColumn In grid_Facturas.Columns

            ' These four columns keep their existing header alignment; every other header is
            ' centered.
            If grid_Facturas.Columns(C(70579)).Index = column.Index Or grid_Facturas.Columns(C(151672)).Index = column.Index Or grid_Facturas.Columns(C(70600)).Index = column.Index Or grid_Facturas.Columns(C(37289)).Index = column.Index Then
            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If

        Next


        ' Every row in the grid is reset, including rows left from an earlier load, not just the
        ' ones added above.
        For Each Row As DataGridViewRow In grid_Facturas.Rows
            'pautamos el estado inicial
            Row.Cells(C(234908)).Value = C(468)
        Next
    End Sub

#Region "nube"
    Private Sub rellenarGridNube()

        ' Three tests use lower case and two use upper case. A match on any one of them selects
        ' the first query text, otherwise the second is used.
        If tipo_programa.ToLower.Contains(C(82499)) Or tipo_programa.ToLower.Contains(C(82520)) Or tipo_programa.ToLower.Contains(C(82537)) Or tipo_programa.ToUpper.Contains(C(77877)) Or tipo_programa.ToUpper.Contains(C(47656)) Then
            consulta = C(234921) & Format(dpDesde.Value, formatoFecha) & C(70331) & Format(dpHasta.Value, formatoFecha) & C(70346)
        Else
            consulta = C(236499) & Format(dpDesde.Value, formatoFecha) & C(70331) & Format(dpHasta.Value, formatoFecha) & C(70346)
        End If
        ' The suffix differs from the one used in rellenarGrid.
        consulta = consulta & C(76546)

        Dim registro As DataTableReader

        registro = bd.ConsultaBD_DataTableReader(consulta)

        Dim Fila As Integer

        Dim codigoCompleto As String

        While registro.Read

            Fila = grid_Facturas.Rows.Add()
            grid_Facturas.Rows(Fila).Cells(C(82606)).Value = registro(C(82606))
            grid_Facturas.Rows(Fila).Cells(C(70579)).Value = IIf(IsDBNull(registro(C(70579))), "", registro(C(70579)))
            grid_Facturas.Rows(Fila).Cells(C(151651)).Value = IIf(IsDBNull(registro(C(151651))), "", registro(C(151651)))
            grid_Facturas.Rows(Fila).Cells(C(151672)).Value = IIf(IsDBNull(registro(C(151672))), "", registro(C(151672)))
            codigoCompleto = IIf(IsDBNull(registro(C(70600))), "", registro(C(70600)))

            ' Light cyan tints rows from this routine, so they stand apart from rows added by
            ' rellenarGrid.
            grid_Facturas.Rows(Fila).DefaultCellStyle.BackColor = Color.LightCyan
            grid_Facturas.Rows(Fila).Cells(C(70600)).Value = codigoCompleto
            grid_Facturas.Rows(Fila).Cells(C(124630)).Value = IIf(IsDBNull(registro(C(124630))), "", registro(C(124630)))
            grid_Facturas.Rows(Fila).Cells(C(88134)).Value = IIf(IsDBNull(registro(C(88134))), "", registro(C(88134)))
            grid_Facturas.Rows(Fila).Cells(C(37289)).Value = IIf(IsDBNull(registro(C(37289))), "", registro(C(37289)))

            grid_Facturas.Rows(Fila).Cells(C(34806)).Value = IIf(IsDBNull(
                                                               registro(C(34806))), 0, registro(C(34806)))
            grid_Facturas.Rows(Fila).Cells(C(102990)).Value = IIf(IsDBNull(
                                                               registro(C(102990))), 0, registro(C(102990)))
            grid_Facturas.Rows(Fila).Cells(C(177450)).Value = C(83626)
            grid_Facturas.Columns(C(82606)).Visible = True
            grid_Facturas.Columns(C(177845)).Visible = False
        End While
        registro.Close()

        calculo_totales()

        Dim TOTALIMPORTE As Double = 0
        Dim TOTALIVA As Double = 0

        For Each column As DataGridViewColumn In grid_Facturas.Columns

            If grid_Facturas.Columns(C(70579)).Index = column.Index Or grid_Facturas.Columns(C(151672)).Index = column.Index Or grid_Facturas.Columns(C(70600)).Index = column.Index Or grid_Facturas.Columns(C(37289)).Index = column.Index Then
            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If

        Next


        ' As in rellenarGrid, the state cell is reset for all rows, so a cloud load also resets
        ' rows already loaded by the other routine.
        For Each Row As DataGridViewRow In grid_Facturas.Rows
            'pautamos el estado inicial
            Row.Cells(C(234908)).Value = C(468)
        Next
    End Sub
#End Region

End Class
