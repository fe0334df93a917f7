' Handles the till form's item entry: switching between touch, list and barcode views, searching
' articles by code or name typed into txtCod, and selling a gift-card amount. Each mode handler
' sets AppState.CurrentMode, recolours the mode buttons, toggles the item panels, reloads items
' through AppState.CargarItemsTactil and then calls RefreshVisibility. Typing in txtCod reloads or
' filters gridItems and moves fr_ItemsClasica beneath the code box. Pressing Enter looks the code
' up through AppState.ItemLookup and passes a match to HandleProductSelection. AppState.PriceMode
' is shared state that decides whether a failed lookup falls back to the general search and
' whether price columns are hidden.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports ConexionBD.Gestor
Imports Utilidades.Utilidades

Imports EnvioEmail.Email
Imports ServicioCorreos.Gestor_Correos
Imports CajaHelpers


Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

#Region "Varible auxiliar busquedas"
#End Region

#Region "Importe"
    Private Sub cmdTarjetaRegalo_Click(sender As Object, e As EventArgs) Handles cmdTarjetaRegalo.Click
        ' The amount dialog is placed over ChildPanel, shifted down by fr_SeparacionH1.Top. Its
        ' height is the panel height less that offset, so a 600-high panel with an 80 offset gives
        ' a 520-high dialog.
        Dim pos As New Point(ChildPanel.Left + CajaHelpers.Constants.GetInt(26200), ChildPanel.Top + CajaHelpers.Constants.GetInt(26204) + fr_SeparacionH1.Top)
        Dim tam As New Size(ChildPanel.Width, ChildPanel.Height - fr_SeparacionH1.Top)
        Dim frmImporte As New frmImporteDinDep(AppState.ColorSettings, pos, tam, CajaHelpers.Constants.GetInt(26208) <> 0)
        Dim resultado As DialogResult = frmImporte.ShowDialog()
        If resultado = CajaHelpers.Constants.GetInt(26212) Then
            AppState.PaymentConfirmed = CajaHelpers.Constants.GetInt(26216) <> 0
            Dim frmEsp As New Utilidades.frmEspera(EncodedStringTable.DecodeString(40677))
            frmEsp.Show()
            ' Builds a single sale line whose amount is the value typed in the dialog; every other
            ' field comes from constants.
            Dim linea As New AppState.SaleLine(CStr(CajaHelpers.Constants.GetInt(26220)), "", EncodedStringTable.DecodeString(13199), "", "", frmImporte.Valor, CajaHelpers.Constants.GetDouble(26224), CajaHelpers.Constants.GetDouble(26232), CajaHelpers.Constants.GetDouble(26240), CajaHelpers.Constants.GetInt(26248), CajaHelpers.Constants.GetInt(26252))
            ' PriceMode is switched only around the Venta call. Afterwards it is set to the value
            ' that the lookups in this file compare against.
            AppState.PriceMode = EncodedStringTable.DecodeString(40710)
            Me.Venta(linea, CajaHelpers.Constants.GetInt(26256) <> 0, CajaHelpers.Constants.GetDouble(26260))
            AppState.PriceMode = EncodedStringTable.DecodeString(1563)
            frmEsp.Cerrar()
            ' Once the line has been added, the sale is closed at once through the same handler as
            ' the finish-sale button.
            OnFinishSaleClick(cmdTerminarVenta, EventArgsHolder.Args)
        End If
    End Sub
#End Region

