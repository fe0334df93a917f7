' Lays out and fills the touch selection area of the cash-register form. One routine places the
' mode buttons, grids and frames relative to the touch item frame. Two loaders read suppliers or
' sections from the database and turn each row into a coloured PanelTactil.ObjetoPanel button that
' holds a SaleLine, then preselect the first row. The click handlers keep _seccionElegida and
' _proveedorElegido mutually exclusive, refresh the info labels and recolour the grid focus. A
' timer slides the employee image upward, and a theme routine sets fixed colours.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports Utilidades.Varios
Imports System.Drawing.Text
Imports CajaHelpers

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three buttons are chained left to right after Panel7, each overlapping the previous one
    ''' by UnPixel so their borders merge; e.g. with cmdServicios at Left 100 and Width 80,
    ''' cmdProductos lands at 100 + 80 - UnPixel.
    ''' </summary>
    Private Sub ArrangeButtonsLayout()
        cmdServicios.Left = Panel7.Width + UnPixelDerechaSeccion + 2
        cmdProductos.Left = cmdServicios.Left + cmdServicios.Width - UnPixel
        cmdLibre.Left = cmdProductos.Left + cmdProductos.Width - UnPixel

        cmdServicios.Visible = VisibilidadSeccionesYProductos
        cmdProductos.Visible = VisibilidadSeccionesYProductos
        cmdLibre.Visible = VisibilidadSeccionesYProductos

        ' The info grid, the item grid and the classic frame all take fr_ItemsTactil's position,
        ' so they occupy the same spot and only their visibility decides which one shows.
        gridInfoTactil.Top = fr_ItemsTactil.Top
        gridInfoTactil.Left = fr_ItemsTactil.Left

        gridItems.Location = New Point(fr_ItemsTactil.Left, fr_ItemsTactil.Top)
        gridItems.Size = fr_ItemsTactil.Size

        fr_ItemsClasica.Location = fr_ItemsTactil.Location
        fr_ItemsClasica.Size = fr_ItemsTactil.Size

        ' Only when sections and products are hidden does the mode string choose which of the
        ' three mode buttons gets ActiveButtonColor, with the other two set to white. Because the
        ' flag is False here, each branch hides the frames, and the CORESUPRE branch also hides
        ' frCodBarras.
        If VisibilidadSeccionesYProductos = False Then
            If AppState.CurrentMode = "SUPRECOP" Then
                cmdCBarras.BackColor = Color.White
                cmdLista.BackColor = Color.White
                cmdTactil.BackColor = AppState.ActiveButtonColor

                fr_ItemsTactil.Visible = VisibilidadSeccionesYProductos
                fr_ItemsClasica.Visible = VisibilidadSeccionesYProductos
                gridInfoTactil.Visible = VisibilidadSeccionesYProductos
            Else
                If AppState.CurrentMode = "CORESUPRE" Then
                    cmdCBarras.BackColor = AppState.ActiveButtonColor
                    cmdLista.BackColor = Color.White
                    cmdTactil.BackColor = Color.White

                    frCodBarras.Visible = VisibilidadSeccionesYProductos
                    fr_ItemsClasica.Visible = VisibilidadSeccionesYProductos
                    fr_ItemsTactil.Visible = VisibilidadSeccionesYProductos
                    gridInfoTactil.Visible = VisibilidadSeccionesYProductos
                Else
                    cmdCBarras.BackColor = Color.White
                    cmdLista.BackColor = AppState.ActiveButtonColor
                    cmdTactil.BackColor = Color.White

                    fr_ItemsTactil.Visible = VisibilidadSeccionesYProductos
                    fr_ItemsClasica.Visible = VisibilidadSeccionesYProductos
                    gridInfoTactil.Visible = VisibilidadSeccionesYProductos
                End If
            End If
        End If

        frProductoLibre.Location = fr_ItemsTactil.Location
        frProductoLibre.Size = fr_ItemsTactil.Size
        ' This overrides the height copied on the previous line, so the free-product frame ends
        ' exactly at the top of fr_SeparacionH2.
        frProductoLibre.Height = fr_SeparacionH2.Top - fr_ItemsTactil.Top
        frProductoLibre.Visible = VisibilidadSeccionesYProductos

        ' The supplier panel is placed over the sections panel, and ModoProveedores lets only one
        ' of them be visible, so the two never show at once.
        panelProveedores.Location = panelSecciones.Location
        If AppState.ModoProveedores Then
            panelProveedores.Visible = VisibilidadSeccionesYProductos
            panelSecciones.Visible = False
        Else
            panelProveedores.Visible = False
            panelSecciones.Visible = VisibilidadSeccionesYProductos
        End If

        ' Centres lblEscribaProd above txtCod with an 8 pixel gap; e.g. txtCod Left 200, Width 300
        ' and label Width 100 give 200 + (150 - 50) = 300. The / operator yields a Double that is
        ' converted back to the integer Left.
        lblEscribaProd.Left = txtCod.Left + (txtCod.Width / 2 - lblEscribaProd.Width / 2)
        lblEscribaProd.Top = txtCod.Top - lblEscribaProd.Height - 8

        ' The search button sits 8 pixels left of the label, and Label36 and lblCant end exactly
        ' at the left edges of their text boxes.
        cmdBuscarProducto.Left = lblEscribaProd.Left - cmdBuscarProducto.Width - 8
        Label36.Left = txtCod.Left - Label36.Width
        lblCant.Left = txtCantidad.Left - lblCant.Width

        ' Places the weight-sale frame directly below the unknown-code label, aligned to its left
        ' edge.
        frVentaPeso.Top = lblCodNoExistente.Top + lblCodNoExistente.Height
        frVentaPeso.Left = lblCodNoExistente.Left

        lblNomTarifa.Left = lblTitTarifa.Left + lblTitTarifa.Width + 8
    End Sub

    ''' <summary>
    ''' Reads every supplier row ordered by nombrecolor; the variable named nombrecolor holds the
    ''' SQL text, not a colour.
    ''' </summary>
    Private Sub LoadSuppliers()
        Dim c As Integer = 0
        Dim listaboton As New List(Of Object)
        Dim nombrecolor As String

        nombrecolor = "SELECT * FROM Proveedores ORDER BY nombrecolor;"

        Dim query As OleDbDataReader = AppState.Database.ConsultaBD(nombrecolor)
        Dim ixcolor As Integer
        Dim colorBoton As Color
        Dim nomImagen As String
        Dim objProductos As AppState.SaleLine

        While query.Read
            ' A custom value longer than six characters is read as a stored ARGB integer and
            ' combined with an alpha taken from Constants. Otherwise the palette index cycles
            ' every 14 rows through c Mod 14, so the fifteenth row (c = 14) reuses index 0.
            If query.Item("custom").ToString.Length > 6 Then
                colorBoton = Color.FromArgb(Constants.GetInt(22928), Color.FromArgb(CInt(query.Item("custom"))))
            Else
                ixcolor = c Mod 14
                colorBoton = AppState.BuscarColor(ixcolor)
            End If

            ' A DBNull image column becomes an empty string, so the button is built without an
            ' image name.
            nomImagen = IIf(IsDBNull(query.Item("imagen")), "", query.Item("imagen"))
            ' The supplier's empresa column becomes the SaleLine name and tabla is carried along.
            ' The numeric fields are filled from Constants, not from the row.
            objProductos = New AppState.SaleLine(query.Item(EncodedStringTable.DecodeString(1624)).ToString, "", query.Item("empresa").ToString,
                                                 nomImagen, query.Item("tabla").ToString,
                                                 Constants.GetDouble(22936), Constants.GetDouble(22944),
                                                 Constants.GetDouble(22952), Constants.GetDouble(22960),
                                                 Constants.GetInt(22968), Constants.GetInt(22972))

            ' objpanel_Prov is overwritten on each pass; the list keeps every created button, and
            ' each one gets its own click handler.
            objpanel_Prov = New PanelTactil.ObjetoPanel(objProductos, objProductos.nombre, "", AppState.RedondeoPanel, AppState.ImagenPanel, colorBoton, AppState.ImagenPanel, "", Constants.GetInt(22976) <> 0,
                                                        Constants.GetShape(22980))
            AddHandler objpanel_Prov.ClickBoton, AddressOf OnSupplierClick
            listaboton.Add(objpanel_Prov)
            c += 1
        End While
        query.Close()

        ' After the buttons are shown, the first supplier becomes the current choice, with its
        ' name in lblInfoSeccion and its tabla in the Tag. An empty result leaves the previous
        ' choice and labels untouched.
        panelProveedores.MostrarLista(listaboton)
        If listaboton.Count > 0 Then
            Dim Expresion As AppState.SaleLine = CType(listaboton(0), PanelTactil.ObjetoPanel).Valor
            _proveedorElegido = Expresion
            lblInfoSeccion.Text = Expresion.nombre
            lblInfoSeccion.Tag = Expresion.tabla
        End If
    End Sub

    Private Sub LoadSections()
        Dim c As Integer = 0
        Dim listaboton As New List(Of Object)
        Dim orden As String = ""
        Dim nombrecolor As String
        Dim query As OleDbDataReader
        Dim ixcolor As Integer

        ' The ordering clause depends on PriceMode; any other mode leaves orden empty, so no ORDER
        ' BY comes from this step.
        Select Case AppState.PriceMode
            Case "Restaurante"
                orden = "ORDER BY codsecc"
            Case EncodedStringTable.DecodeString(1563)
                orden = "ORDER BY nombre_secc"
        End Select
        nombrecolor = "SELECT * FROM SeccionesTactil " & orden & EncodedStringTable.DecodeString(34382)

        query = AppState.Database.ConsultaBD(nombrecolor)

        Dim colorBoton As Color
        Dim nomImagen As String
        Dim objProductos As AppState.SaleLine

        While query.Read
            ' The same colour rule as for suppliers applies: a long custom value gives a stored
            ' colour, otherwise the palette cycles by row count.
            If query.Item("custom").ToString.Length > 6 Then
                colorBoton = Color.FromArgb(Constants.GetInt(23012), Color.FromArgb(CInt(query.Item("custom"))))
            Else
                ixcolor = c Mod 14
                colorBoton = AppState.BuscarColor(ixcolor)
            End If

            nomImagen = IIf(IsDBNull(query.Item("imagen")), "", query.Item("imagen"))
            ' Sections use nombre_secc as the SaleLine name; the numeric fields again come from
            ' Constants.
            objProductos = New AppState.SaleLine(query.Item(EncodedStringTable.DecodeString(1624)).ToString, "", query.Item("nombre_secc").ToString,
                                                 nomImagen, query.Item("tabla").ToString,
                                                 Constants.GetDouble(23020), Constants.GetDouble(23028),
                                                 Constants.GetDouble(23036), Constants.GetDouble(23044),
                                                 Constants.GetInt(23052), Constants.GetInt(23056))

            objpanel_Secc = New PanelTactil.ObjetoPanel(objProductos, objProductos.nombre, "", AppState.RedondeoPanel, AppState.ImagenPanel, colorBoton, AppState.ImagenPanel, "", Constants.GetInt(23060) <> 0,
                                                        Constants.GetShape(23064))
            AddHandler objpanel_Secc.ClickBoton, AddressOf OnSectionClick
            listaboton.Add(objpanel_Secc)
            c += 1
        End While
        query.Close()

        ' As with suppliers, the first section is preselected and shown only when at least one row
        ' was read.
        panelSecciones.MostrarLista(listaboton)
        If listaboton.Count > 0 Then
            Dim Expresion As AppState.SaleLine = CType(listaboton(0), PanelTactil.ObjetoPanel).Valor
            _seccionElegida = Expresion
            lblInfoSeccion.Text = Expresion.nombre
            lblInfoSeccion.Tag = Expresion.tabla
        End If
    End Sub

    ''' <summary>
    ''' A section click clears any supplier choice and stores the section. The breadcrumb text
    ''' starts with cmdProductos.Text in one price mode and with cmdServicios.Text otherwise.
    ''' </summary>
    Private Sub OnSectionClick(ByVal sender As Object, ByVal ObjetoPanel As PanelTactil.ObjetoPanel)
        Dim colorbase As Color = Color.White
        Dim objPanelSecc As New PanelTactil.ObjetoPanel
        objPanelSecc = ObjetoPanel
        ' A click whose Valor is the ObjectHolder.Item object changes no selection, and colorbase
        ' stays white.
        If objPanelSecc.Valor IsNot ObjectHolder.Item Then
            _proveedorElegido = Nothing
            Dim i As String
            Dim Expresion As AppState.SaleLine = objPanelSecc.Valor
            _seccionElegida = Expresion
            Label12.Text = "Servicios"
            lblDescItem.Text = cmdServicios.Text & "/" & Label12.Text
            If AppState.PriceMode = EncodedStringTable.DecodeString(1563) Then
                lblDescItem.Text = cmdProductos.Text & "/" & Label12.Text
            End If
            i = Expresion.tabla

            colorbase = objPanelSecc.ColorBoton
            lblInfoSeccion.Text = Expresion.nombre
            lblInfoSeccion.Tag = i
        End If

        ' Runs on every click, so ignored clicks still reset the focus colour to white.
        cambiarColorFocusGridAInfoGridTactil(colorbase)
    End Sub

    ''' <summary>
    ''' Mirror of OnSectionClick: choosing a supplier clears _seccionElegida, so only one kind of
    ''' selection is held at a time.
    ''' </summary>
    Private Sub OnSupplierClick(ByVal sender As Object, ByVal ObjetoPanel As PanelTactil.ObjetoPanel)
        Dim colorbase As Color = Color.White
        Dim objPanelSecc As New PanelTactil.ObjetoPanel
        objPanelSecc = ObjetoPanel
        If objPanelSecc.Valor IsNot ObjectHolder.Item Then
            _seccionElegida = Nothing
            Dim i As String
            Dim Expresion As AppState.SaleLine = objPanelSecc.Valor
            _proveedorElegido = Expresion
            i = Expresion.tabla
            Label12.Text = "Proveedores"
            lblDescItem.Text = cmdServicios.Text & "/" & Label12.Text
            If AppState.PriceMode = EncodedStringTable.DecodeString(1563) Then
                lblDescItem.Text = cmdProductos.Text & "/" & Label12.Text
            End If

            colorbase = objPanelSecc.ColorBoton
            lblInfoSeccion.Text = Expresion.nombre
            lblInfoSeccion.Tag = i
        End If

        ' Runs on every click, so ignored supplier clicks also reset the focus colour to white.
        cambiarColorFocusGridAInfoGridTactil(colorbase)
    End Sub

    ''' <summary>
    ''' Each tick raises the image 50 pixels until it is fully above the top (Top no longer greater
    ''' than -Height), then parks it at Panel7.Bottom and stops the timer. With Height 120 starting
    ''' at 300, the image climbs to -100, then -150, and the next tick resets it.
    ''' </summary>
    Private Sub OnEmployeeTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEmpleado.Tick
        If imgEmp.Top > -imgEmp.Height Then
            imgEmp.Top = imgEmp.Top - 50
        Else
            imgEmp.Top = Panel7.Bottom
            tmrEmpleado.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets fixed colours for the frames and labels. Copies depend on order: frDescuento reuses
    ''' frDeuda's colour, and frVentaPeso copies frCodBarras, which must already have taken
    ''' ChildPanel's colour.
    ''' </summary>
    Private Sub ApplyColorTheme()
        frGridTactil.BackColor = AppState.ColorSettings.ObtenerColor_Barras
        frCliente.BackColor = ChildPanel.BackColor
        frDeuda.BackColor = Color.FromArgb(255, 0, 100)
        frDescuento.BackColor = frDeuda.BackColor
        Panel4.BackColor = AppState.ColorSettings.ObtenerColor_MarcoBoton
        frRecargo.BackColor = ChildPanel.BackColor
        fr_ImagenEmp.BackColor = ChildPanel.BackColor
        lblFormaPago.ForeColor = Color.White
        Label23.ForeColor = Color.White
        Label24.ForeColor = Color.White
        Label26.ForeColor = Color.White
        frCodBarras.BackColor = ChildPanel.BackColor

        frVentaPeso.BackColor = frCodBarras.BackColor

        frTarifa.BackColor = Color.DarkRed
        lblTitTarifa.ForeColor = Color.WhiteSmoke
        lblNomTarifa.ForeColor = Color.WhiteSmoke
        lblNomProd.ForeColor = Color.FromArgb(119, 119, 119)
    End Sub

End Class
