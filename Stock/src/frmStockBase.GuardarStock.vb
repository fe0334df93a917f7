Imports System.Data.OleDb
Imports ConexionBD.ConexionBD
Imports PanelTactil
Imports Comprobaciones
Imports System.Convert
Imports Globals

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

    Dim _codigoProducto As Long
    Dim _lastStatus As String
    Dim _maxValue As Long
    Dim _flagEnabled As Boolean
    Dim _filterText As String


    Private Sub LoadSuppliers()
        Dim ColorPanel As Integer = 1706
        Dim listaPanel As New List(Of Object)
        Dim ReaderCodigo As OleDbDataReader
        ReaderCodigo = AppState.Database.ConsultaBD("SELECT * FROM PROVEEDOR ")


        objpanel_Prov = New ObjetoPanel

        objpanel_Prov.VisibleLabel = True
        objpanel_Prov.ColorMarcoBoton = Color.Silver
        objpanel_Prov.ColorBoton = AppState.GetColorForLevel(ColorPanel Mod 10)
        objpanel_Prov.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Prov.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
        objpanel_Prov.FuenteTextoBoton = New Font("Wide Latin", 9, FontStyle.Bold)
        objpanel_Prov.TextoBoton = "Todos"
        objpanel_Prov.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        objpanel_Prov.Valor = Nothing
        AddHandler objpanel_Prov.ClickBoton, AddressOf OnSupplierButtonClick
        listaPanel.Add(objpanel_Prov)

        'Numero de Color
        ColorPanel = ColorPanel + 1

        Do While ReaderCodigo.Read

            objpanel_Prov = New ObjetoPanel
            Dim objValor As AppState.TextPair

            objpanel_Prov.VisibleLabel = True
            objpanel_Prov.ColorBoton = AppState.GetColorForLevel(ColorPanel Mod 10)
            objpanel_Prov.ColorMarcoBoton = Color.Silver
            objpanel_Prov.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Prov.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            objpanel_Prov.FuenteTextoBoton = New Font("Wide Latin", 9, FontStyle.Bold)
            objpanel_Prov.TextoBoton = ReaderCodigo("Nombre")
            objpanel_Prov.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left

            'Valor del Panel (en este caso el código)
            objValor = New AppState.TextPair(ReaderCodigo("IDCOMPROBANTE").ToString, ReaderCodigo("Nombre").ToString)
            objpanel_Prov.Valor = objValor
            AddHandler objpanel_Prov.ClickBoton, AddressOf OnSupplierButtonClick

            listaPanel.Add(objpanel_Prov)
            ColorPanel = ColorPanel + 3
        Loop


        panelProveedor.MostrarLista(listaPanel)

    End Sub
    Private Sub OnSupplierButtonClick(ByVal sender As Object, ByVal e As Object)
        Dim panelClick As ObjetoPanel = New ObjetoPanel()
        panelClick = CType(e, ObjetoPanel)
        Dim Codigo As String

        If panelClick.Valor Is Nothing Then
            Codigo = "TODOS"
        Else
            Dim valor As AppState.TextPair = panelClick.Valor
            Codigo = valor.First
        End If

        LoadStockGrid("", Codigo)
    End Sub


    Private Sub OnStockGridCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Stock.CellClick
        If (e.RowIndex >= NULO) Then
            Dim row As DataGridViewRow = grid_Stock.Rows(e.RowIndex)
            txtNomProd.Text = CStr(row.Cells("Nombre").Value)

            txtProveedor.Text = CStr(row.Cells("nomprov").Value)
            txtStocActual.Text = CStr(row.Cells("Unidades").Value)
            lblCosteActual.Text = CStr(row.Cells("PrecioCompra").Value)
            txtCoste.Text = CStr(row.Cells("PrecioCompra").Value)
            lblPrecioActual.Text = CStr(row.Cells("PrecioTienda").Value)
            txtPrecio.Text = CStr(row.Cells("PrecioTienda").Value)

            text_Unidades.Text = "" 'TextBoxes del panel frDatos
            frDatos.Visible = True
            frBotones.Visible = True
            _codigoProducto = CLng(row.Cells("Codigo").Value)
            text_Unidades.Focus()
            _lastStatus = CStr(INICIAL)
        End If


    End Sub


    Private Sub SetBackColorYellow(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_Unidades.GotFocus, _
        txtCoste.GotFocus, txtStocActual.GotFocus, txtProveedor.GotFocus, txtNomProd.GotFocus, txtCodigo.GotFocus, txtnombre.GotFocus, txtPrecio.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub OnUnitsKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles text_Unidades.KeyPress
        If (e.KeyChar = Convert.ToChar(Keys.Enter)) Then
            ConfirmAndSave(sender, Nothing)
        Else
            Dim Comprob As New Comprobaciones.Comprobaciones
            e.KeyChar = Comprob.textoNumerico(e.KeyChar, sender, 1)
        End If
    End Sub


    Private Sub SetBackColorWhite(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_Unidades.LostFocus, _
        txtCoste.LostFocus, txtStocActual.LostFocus, txtProveedor.LostFocus, txtNomProd.LostFocus, txtCodigo.LostFocus, txtnombre.LostFocus, txtPrecio.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub ResetDetailVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        frDatos.Visible = False
        frBotones.Visible = False
        _codigoProducto = NULO
    End Sub

    Private Sub ConfirmAndSave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        Dim Cantidad As Double = VALOR_DOUBLE
        If ValidateInputs() Then
            Cantidad = CType(text_Unidades.Text, Double)
            If (ValidateStockLimit(Cantidad)) Then
                Dim puntoPosicion = New Point(Me.Left + Panel4.Left + 123, Me.Top + fr_cabecera.Top + ChildPanel.Top + Panel4.Top + 123)
                Dim frAviso = New frmAviso(_currentMode, "Se va a realizar " + lblTitulo.Text + " del siguente proucto: ", txtNomProd.Text, Cantidad, puntoPosicion, Panel4.Size)

                Me.Refresh()
                If (frAviso.ShowDialog() = DialogResult.OK) Then
                    SaveRecord()
                End If
                Me.Refresh()
                ResetDetailVisibility(sender, e)
                ClearInputs()
            End If
        End If

    End Sub
    Private Function ValidateStockLimit(ByVal cantidad As Double) As Boolean
        Dim correcta As Boolean = True
        If (_currentMode = stockSALIDA) Then
            If (cantidad > CDbl(txtStocActual.Text)) Then
                correcta = False
                MsgBox("No hay suficiente stock", MsgBoxStyle.OkOnly, "")
            End If
        End If

        Return correcta
    End Function

    Private Function ValidateInputs() As Boolean
        Dim correcto As Boolean = False
        If text_Unidades.Text.Length > NULO Then
            If (txtPrecio.Text.Length > NULO) Then
                If (txtCoste.Text.Length > NULO) Then
                    correcto = True
                Else
                    MsgBox("No hay suficiente Coste Rellenos ", MsgBoxStyle.OkOnly, "")
                    txtCoste.Focus()
                End If

            Else
                MsgBox("No hay suficiente Precio Rellenos ", MsgBoxStyle.OkOnly, "")
                txtPrecio.Focus()
            End If
        Else
            MsgBox("No ha introducido ninguna cantidad", MsgBoxStyle.OkOnly, "")
            text_Unidades.Focus()
        End If
        Return correcto
    End Function
    Private Sub ClearInputs()
        txtnombre.Text = "" : txtCodigo.Text = ""
        _codigoProducto = VALOR_NULO
        _lastStatus = "TODOS"
        _maxValue = VALOR_NULO
        LoadStockGrid("", NULO)
    End Sub
    Private Sub SaveRecord()
        Dim Comentario = ""
        Dim OperadorBD As String = ""
        Comentario = Comentario + " Producto: " + CStr(_codigoProducto) + ", "
        Comentario = Comentario + "" + txtNomProd.Text + ", "
        Comentario = Comentario + "" + CStr(_currentMode) + ", "
        Comentario = Comentario + "" + CStr(CDbl(text_Unidades.Text)) + ", "
        Comentario = Comentario + "" + txtCoste.Text + ", "
        Comentario = Comentario + "" + DateTime.Now.ToShortDateString() + ", "
        Comentario = Comentario + "" + AppState.Permissions.codigo + ", "

        Select Case _currentMode
            Case stockENTRADA
                OperadorBD = OperadorBD + " + " + CStr(GetPendingOrderTotal(_codigoProducto) + CDbl(text_Unidades.Text)) + ", "
                OperadorBD = OperadorBD + "" + CStr(GetReceivedTotal(_codigoProducto) + CDbl(text_Unidades.Text)) + ", "

            Case stockSALIDA
                OperadorBD = OperadorBD + " - " + CStr(GetSoldTotal(_codigoProducto) + CDbl(text_Unidades.Text)) + ", "
                OperadorBD = OperadorBD + "" + CStr(GetReceivedTotal(_codigoProducto) - CDbl(text_Unidades.Text)) + ", "
            Case stockSALIDA + 1
                OperadorBD = OperadorBD + "=" + CStr(CDbl(text_Unidades.Text)) + ", "
                OperadorBD = OperadorBD + "" + CStr(CDbl(text_Unidades.Text)) + ", "
                OperadorBD = OperadorBD + ", DESCRIPCION='Pedido a proveedor'"
        End Select
        AppState.Database.Insert_BD_Local("Movimiento", Comentario, "")
        OperadorBD = OperadorBD + "" + txtCoste.Text + ", "
        OperadorBD = OperadorBD + "" + txtPrecio.Text + ", "

        AppState.Database.Update_BD_Local(TABLA_PRODUCTO, OperadorBD, "CODIGO=" + CStr(_codigoProducto))

    End Sub

    Private Sub FocusNameBox(sender As System.Object, e As System.EventArgs)
        txtnombre.Focus()
    End Sub
End Class