#Region "Clásica o tactil"
    Private Sub OnTactilModeClick(sender As Object, e As EventArgs) Handles cmdTactil.Click
        AppState.CurrentMode = EncodedStringTable.DecodeString(20286)
        cmdCBarras.BackColor = Color.White
        cmdLista.BackColor = Color.White
        cmdTactil.BackColor = AppState.ActiveButtonColor
        frCodBarras.Visible = True
        fr_ItemsTactil.Visible = True
        fr_ItemsClasica.Visible = False
        gridInfoTactil.Visible = True

        cmdCargarMas.Visible = True

        ' Items are reloaded only after CurrentMode is set, because CargarItemsTactil receives the
        ' new mode as its argument.
        AppState.CargarItemsTactil(AppState.CurrentMode)
        RefreshVisibility(cmdProductos, EventArgsHolder.Args)
    End Sub

    Private Sub OnListModeClick(sender As Object, e As EventArgs) Handles cmdLista.Click
        AppState.CurrentMode = EncodedStringTable.DecodeString(20314)
        cmdCBarras.BackColor = Color.White
        cmdLista.BackColor = AppState.ActiveButtonColor
        cmdTactil.BackColor = Color.White
        frCodBarras.Visible = True
        fr_ItemsTactil.Visible = False
        fr_ItemsClasica.Visible = True
        gridInfoTactil.Visible = False

        ' The classic panel and grid take the touch panel's bounds so the list appears where the
        ' tiles were. The grid is inset 17 across and 30 down.
        fr_ItemsClasica.Location = fr_ItemsTactil.Location
        fr_ItemsClasica.Size = fr_ItemsTactil.Size
        gridItems.Size = fr_ItemsTactil.Size
        gridItems.Top = 30
        gridItems.Left = 17

        cmdCargarMas.Visible = True

        AppState.CargarItemsTactil(AppState.CurrentMode)
        RefreshVisibility(cmdProductos, EventArgsHolder.Args)
    End Sub

    Private Sub OnBarcodeModeClick(sender As Object, e As EventArgs) Handles cmdCBarras.Click
        AppState.CurrentMode = EncodedStringTable.DecodeString(20299)
        cmdCBarras.BackColor = AppState.BarcodeActiveColor
        cmdLista.BackColor = Color.White
        cmdTactil.BackColor = Color.White
        frCodBarras.Visible = True
        ' Barcode mode shows only the code box: both item panels, the touch info grid and the
        ' load-more button are hidden.
        fr_ItemsClasica.Visible = False
        fr_ItemsTactil.Visible = False

        gridInfoTactil.Visible = False
        cmdCargarMas.Visible = False

        AppState.CargarItemsTactil(AppState.CurrentMode)

        RefreshVisibility(cmdProductos, EventArgsHolder.Args)
        ' Only this mode assigns _inputBox, pointing it at txtCod.
        _inputBox = txtCod
    End Sub
#End Region

