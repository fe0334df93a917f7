' Event handlers for the stock movements form. Picking a product in the search dialog stores its
' code in lblNomProducto.Tag, where 0 means no product. cmdStock uses that code to filter the
' current-stock view, shows the result over gridStock and totals the stock column. Clicking a cell
' in gridStock hides every row whose value in that column differs, and cmdDeshacerFiltro shows
' them again. Button4 turns whichever grid is on show into DatosListados records and opens them in
' a chart report.
Imports System.Data.OleDb
Imports System.IO
Imports Globals


Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

#Region "Variables para impresión"
#End Region

    Private Sub cmdBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscar.Click
        Dim f As New frmBuscar
        ' Only an OK result stores the chosen product; the dialog is disposed whatever the result.
        If f.ShowDialog = vbOK Then
            Dim codigo As Long = f._selectedCode
            ' The Tag holds the product code that cmdStock_Click and cmdBuscar_MouseLeave test
            ' against 0.
            lblNomProducto.Tag = codigo
            lblNomProducto.Text = NombreProducto(codigo)
            lblNomProducto.Visible = True
            cmdBuscar.Visible = True
        End If
        f.Dispose()
    End Sub


    Private Function NombreProducto(ByVal codigo As String) As String
        Dim resultado As String = ""
        Dim sql As OleDbDataReader
        ' Val followed by CLng makes the code numeric before it goes into the SQL text, so text
        ' that is not a number becomes 0.
        sql = AppState.Database.ConsultaBD("SELECT * FROM Productos WHERE producto=" & CLng(Val(codigo)))
        ' The name is an empty string when no product row matches or when cProducto is null.
        If sql.Read Then resultado = IIf(IsDBNull(sql("cProducto")), "", sql("cProducto"))
        Return resultado
    End Function

    Private Sub lblNomProducto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNomProducto.MouseMove
        lblNomProducto.Visible = True
        cmdBuscar.Visible = True
    End Sub

    Private Sub cmdBuscar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBuscar.MouseLeave
        ' Relies on Load having set the Tag to 0, so this fires only once a product has been
        ' chosen.
        If lblNomProducto.Tag <> 0 Then
            cmdBuscar.Visible = True
            lblNomProducto.Visible = True
        End If
    End Sub


    Private Sub cmdStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStock.Click
        Dim sql As String = "SELECT * FROM V_Stock_Todas_Tabal_aux"
        ' With no product chosen, every row of the view is listed; "ORDER BY 3" sorts by the
        ' view's third column.
        If lblNomProducto.Tag <> 0 Then sql &= " where producto=" & CLng(lblNomProducto.Tag)
        sql &= " ORDER BY 3"
        Dim dtStockProducto As DataTable = AppState.Database.ConsultaBD_DataTable(sql)
        gridStockActual.DataSource = dtStockProducto
        frStockActual.Location = gridStock.Location
        frStockActual.Size = gridStock.Size
        ' MostrarOcultarDataGrids hides frStockActual and Button4, and the next line makes the
        ' stock panel visible again.
        MostrarOcultarDataGrids()
        frStockActual.Visible = True
        ' Each button in ActiveButtons is disposed, and the list is then emptied so that no
        ' disposed button stays in it.
        For Each cmd As Button In Me.ActiveButtons
            cmd.Visible = True
            cmd.Dispose()
        Next
        Me.ActiveButtons.Clear()

        gridStock.Rows.Clear()
        ' Compute returns DBNull when the table has no rows, so the total falls back to 0. For
        ' example, stock values 3 and 4.5 give 7.5, shown with numDecimales decimals.
        Dim totalizador As Double = IIf(IsDBNull(dtStockProducto.Compute("sum(stock)", "")), 0, dtStockProducto.Compute("sum(stock)", ""))
        txtTotal.Text = FormatNumber(totalizador, numDecimales)

    End Sub

    Private Sub frmMovimientos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' On closing, the form's stored instance is replaced with MovimientosFormHolder.Value.
        _formInstance = MovimientosFormHolder.Value
    End Sub


    Private Sub frmMovimientos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdEntradas.BackColor = Color.FromArgb(213, 255, 192)
        cmdVentas.BackColor = Color.WhiteSmoke
        cmdDevVentas.BackColor = Color.Honeydew
        cmdRegularizaciones.BackColor = Color.AliceBlue
        cmdInventarios.BackColor = Color.Azure
        cmdDevProv.BackColor = Color.GhostWhite
        cmdTraspasos.BackColor = Color.Pink
        cmdDevConsumo.BackColor = Color.LightGray
        cmdBajaConsumo.BackColor = Color.DarkGray
        ' No product chosen yet (the designer leaves a style name in the Tag that the filters compare with 0).
        lblNomProducto.Tag = 0
        CargarDatosIniciales()
        ' The video button takes the help button's place, so both share one spot.
        cmdYoutube.Location = cmdAyuda.Location
        ' For the CAT and EUS labels, both the help button and the video button stay hidden.
        If AppState.DefaultLabel = "CAT" Then
            cmdAyuda.Visible = False
            cmdYoutube.Visible = False
        End If
        If AppState.DefaultLabel = "EUS" Then
            cmdAyuda.Visible = False
            cmdYoutube.Visible = False
        End If
    End Sub
    Private Sub cmdYoutube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYoutube.Click
        Process.Start(My.Resources.linkYoutube)
    End Sub

    Private Sub cmdAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAyuda.Click
        ' The manual path is the startup path, plus dirManual, plus the title with titGestionStock
        ' removed and then lowercased, plus ".pdf". The same expression builds the path that is
        ' opened.
        If (File.Exists(Application.StartupPath & My.Resources.dirManual & LCase(Replace(lblTitulo.Text, My.Resources.titGestionStock, "")) & ".pdf")) Then
            Process.Start(Application.StartupPath & My.Resources.dirManual & LCase(Replace(lblTitulo.Text, My.Resources.titGestionStock, "")) & ".pdf")
        Else
            ' The error message names the expected file name and folder, so the user can see where
            ' the manual should go.
            Dim msg() As String = {My.Resources.msgNoAyuda1 & My.Resources.titGestionStock & ": ", LCase(Replace(lblTitulo.Text, My.Resources.titGestionStock, "")), My.Resources.msgNoAyuda2, Application.StartupPath, My.Resources.dirManual}
            MsgBox(String.Concat(msg), vbCritical, "Ayuda")
        End If
    End Sub

    Private Sub MostrarOcultarDataGrids()
        gridStock.Visible = True
        frStockActual.Visible = False
        Button4.Visible = False
    End Sub


