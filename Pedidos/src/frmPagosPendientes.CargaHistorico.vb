' Shows payment records from tes_CobrosCab for a date range, fills the bank and payment-type
' pickers, and lets the user filter, highlight and print rows. On load the form reads the
' remittance number, sets the start date one month back, and fills the history grid and both combo
' boxes. It then refreshes the remittance view and stacks the panels under the header. The history
' DataTable is shared by gridHistorico and _bindingSource, so filtering works on the rows the grid
' shows. Clicks in the grid go to layout or printing depending on the column.
Imports ConexionBD
Imports Redimensionar
Imports Utilidades

Partial Public Class frmPagosPendientes
    Inherits System.Windows.Forms.Form

    Friend WithEvents Entrega As DataGridViewTextBoxColumn
    Friend WithEvents proveedor As DataGridViewTextBoxColumn
    Friend WithEvents Neto As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents Importe As DataGridViewTextBoxColumn
    Friend WithEvents FechaPago As DataGridViewTextBoxColumn
    Friend WithEvents TotalPagado As DataGridViewTextBoxColumn
    Friend WithEvents Pagado As DataGridViewCheckBoxColumn
    Friend WithEvents parcial As DataGridViewTextBoxColumn
    Friend WithEvents cmdNuevoPago As System.Windows.Forms.Button
    Friend WithEvents lblPendientePago As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblUltPago As System.Windows.Forms.Label
    Friend WithEvents lblTotalRemesa As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents BorrarRemesa As DataGridViewImageColumn
    Friend WithEvents BancoRemesa As DataGridViewTextBoxColumn
    Friend WithEvents pedidoRemesa As DataGridViewTextBoxColumn
    Friend WithEvents ProveedorRemesa As DataGridViewTextBoxColumn
    Friend WithEvents ImporteRemesa As DataGridViewTextBoxColumn
    Friend WithEvents numpagoRemesa As DataGridViewTextBoxColumn
    Friend WithEvents fecharemesa As DataGridViewTextBoxColumn
    Friend WithEvents Button4 As System.Windows.Forms.Button

    Private Sub CloseForm(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub


    Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs)
        _defaultInstance = Nothing
    End Sub

    Private Sub OnFormLoad(sender As System.Object, e As System.EventArgs)
        _numRemesa = LoadRemesaNumber()

        dtpDesde.Value = Date.Now.AddMonths(-1)

        LoadHistory()
        LoadBanks()
        LoadPaymentTypes()
        RefreshRemesaView()

        ' Stacks the panels by height: with a header height of 40 and a Panel1 height of 300,
        ' Panel1.Top becomes 45 and fr_botones.Top becomes 350.
        Me.Panel1.Top = Me.fr_cabecera.Height + 5
        Me.fr_botones.Top = Me.Panel1.Height + Me.fr_cabecera.Height + 10
    End Sub

    Private Sub LoadBanks()
        Dim sql As String = "SELECT IdCuentaBanco AS Id, Nombre FROM cuentasbancarias"

        ' Filtering applies only when idCliente is positive, and then tienda adds an OR, so rows
        ' of that store match whatever their client. A zero or negative idCliente loads every
        ' account, and tienda is ignored.
        If (_conexionBD.idCliente > 0) Then
            sql = sql & " WHERE idCliente = " & _conexionBD.idCliente
            If _conexionBD.tienda > 0 Then
                sql = sql & " OR tienda = " & _conexionBD.tienda
            End If
        End If

        Dim dt As DataTable = _conexionBD.ConsultaBD_DataTable(sql)

        Me.cbBancos.DataSource = dt
        Me.cbBancos.ValueMember = "Id"
        Me.cbBancos.DisplayMember = "Nombre"
    End Sub

    Private Sub LoadPaymentTypes()
        Dim sql As String = "SELECT IdTarifa AS Id, Tarifa FROM tarifa"

        ' Uses the same client and store rule as LoadBanks, here applied to the tarifa table.
        If (_conexionBD.idCliente > 0) Then
            sql = sql & " WHERE idCliente = " & _conexionBD.idCliente
            If _conexionBD.tienda > 0 Then
                sql = sql & " OR tienda = " & _conexionBD.tienda
            End If
        End If

        Dim dt As DataTable = _conexionBD.ConsultaBD_DataTable(sql)

        Me.cbFPago.DataSource = dt
        Me.cbFPago.ValueMember = "Id"
        Me.cbFPago.DisplayMember = "Tarifa"
    End Sub

    Private Sub LoadHistory()
        ' The opening parenthesis groups the client and store conditions, so the date range added
        ' after it limits both sides of the OR.
        Dim sql As String = "SELECT * FROM tes_CobrosCab WHERE (1 = 1"

        If (_conexionBD.idCliente > 0) Then
            ' Each condition is repeated three times, which gives the same result as stating it
            ' once.
            sql = sql & " AND idCliente = " & _conexionBD.idCliente & " AND idCliente = " & _conexionBD.idCliente & " AND idCliente = " & _conexionBD.idCliente
            If _conexionBD.tienda > 0 Then
                sql = sql & " OR tienda = " & _conexionBD.tienda & " OR tienda = " & _conexionBD.tienda & " OR tienda = " & _conexionBD.tienda
            End If
        End If

        ' Dates are formatted as yyyyMMdd, so any time of day is dropped, and BETWEEN includes
        ' both end days.
        sql = String.Concat(sql, ") AND FechaPago BETWEEN ", Format(Me.dtpDesde.Value, "yyyyMMdd"), " AND ", Format(Me.dtpHasta.Value, "yyyyMMdd"), " ")
        sql = sql & " ORDER BY FechaPago DESC"
        ' Newest payments come first, and at most 100 rows are loaded, so older rows in the range
        ' are not shown.
        sql = sql & " LIMIT 100"

        Dim dt As DataTable = _conexionBD.ConsultaBD_DataTable(sql)

        Me.gridHistorico.DataSource = dt
        ' Filtrar_DataGridView depends on the binding source holding this same table.
        Me._bindingSource.DataSource = dt

        ' Runs after binding because it reads the grid's rows.
        HighlightUnpaidRows()
    End Sub

    Private Sub HighlightUnpaidRows()
        If Me.gridHistorico.Rows.Count > 0 Then
            Dim f As DataGridViewRow
            For Each f In Me.gridHistorico.Rows
                If f.Cells("remesado").Value = True Then
                    f.Cells("Remesa").Style.BackColor = Color.LightPink
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 if nothing is loaded yet or if applying the filter throws. Otherwise it returns
    ''' the number of rows the binding source exposes after filtering. Passing True keeps only rows
    ''' where remesado is true, and False clears the filter.
    ''' </summary>
    Function Filtrar_DataGridView(filtrar As Boolean) As Integer

        If (_bindingSource.DataSource Is Nothing) Then
            Return 0
        End If

        Try

            Dim filtro As String = String.Empty

            If filtrar Then
                ' The concatenation produces the text "remesado = True", a comparison that a
                ' DataView row filter can read.
                filtro = "remesado = " & True
            End If

            Me._bindingSource.Filter = filtro
            Me.gridHistorico.DataSource = Me._bindingSource.DataSource

            Return Me._bindingSource.Count
        Catch ex As Exception

        End Try

        Return 0
    End Function

    Private Sub OnHistoryCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridHistorico.CellClick
        If gridHistorico.Rows.Count > 0 Then
            ' Header clicks have a negative RowIndex and are ignored, and clicks in columns other
            ' than Remesa and Imprimir do nothing.
            If e.RowIndex >= 0 Then
                Select Case e.ColumnIndex
                    Case gridHistorico.Columns("Remesa").Index
                        Call LayoutPaymentControls()
                    Case gridHistorico.Columns("Imprimir").Index
                        Call PrintOrder()
                End Select
            End If
        End If
    End Sub

    Private Sub PrintOrder()
        Dim idCobro As Long = gridHistorico.CurrentRow.Cells("IdCobro").Value

        Dim posicion As Point
        Dim tamañoborde As Integer
        ' Finds the screen point of the button frame: with Width 816 and client width 800 the
        ' border is 8. With Top 100, Height 600 and client height 561, Y becomes 100 + 8 + 39 +
        ' fr_botones.Top.
        tamañoborde = (Width - ClientSize.Width) / 2
        posicion.X = Left + tamañoborde
        posicion.Y = Top + tamañoborde + Height - ClientSize.Height + fr_botones.Top

        Dim mostrarImp As MostrarReport = New MostrarReport(posicion, fr_botones.Size)

        ' The report gets the connection, the IdCobro of the current row, the form title, an empty
        ' string and that row's FechaPago.
        mostrarImp.ImprimirPedido(_conexionBD, idCobro, Me.lblTitulo.Text, "", gridHistorico.CurrentRow.Cells("FechaPago").Value)
    End Sub

End Class
