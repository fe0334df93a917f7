' Manages a payment batch (remesa) on the pending-payments form: it reads and advances a stored
' batch number, fills a grid with the batch's providers and payment types, and prints the batch.
' _numRemesa is the shared state: IncrementRemesaNumber sets it, then RefreshRemesaView shows it
' and reloads the grid. Printing, the grid query and row deletion all use whatever number
' _numRemesa holds at that moment. Confirming a grid row removes that provider and payment type
' from the batch, then reloads both the grid and the history.
Imports Utilidades.General
Imports Pedidos.ConstantesModuloCompras
Imports ConexionBD
Imports PermisosEmpleado
Imports Utilidades

Partial Public Class frmPagosPendientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handed to the confirmation dialog opened from the remesa grid.
    ''' </summary>
    Private _utilidades As Utilidades1

    Private Sub PrintRemesa(sender As System.Object, e As System.EventArgs) Handles cmdImprimir.Click

        Dim posImprimir As Point
        ' Half the gap between outer and client width is one side border. For example, Width 816
        ' and ClientSize.Width 800 give 8.
        Dim desplazar As Integer = ((Me.Width - Me.ClientSize.Width) / 2)
        posImprimir.X = Me.Left + desplazar
        ' Height minus ClientSize.Height covers the title bar and the borders, so adding
        ' fr_botones.Top gives the button panel's screen position.
        posImprimir.Y = Me.Top + desplazar + (Me.Height - Me.ClientSize.Height) + fr_botones.Top

        Dim f1 As New MostrarReport(posImprimir, fr_botones.Size)
        ' Prints the batch held in _numRemesa, stamped with the current date and time.
        f1.ImprimirRemesa(_conexionBD, _numRemesa, Date.Now)
    End Sub


#Region "Gestion Remesa"
    ''' <summary>
    ''' Returns the stored batch number without advancing it. If the table is empty, it stores 1 and
    ''' returns the default 1.
    ''' </summary>
    Private Function LoadRemesaNumber() As Long
        Dim id As Long = 1

        Dim lista As OleDb.OleDbDataReader = _conexionBD.ConsultaBD("SELECT * FROM " & ConstantesModuloCompras.TABLA_LOCAL_NUMERO_REMESA)
        If lista.Read() Then
            id = lista.Item(ConstantesModuloCompras.CAMPO_IDNUMEROREMESA)
        Else
            _conexionBD.Insert_BD_Local(ConstantesModuloCompras.TABLA_LOCAL_NUMERO_REMESA, CAMPO_IDNUMEROREMESA & "@1;", "")
        End If

        Return id

    End Function

    ''' <summary>
    ''' The label must show the new number before the grid is reloaded, because both read
    ''' _numRemesa.
    ''' </summary>
    Private Sub RefreshRemesaView()
        lblNumRemesa.Text = _numRemesa
        LoadRemesaGrid()
    End Sub

    Private Sub LoadRemesaGrid()
        Dim consulta As String = " select idRemesa, FechaRemesa,Entidades.Nombre as Proveedor, FormasPago.Nombre as 'tipo pago',Importe, Entidades.idProveedor " _
                                & " from (RelPedidosRemesa RRR inner join Remesas on RRR.IdRemesa = Remesas.IdRemesa) inner join Entidades on (RRR.IdProveedor = entidades.idProveedor and RRR.IdTienda = Entidades.idTienda) " _
                                & " inner join FormasPago on RRR.idTipoPago = FormasPago.idFormaPago and RRR.idTienda = Formaspago.IdTienda " _
                                & " where RRR.IdRemesa=" & _numRemesa

        ' The client filter is applied to all four tables only when idCliente is positive. The
        ' shop filter is nested inside it, so a shop is never filtered without a client.
        If _conexionBD.idCliente > 0 Then
            consulta = consulta & " AND Remesas.idCliente = " & _conexionBD.idCliente & " AND Entidades.idCliente = " & _conexionBD.idCliente & " AND FormasPago.idCliente = " & _conexionBD.idCliente & " AND RRR.idCliente = " & _conexionBD.idCliente

            If _conexionBD.tienda > 0 Then
                consulta = consulta & " AND FormasPago.idTienda = " & _conexionBD.tienda & " AND FormasPago.idTienda = Remesas.idTienda AND Remesas.IdTienda = " & _conexionBD.tienda & " AND Entidades.idTienda = " & _conexionBD.tienda & " AND RRR.IdTienda = " & _conexionBD.tienda
            End If
        End If

        ' Grouping gives one row per distinct batch, provider, payment-type and amount
        ' combination, however many RelPedidosRemesa rows match.
        consulta &= " group by Remesas.IdRemesa,Remesas.FechaRemesa, Entidades.Nombre, FormasPago.Nombre, Remesas.Importe, Entidades.idProveedor "

        Dim dt As DataTable = _conexionBD.ConsultaBD_DataTable(consulta)


        gridRemesa.DataSource = dt

        Dim total As Double = 0

        ' Only summed when rows exist, because Compute on an empty table yields DBNull, which
        ' cannot become a Double.
        If dt.Rows.Count > 0 Then total = dt.Compute("sum(Importe)", "")

        ' Two decimals, with no digit grouping and no leading zero. For example, 1234.5 shows as
        ' "1234.50" and 0.5 as ".50".
        lblTotalRemesa.Text = FormatNumber(total, 2, TriState.False, TriState.False, TriState.False)


    End Sub

    Private Sub InitializeRemesa(sender As System.Object, e As System.EventArgs) Handles cmdNuevaRemesa.Click
        ' Advances the stored counter and makes the result the current batch, then redraws from
        ' it.
        _numRemesa = Me.IncrementRemesaNumber
        RefreshRemesaView()
    End Sub

    Private Function IncrementRemesaNumber() As Long
        Dim id As Long = 0

        Dim lista As OleDb.OleDbDataReader = _conexionBD.ConsultaBD("SELECT * FROM " & ConstantesModuloCompras.TABLA_LOCAL_NUMERO_REMESA)

        If lista.Read() Then
            id = lista.Item(ConstantesModuloCompras.CAMPO_IDNUMEROREMESA) + 1

            ' The WHERE "> 0" matches any positive row. For example, a stored 7 returns 8, and 8
            ' is written back.
            _conexionBD.Update_BD_Local(ConstantesModuloCompras.TABLA_LOCAL_NUMERO_REMESA, ConstantesModuloCompras.CAMPO_IDNUMEROREMESA & "@" & id & ";", ConstantesModuloCompras.CAMPO_IDNUMEROREMESA & " > 0 ")
        Else
            ' With no row yet, the table is seeded with 1 using the same "field@value;" format as
            ' the update.
            _conexionBD.Insert_BD_Local(ConstantesModuloCompras.TABLA_LOCAL_NUMERO_REMESA, ConstantesModuloCompras.CAMPO_IDNUMEROREMESA & "@1;", "")
        End If
        Return id
    End Function
#End Region

    Private Sub OnPlaceholderClick(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Keeps Button3 shown exactly when cmdNuevoPago is shown.
    ''' </summary>
    Private Sub SyncSecondaryButtonVisibility(sender As Object, e As EventArgs) Handles cmdNuevoPago.VisibleChanged
        Me.Button3.Visible = Me.cmdNuevoPago.Visible
    End Sub

    Private Sub cbBancos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBancos.SelectedIndexChanged
    End Sub

    Private Sub HandleRemesaCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridRemesa.CellClick
        If gridRemesa.RowCount > 0 Then
            ' RowIndex > -1 skips header clicks. Only the CAMPO_PROCESAR column opens the
            ' confirmation.
            If e.RowIndex > -1 And e.ColumnIndex = gridRemesa.Columns(ConstantesModuloCompras.CAMPO_PROCESAR).Index Then 'Seleccion

                ' The values come from CurrentRow, which is the clicked row by the time CellClick
                ' fires.
                Dim idProveedor As Long = gridRemesa.CurrentRow.Cells(ConstantesModuloCompras.CAMPO_IDPROVEEDOR).Value
                Dim strProveedor As String = gridRemesa.CurrentRow.Cells(ConstantesModuloCompras.CAMPO_NOMEMPRESA).Value.ToString
                Dim importe As Double = gridRemesa.CurrentRow.Cells(ConstantesModuloCompras.CAMPO_IMPORTE).Value
                Dim fecha As Date = gridRemesa.CurrentRow.Cells(ConstantesModuloCompras.CAMPO_FECHAREMESAEMITIDA).Value

                Dim f As New frmConfirmacion(_conexionBD, _utilidades, strProveedor, importe, idProveedor, fecha)
                Dim dr As DialogResult = f.ShowDialog


                If dr = DialogResult.OK Then
                    Dim idFormaPago As Long = gridRemesa.CurrentRow.Cells(ConstantesModuloCompras.CAMPO_IDFORMAPAGOREMESA).Value
                    ' Deletes the batch links matching this provider, payment type and current
                    ' batch. Any other cancelled dialog result leaves the data untouched.
                    _conexionBD.Delete_BD_Local(ConstantesModuloCompras.TABLA_LOCAL_RELPEDIDOREMESA, ConstantesModuloCompras.CAMPO_IDPROVEEDOR & " = " & idProveedor & " and " & ConstantesModuloCompras.CAMPO_IDFORMAPAGOREMESA & " = " & idFormaPago & " and " & ConstantesModuloCompras.CAMPO_IDREMESA & " = " & Me._numRemesa)
                    RefreshRemesaView()
                    LoadHistory()

                End If
            End If
        End If

    End Sub

    Private Sub ToggleFilter(sender As System.Object, e As System.EventArgs) Handles Button4.Click


        ' The Tag holds the toggle state. At 0 it switches to 1 and filters with True; any other
        ' value switches back to 0 and filters with False. The returned count is discarded.
        If Me.Button4.Tag = 0 Then
            Button4.Tag = 1
            Button4.Text = "Todos"
            Dim a As Integer = Filtrar_DataGridView(True)
        Else
            Button4.Tag = 0
            Button4.Text = "Mostrar"
            Dim a As Integer = Filtrar_DataGridView(False)
        End If
    End Sub

    Private Sub ShowRemesaHistory(sender As System.Object, e As System.EventArgs) Handles cmdHistorialRemesas.Click
        ' The form comes from the Instance factory with the shared connection and is shown
        ' modelessly, so this form stays usable.
        Dim frmHist As frmHistoricoRemesas = frmHistoricoRemesas.Instance(_conexionBD)
        frmHist.Show()
    End Sub

End Class
