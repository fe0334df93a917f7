' Lets the user look up stock items by name or code, pick one in the grid, and change its cost and
' sale price in the local database. A grid cell click copies the row into the edit panel and
' stores both the row and its id in form fields. Saving validates both boxes, writes them to the
' stocks table, copies them back into the same grid row, and then clears the edit state.
' Text-changed handlers mirror the edit boxes into extra labels and text boxes.
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports Utilidades

Partial Public Class frmCambioPrecios
    Inherits System.Windows.Forms.Form

    Friend WithEvents frInfoGuardado As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox

#Region " VARIABLES"

    ''' <summary>
    ''' Grid row being edited; set by a cell click, and written to and then cleared by a save.
    ''' </summary>
    Dim _selectedRow As DataGridViewRow
    Dim _dbConnection As ConexionBD.ConexionBD
    ''' <summary>
    ''' Primary key of the row being edited, used in the update filter; it is set back to 0 when the
    ''' edit panel is closed.
    ''' </summary>
    Dim _selectedId As Long
    Private Shared _instance As frmCambioPrecios

#End Region

#Region " PROPIEDADES"
    ''' <summary>
    ''' The first call builds the form with the given connection and utility objects; later calls
    ''' ignore both arguments and only activate the form already built.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmCambioPrecios
        Get
            If _instance Is Nothing Then
                _instance = New frmCambioPrecios(_bd, _ut)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

#End Region