#Region "Operaciones con datagrids - filtros"
    Private Sub gridStock_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridStock.CellClick
        ' Header clicks report -1 and are skipped.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then OcultarRegistros(Convert.ToString(gridStock.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), gridStock.Columns(e.ColumnIndex).Name, Me.gridStock)
    End Sub
    ''' <summary>
    ''' Ocultar registros de un datagrid
    ''' </summary>
    ''' <param name="celda">valor de la celda que no se oculta</param>
    ''' <param name="column">columna por la que se filtra</param>
    ''' <param name="grid">datagrid que se filtra</param>
    Private Sub OcultarRegistros(ByVal celda As String, ByVal column As String, ByVal grid As DataGridView)
        ' Rows that are already hidden stay hidden, so each further click narrows the filter. An
        ' unknown column leaves the rows untouched, but the undo button is still shown.
        If grid.Columns.Contains(column) Then
            For Each fila As DataGridViewRow In grid.Rows
                If IsDBNull(fila.Cells(column).Value) Then
                    fila.Visible = False
                ElseIf fila.Cells(column).Value <> celda Then
                    fila.Visible = False
                End If
            Next
        End If
        ' The undo button fills the gap between the bottom of cmdTraspasos and the top of
        ' gridStock. It is a quarter as wide as cmdTraspasos and sits one of its own widths to the
        ' right of cmdStock.
        Me.cmdDeshacerFiltro.Height = Me.gridStock.Top - (Me.cmdTraspasos.Top + Me.cmdTraspasos.Height)
        Me.cmdDeshacerFiltro.Width = Me.cmdTraspasos.Width / 4
        Me.cmdDeshacerFiltro.Top = Me.cmdTraspasos.Top + Me.cmdTraspasos.Height
        Me.cmdDeshacerFiltro.Left = Me.cmdStock.Left + Me.cmdDeshacerFiltro.Width
        Me.cmdDeshacerFiltro.Visible = True
        grid.ClearSelection()
    End Sub

    Private Sub cmdDeshacerFiltro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeshacerFiltro.Click
        ' Every row is shown again in one step, since the filter never narrows back one level at a
        ' time; the undo button stays visible.
        For Each row As DataGridViewRow In gridStock.Rows
            row.Visible = True
        Next
    End Sub