#Region "txtCod"

    Private Function LoadItemsByCode(ByVal strBuscar As String) As Long

        Dim strSelect = ""
        ' Single quotes are doubled so that a quote inside the code stays within the SQL string
        ' literal. The code is spliced into the query twice.
        Dim strCodigo As String = Replace(strBuscar, "'", "''")

        strSelect = EncodedStringTable.DecodeString(40715) & strCodigo & EncodedStringTable.DecodeString(41025) & strCodigo & EncodedStringTable.DecodeString(41076)

        Dim dtFiltrar As DataTable = AppState.Database.ConsultaBD_DataTable(strSelect)

        gridItems.DataSource = dtFiltrar

        gridItems.Columns(ArticulosBD.campoDescripcion).HeaderText = "Descripción"

        ' In this price mode the current and touch price columns are hidden, yet their cells are
        ' still compared row by row for the red colouring.
        If AppState.PriceMode = EncodedStringTable.DecodeString(1563) Then

            gridItems.Columns(ArticulosBD.campoPvpActual).Visible = False
            gridItems.Columns(ArticulosBD.campoPvpActual).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            gridItems.Columns(ArticulosBD.campoPvpActual).FillWeight = 1
            gridItems.Columns(ArticulosBD.campoPvpActual).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            gridItems.Columns(ArticulosBD.campoPvpTactil).Visible = False

            'Poner en rojo pvp menor que pvp actual
            For Each r As DataGridViewRow In gridItems.Rows
                If r.Cells(ArticulosBD.campoPvpActual).Value < r.Cells(ArticulosBD.campoPvpTactil).Value Then
                    r.Cells(ArticulosBD.campoPvpActual).Style.ForeColor = Color.Red
                End If
            Next
        End If

        _gridBindingSource.DataSource = dtFiltrar
        gridItems.ClearSelection()
        ' Returns the row count of the binding source after it is rebound to the new table;
        ' OnCodeTextChanged discards this value.
        Return _gridBindingSource.Count
    End Function

    Private Sub OnCodeTextChanged(sender As Object, e As EventArgs) Handles txtCod.TextChanged
        ' The not-found label is cleared on every edit, so it reflects only the latest Enter
        ' lookup.
        lblCodNoExistente.Visible = False

        If IsNumeric(txtCod.Text) Then

        Else
            ' Only non-numeric text reaches here. Exactly 13 characters reloads the grid from the
            ' database, more than 16 filters it by article name, and 14 to 16 keeps the current
            ' rows.
            If txtCod.Text.Length = 13 Then
                _gridBindingSource.RemoveFilter()
                Dim nElementos As Integer = LoadItemsByCode(txtCod.Text.Trim())
            ElseIf txtCod.Text.Length > 16 Then
                Filtrar_DataGridView(txtCod.Text.Trim(), ArticulosBD.campoNomArticulo, gridItems)
            End If

            ' Past 13 characters the classic panel is shown under the code box. Otherwise it is
            ' hidden and put back on the touch panel's bounds, so list mode finds it in place.
            If txtCod.Text.Length > 13 Then
                ' The panel starts 8 pixels below the code box and ends 2 pixels above lblNomProd.
                ' With txtCod at Top 20 and Height 30, frCodBarras.Top 100 and lblNomProd.Top 300,
                ' this gives Top 158 and Height 240, ending at 398 against lblNomProd's 400.
                fr_ItemsClasica.Top = txtCod.Top + txtCod.Height + 8 + frCodBarras.Top
                fr_ItemsClasica.Height = lblNomProd.Top + frCodBarras.Top - (txtCod.Top + txtCod.Height + 10 + frCodBarras.Top)
                fr_ItemsClasica.Visible = True
            Else
                fr_ItemsClasica.Visible = False
                fr_ItemsClasica.Location = fr_ItemsTactil.Location
                fr_ItemsClasica.Size = fr_ItemsTactil.Size
            End If
        End If

    End Sub
    Private Sub OnCodeKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCod.KeyPress

        lblCodNoExistente.Visible = False
        Dim filtrado As Integer
        Dim strCodigo As String
        If txtCod.Text.Length > 13 OrElse IsNumeric(txtCod.Text) Then
            ' Only Enter (char 13) starts a lookup: for a numeric code of any length, or for
            ' text longer than 13 characters.
            If e.KeyChar = ControlChars.Cr Then
                strCodigo = txtCod.Text.Trim()
                ' With DecimalMode on, a code longer than 12 characters is cut to its first 8 and
                ' IsDecimalInput is set. For example, 2123456012345 becomes 21234560.
                If AppState.DecimalMode = True Then
                    'Para la balanza quitamos los últimos dígitos
                    If Len(strCodigo) > 12 Then
                        strCodigo = Mid(strCodigo, 1, 8)
                        AppState.IsDecimalInput = True
                    End If
                End If
                If IsNumeric(strCodigo) = True Then
                    Dim oArt As AppState.SaleLine
                    ' A numeric code is looked up in the current price mode first. Only in the
                    ' mode compared here does a miss fall back to BuscarArticuloGeneral, and a
                    ' second miss shows the label and plays the alarm; in any other mode a miss
                    ' does nothing.
                    oArt = AppState.ItemLookup.BuscarArticulo(AppState.Database, strCodigo, AppState.PriceMode)
                    If oArt Is Nothing Then
                        If AppState.PriceMode = EncodedStringTable.DecodeString(1563) Then
                            oArt = AppState.ItemLookup.BuscarArticuloGeneral(AppState.Database, strCodigo)
                            If oArt Is Nothing Then
                                lblCodNoExistente.Visible = True
                                My.Computer.Audio.Play(My.Resources.Alarm10, AudioPlayMode.Background)
                            Else
                                HandleProductSelection(oArt)
                            End If
                        End If
                    Else
                        HandleProductSelection(oArt)
                    End If
                Else
                    ' Non-numeric text filters the grid by article name. When that returns 0 in
                    ' the compared price mode, the filter is cleared with an empty string and the
                    ' general lookup is tried instead.
                    filtrado = Filtrar_DataGridView(strCodigo, ArticulosBD.campoNomArticulo, gridItems)
                    If filtrado = 0 And AppState.PriceMode = EncodedStringTable.DecodeString(1563) Then
                        filtrado = Filtrar_DataGridView("", ArticulosBD.campoNomArticulo, gridItems)
                        Dim oArt As AppState.SaleLine
                        oArt = AppState.ItemLookup.BuscarArticuloGeneral(AppState.Database, strCodigo)
                        If oArt Is Nothing Then
                            lblCodNoExistente.Visible = True
                            My.Computer.Audio.Play(My.Resources.Alarm10, AudioPlayMode.Background)
                        Else
                            HandleProductSelection(oArt)
                        End If
                    Else
                        ' Otherwise the grid row count decides the outcome: zero rows opens
                        ' MostrarCrearArticulo(0), one row shows the not-found label with the
                        ' alarm, and more rows shows the classic panel beneath the code box.
                        If gridItems.Rows.Count = 0 Then
                            MostrarCrearArticulo(0)
                        ElseIf gridItems.Rows.Count = 1 Then
                            lblCodNoExistente.Visible = True
                            My.Computer.Audio.Play(My.Resources.Alarm10, AudioPlayMode.Background)
                        Else

                            fr_ItemsClasica.Top = txtCod.Top + txtCod.Height + 8 + frCodBarras.Top
                            fr_ItemsClasica.Height = lblNomProd.Top + frCodBarras.Top - (txtCod.Top + txtCod.Height + 10 + frCodBarras.Top)
                            fr_ItemsClasica.Visible = True

                        End If
                    End If
                End If
            End If
        End If

    End Sub
#End Region


End Class