#Region " CONTROLES"

    Private Sub SearchByNameClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscarNombre.Click
        Call buscar_Stock(TEXTO.bn_nombre, txtnombre.Text)
    End Sub
    Private Sub SearchByCodeClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscarCodigo.Click
        Call buscar_Stock(TEXTO.bn_codigo, txtCodigo.Text)
    End Sub
    Private Sub ClearNameFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLimpiarNombre.Click
        txtnombre.Text = ""
    End Sub
    Private Sub ClearCodeFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLimpiarCodigo.Click
        txtCodigo.Text = ""
    End Sub

    ''' <summary>
    ''' The Enter key moves the user on to the price box; any other key goes through the shared
    ''' numeric filter with DECIMALES.si, while the price box passes DECIMALES.no.
    ''' </summary>
    Private Sub OnCostKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoste.KeyPress
        If e.KeyChar = Chr(TECLA.enter) Then
            Me.txtPrecio.Focus()
        Else
            Dim comp As New Comprobaciones.Comprobaciones
            e.KeyChar = comp.textoNumerico(e.KeyChar, sender, DECIMALES.si)
        End If
    End Sub

    ''' <summary>
    ''' The Enter key saves at once, so cell click, Enter, Enter is the keyboard path through an
    ''' edit.
    ''' </summary>
    Private Sub OnPriceKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrecio.KeyPress
        If e.KeyChar = Chr(TECLA.enter) Then
            SavePrice(sender, Nothing)
        Else
            Dim comp As New Comprobaciones.Comprobaciones
            e.KeyChar = comp.textoNumerico(e.KeyChar, sender, DECIMALES.no)
        End If
    End Sub

    Private Sub SavePrice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' Price is checked before cost, so when both are bad only the price message appears and
        ' focus goes to the price box.
        If txtPrecio.Text.Length > 0 AndAlso IsNumeric(txtPrecio.Text) Then
            If txtCoste.Text.Length > 0 AndAlso IsNumeric(txtCoste.Text) Then
                Dim precio As String
                Dim coste As String

                If txtPrecio.Text.Length > 0 Then precio = txtPrecio.Text Else precio = "NULL"
                If txtCoste.Text.Length > 0 Then coste = txtCoste.Text Else coste = "NULL"
                _dbConnection.Update_BD_Local(ConexionBD.TABLA.stocks, "precio@" & precio & ";coste@" & coste & ";", "id=" & Me._selectedId)

                ' The grid row is updated in place, so it shows the new values without a fresh
                ' search.
                Me._selectedRow.Cells("Precio").Value = precio
                Me._selectedRow.Cells("Coste").Value = coste

                'desseleccionar Fila
                Me._selectedRow = Nothing

                ' The confirmation panel is placed where the edit panel sits, and ResetEditState
                ' then hides the edit panel under it.
                Me.frInfoGuardado.Location = Me.frDatos.Location
                Me.frInfoGuardado.Visible = True
                Me.ResetEditState(cmdCancelar, Nothing)
            Else
                MsgBox("Debe introducir un Coste", vbOKOnly, "Error")
                Me.txtCoste.Focus()
            End If
        Else
            MsgBox("Debe introducir un Precio", vbOKOnly, "Error")
            Me.txtPrecio.Focus()
        End If
    End Sub

    Private Sub ShowSelectedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Stock.CellClick
        ' Only rows whose index is above ROW.inicio load. A header click has a RowIndex of -1.
        If e.RowIndex > ROW.inicio Then
            Me._selectedRow = Me.grid_Stock.Rows(e.RowIndex)

            Me.txtNomProd.Text = Me._selectedRow.Cells("Nombre").Value
            Me.txtProveedor.Text = Me._selectedRow.Cells("Proveedor").Value
            Me.txtCoste.Text = Me._selectedRow.Cells("Coste").Value
            ' The current-value labels keep the original figures visible while the text boxes are
            ' edited.
            Me.lblCosteActual.Text = Me._selectedRow.Cells("Coste").Value
            Me.txtPrecio.Text = Me._selectedRow.Cells("Precio").Value
            Me.lblPrecioActual.Text = Me._selectedRow.Cells("Precio").Value
            Me.frDatos.Visible = True
            Me.frBotones.Visible = True
            Me.frInfoGuardado.Visible = False
            ' The id is taken from the row's "id" cell. SavePrice uses it to target the update.
            Me._selectedId = Me._selectedRow.Cells("id").Value
            Me.txtCoste.Focus()
        End If
    End Sub

    Private Sub ResetEditState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.frDatos.Visible = False
        Me.frBotones.Visible = False
        Me._selectedId = 0
    End Sub

    Private Sub SearchByNameKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnombre.KeyPress
        If e.KeyChar = Chr(TECLA.enter) Then Call SearchByNameClick(Me.cmdBuscarNombre, Nothing)
    End Sub

    Private Sub SearchByCodeKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        If e.KeyChar = Chr(TECLA.enter) Then Call SearchByCodeClick(Me.cmdBuscarCodigo, Nothing)
    End Sub

    Private Sub OpenHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAyuda.Click
        ' The file name is the title in lower case with spaces removed, plus the
        ' EXTENSIONES.Acrobat extension, in the startup folder. For example, "Cambio Precios"
        ' becomes "cambioprecios".
        If System.IO.File.Exists(Application.StartupPath & "\" & LCase(Replace(Me.lblTitulo.Text, " ", "")) & EXTENSIONES.Acrobat) Then
            Process.Start(Application.StartupPath & "\" & LCase(Replace(Me.lblTitulo.Text, " ", "")) & EXTENSIONES.Acrobat)
        Else
            MsgBox("No existe el archivo de ayuda:" & LCase(Replace(Me.lblTitulo.Text, " ", "")) & " en la carpeta " & Application.StartupPath & ".", vbExclamation, "Ayuda")
        End If
    End Sub

    Private Sub OpenManual(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYoutube.Click
        Process.Start("https://www.youtube.com/watch?v=VIDEO_ID")
    End Sub

#End Region

#Region " SUCESOS CAMBIO DE TEXTO"

    ''' <summary>
    ''' The four sync handlers copy each edit box into a matching control, so those controls follow
    ''' every keystroke.
    ''' </summary>
    Private Sub SyncProductName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomProd.TextChanged
        Me.TextBox4.Text = Me.txtNomProd.Text
    End Sub

    Private Sub SyncSupplier(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProveedor.TextChanged
        Me.TextBox3.Text = Me.txtProveedor.Text
    End Sub

    Private Sub SyncCost(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoste.TextChanged
        Me.Label11.Text = Me.txtCoste.Text
    End Sub

    Private Sub SyncPrice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrecio.TextChanged
        Me.Label8.Text = Me.txtPrecio.Text
    End Sub

    Private Sub PaintSavedInfoGradient(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frInfoGuardado.Paint
        ' The gradient fills a rectangle the size of the panel, starting at (5, 65), and runs top
        ' to bottom from white to the panel's own back colour.
        Dim yPos As Integer = 65, xPos As Integer = 5
        Dim rectWidth As Integer = sender.Width
        Dim rectHeight As Integer = sender.Height

        Dim topColor As Color = Color.White
        Dim bottomColor As Color = Me.frInfoGuardado.BackColor

        Dim lb As New System.Drawing.Drawing2D.LinearGradientBrush _
        (New Point(xPos, yPos), New Point(xPos, yPos + rectHeight), _
        topColor, bottomColor)
        e.Graphics.FillRectangle(lb, xPos, yPos, rectWidth, rectHeight)

        yPos = yPos + rectHeight + 11
    End Sub

    Private Sub SetBackColorTransparent(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label14.Paint, Label8.Paint, Label9.Paint, Label11.Paint, Label12.Paint, Label16.Paint, Label17.Paint
        ' BackColor is set through late binding on sender, so each listed label gets a transparent
        ' background each time it paints.
        sender.Backcolor = Color.Transparent
    End Sub

#End Region

End Class