#End Region


#Region "BUtton4 (gráfico)"
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' When the current-stock panel is open, the chart uses that grid; otherwise it uses the
        ' movements grid.
        If Me.frStockActual.Visible Then
            NubeSimple("Stock.rptNubeListados.rdlc", ObtenerListadoActual)
        Else
            NubeSimple("Stock.rptNubeListados.rdlc", ObtenerListado)
        End If
    End Sub

    ''' <summary>
    ''' titulo is the embedded resource name of the report layout, not a caption.
    ''' </summary>
    Private Sub NubeSimple(ByVal titulo As String, ByVal SourceData As List(Of DatosListados))
        Dim informe As New frmGrafico_Nube
        informe.tabla = SourceData
        informe.ReportViewer1.LocalReport.ReportEmbeddedResource = titulo
        informe.Show()
    End Sub


    ''' <summary>
    ''' The connection is returned already open, so the caller must close it.
    ''' </summary>
    Private Function Conexion() As OleDbConnection
        Dim con As New OleDbConnection(My.Resources.cadenaConexion & Application.StartupPath & My.Resources.bbddStock)
        con.Open()
        Return con
    End Function
    Private Sub LimpiarTemp(ByVal cn As OleDb.OleDbConnection)
        ' Empties the whole temporary table through the open connection it is given.
        Dim sql As String = "Delete * from Tabla_aux_nube"
        Dim cmd As New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub

    Private Function ObtenerListadoActual() As List(Of DatosListados)
        Dim listado As New List(Of DatosListados)
        ' One record is built per grid row, and each record also carries the three article label
        ' texts for the report.
        For Each row As DataGridViewRow In gridStockActual.Rows
            Dim reg As New DatosListados()
            reg.Texto4 = row.Cells("producto").Value
            reg.Texto1 = row.Cells("cProducto").Value
            reg.Numerico2 = row.Cells("stock").Value
            reg.Numerico3 = row.Cells("stockMinimo").Value
            reg.Numerico4 = row.Cells("precio").Value
            reg.Texto5 = row.Cells("UDVENTA").Value
            reg.Texto35 = TextoArticulo
            reg.Texto34 = TextoNomArticulo
            reg.Texto33 = TextoRefArticulo
            listado.Add(reg)
        Next
        Return listado
    End Function

    Private Function ObtenerListado() As List(Of DatosListados)
        Dim listado As New List(Of DatosListados)
        For Each row As DataGridViewRow In gridStock.Rows
            Dim reg As New DatosListados()
            reg.Fecha1 = row.Cells("Fecha").Value
            reg.Texto1 = row.Cells("Producto").Value
            reg.Numerico1 = row.Cells("Cantidad").Value
            reg.Numerico2 = row.Cells("precio").Value
            reg.Texto2 = row.Cells("Proveedor").Value
            ' A null serial becomes an empty string.
            reg.Texto3 = IIf(IsDBNull(row.Cells("Serial").Value), "", row.Cells("Serial").Value)
            ' An empty order number stays empty; any other value gets a prefix, so 125 becomes
            ' "P.125".
            reg.Texto4 = IIf(row.Cells("NumPedido").Value = "", "", "P." & row.Cells("NumPedido").Value)
            reg.Texto35 = TextoArticulo
            reg.Texto34 = TextoNomArticulo
            reg.Texto33 = TextoRefArticulo
            listado.Add(reg)
        Next
        Return listado
    End Function


#End Region
End Class
