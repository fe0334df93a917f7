' Drives the item-selection side of the sale window: clicking the products or services button sets
' the price mode, rearranges the side buttons and filter panels, reloads sections and picks which
' item-entry frame shows for the current layout mode. Touch-panel clicks arrive in
' OnItemPanelClick, which opens the weight entry frame, drills into a subsection or sells the line
' through Venta. AppState holds the shared state these methods read and set, including PriceMode,
' CurrentMode and the database connection. TieneStock queries a different table depending on
' PriceMode, so the mode must be set before it is called.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Media
Imports ConexionBD.ConexionBD
Imports ConexionBD.Utilidades
Imports Utilidades.Utilidades
Imports Redimensionar.Redimensionar
Imports CajaHelpers
Partial Class frm_Caja
    Inherits System.Windows.Forms.Form

    'Variables privadas
    Private Sub RefreshVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProductos.Click, cmdServicios.Click
        ' Handles both cmdProductos and cmdServicios; the visibility values set here are defaults
        ' that the Productos branch below may override.
        frProductoLibre.Visible = CajaHelpers.Constants.GetInt(23140) <> 0
        fr_UltimaVenta.Visible = CajaHelpers.Constants.GetInt(23144) <> 0
        Dim btn = CType(sender, Button)

        panelProveedores.Visible = CajaHelpers.Constants.GetInt(23148) <> 0
        panelSecciones.Visible = CajaHelpers.Constants.GetInt(23152) <> 0
        cmdFiltroProveedor.Visible = CajaHelpers.Constants.GetInt(23156) <> 0
        ' The section filter spans Panel1 by default; in products mode it shrinks to match the
        ' provider filter's width.
        cmdFiltroSecciones.Width = Panel1.Width

        Select Case btn.Name
            Case cmdServicios.Name
                AppState.PriceMode = "SERVICIOS"
            Case cmdProductos.Name
                AppState.PriceMode = "PRODUCTOS"

                cmdFiltroProveedor.Visible = CajaHelpers.Constants.GetInt(23168) <> 0
                cmdFiltroSecciones.Width = cmdFiltroProveedor.Width
                ' Provider and section panels are set again only when section groups are on;
                ' otherwise the defaults from above stay.
                If AppState.GruposSecciones = True Then
                    panelProveedores.Visible = CajaHelpers.Constants.GetInt(23172) <> 0
                    panelSecciones.Visible = CajaHelpers.Constants.GetInt(23176) <> 0
                End If
        End Select
        ResizeSideButtons(btn)
        LoadSections()
        ' The background defaults to white and changes only when a section is chosen and its
        ' ColorFondo holds a non-empty value, which is converted to an integer ARGB colour.
        Dim clrFondo As Color
        clrFondo = Color.White
        If _seccionElegida Is Nothing Then


        Else
            If _seccionElegida.ColorFondo Is StringHolder.Text = True Then
                If IsDBNull(_seccionElegida.ColorFondo) = False Then
                    If _seccionElegida.ColorFondo.Length > 0 Then
                        clrFondo = Color.FromArgb(_seccionElegida.ColorFondo)
                    End If
                End If
            End If
        End If
        ' The weighed-sale window is formatted in every mode except SIN DESCRIPCION.
        If AppState.CurrentMode <> "SIN DESCRIPCION" Then
            FormatearVentanaVentaPeso(clrFondo)
        End If

        lblDescItem.Text = btn.Text & " " & Label12.Text
        ' ABAJO and SIN DESCRIPCION each take their own visibility settings for the three entry
        ' frames; any other mode hides all three.
        If AppState.CurrentMode = "ABAJO" Then
            frCodBarras.Visible = CajaHelpers.Constants.GetInt(23208) <> 0
            fr_ItemsTactil.Visible = CajaHelpers.Constants.GetInt(23212) <> 0
            fr_ItemsClasica.Visible = CajaHelpers.Constants.GetInt(23216) <> 0


        ElseIf AppState.CurrentMode = "SIN DESCRIPCION" Then
            frCodBarras.Visible = CajaHelpers.Constants.GetInt(23228) <> 0
            fr_ItemsTactil.Visible = CajaHelpers.Constants.GetInt(23232) <> 0
            fr_ItemsClasica.Visible = CajaHelpers.Constants.GetInt(23236) <> 0


        Else
            frCodBarras.Visible = False
            fr_ItemsTactil.Visible = False
            fr_ItemsClasica.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Every side button gets a top of 3 and a height reaching down to fr_ItemsTactil, and loses
    ''' its highlight by taking cmd_Salir's back colour; the chosen button then gets
    ''' AppState.ActiveButtonColor. Example: with fr_ItemsTactil.Top at 60, each button is 57 pixels
    ''' high.
    ''' </summary>
    Private Sub ResizeSideButtons(ByVal boton As Button)
        cmdServicios.Top = 3
        cmdServicios.Height = fr_ItemsTactil.Top - cmdServicios.Top
        cmdProductos.Top = 3
        cmdProductos.Height = fr_ItemsTactil.Top - cmdServicios.Top
        cmdLibre.Top = 3
        cmdLibre.Height = fr_ItemsTactil.Top - cmdServicios.Top
        Dim Transparente As Color
        Transparente = cmd_Salir.BackColor
        cmdServicios.BackColor = Transparente
        cmdProductos.BackColor = Transparente
        cmdLibre.BackColor = Transparente

        boton.Top = 3
        boton.Height = fr_ItemsTactil.Top - boton.Top
        boton.BackColor = AppState.ActiveButtonColor
    End Sub
    ''' <summary>
    ''' Returns True at the first panel object whose SaleLine Id equals id; an empty list or no
    ''' match leaves False. Each element must hold an ObjetoPanel whose Valor is a SaleLine, or the
    ''' conversion fails.
    ''' </summary>
    Private Function HasItemWithId(ByVal id As Integer, ByVal Rs As List(Of Object)) As Boolean
        HasItemWithId = False
        For Each pers As Object In Rs
            Dim pan = New PanelTactil.ObjetoPanel
            pan = pers
            Dim fila As AppState.SaleLine
            fila = pan.Valor
            If fila.Id = id Then
                HasItemWithId = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Only the first DetVenta row of the sale is read; if the query returns no row, PanObj is left
    ''' as the caller passed it.
    ''' </summary>
    Private Sub LoadItem(ByVal id As Integer, ByRef PanObj As AppState.SaleLine)
        Dim sj As String
        sj = "SELECT IdDetVenta,IdProd,Size,Color,idOpcion,Cant,precio,sumaAdicionalesTotal,Adicionales,Operador from DetVenta WHERE IDVenta= " & CStr(id) & EncodedStringTable.DecodeString(36502)
        Dim rs2 As OleDbDataReader
        rs2 = AppState.Database.ConsultaBD(sj)
        If rs2.Read Then
            ' Null columns fall back to defaults: IdProd to 0, Size to "0", and Adicionales and
            ' Operador to empty strings. IdItem is passed as both the first and the last
            ' constructor argument.
            Dim IdItem As Integer = IIf(IsDBNull(rs2.Item("IdProd")), 0, rs2.Item("IdProd"))
            Dim size As String = IIf(IsDBNull(rs2.Item("Size")), 0, rs2.Item("Size"))
            Dim adicionales As String = IIf(IsDBNull(rs2.Item("Adicionales")), "", rs2.Item("Adicionales"))
            Dim Operador As String = IIf(IsDBNull(rs2.Item("Operador")), "", rs2.Item("Operador"))
            PanObj = New AppState.SaleLine(IdItem, "", size, Operador, adicionales, CajaHelpers.Constants.GetDouble(23488), CajaHelpers.Constants.GetDouble(23496), CajaHelpers.Constants.GetDouble(23504), CajaHelpers.Constants.GetDouble(23512), 0, IdItem)
        End If
        rs2.Close()
    End Sub
    ''' <summary>
    ''' The result starts from a configured default and becomes True when the Stock value for this
    ''' id is above zero; a null or non-positive stock, a missing row, or a PriceMode other than
    ''' PRODUCTOS or SERVICIOS leaves the default.
    ''' </summary>
    Private Function TieneStock(ByVal id As Integer) As Boolean
        TieneStock = CajaHelpers.Constants.GetInt(23524) <> 0
        Dim Sql As String
        If AppState.PriceMode = "PRODUCTOS" Then
            Sql = "select Stock from Existencias where idProd = " & CStr(id)
            Dim rs5 As OleDbDataReader
            rs5 = AppState.Database.ConsultaBD(Sql)
            If rs5.Read Then
                If IsDBNull(rs5.Item("Stock")) = False Then
                    If rs5.Item("Stock") > 0 Then
                        TieneStock = True
                    End If
                End If
            End If
            rs5.Close()
        End If
        ' Services keep their stock in the Servicio table rather than in Existencias.
        If AppState.PriceMode = "SERVICIOS" Then
            Sql = "select Stock from Servicio where idProd = " & CStr(id)
            Dim rs5 As OleDbDataReader
            rs5 = AppState.Database.ConsultaBD(Sql)
            If rs5.Read Then
                If IsDBNull(rs5.Item("Stock")) = False Then
                    If rs5.Item("Stock") > 0 Then
                        TieneStock = True
                    End If
                End If
            End If
            rs5.Close()
        End If
    End Function
    Private Sub OnItemPanelClick(ByVal sender As Object, ByVal e As PanelTactil.ObjetoPanel)
        Dim pat = New PanelTactil.ObjetoPanel
        pat = e
        If pat.Valor Is ObjectHolder.Item Then
            Exit Sub
        End If
        Dim Valor As AppState.SaleLine
        Valor = pat.Valor
        ' A TipoItem of -5 marks a weighed item: the weight entry panel opens instead of selling
        ' at once.
        If Valor.TipoItem = -5 Then
            frCodBarras.Visible = True
            txtCod.Text = Valor.Valor
            fr_ItemsTactil.Visible = False
            frVentaPeso.Visible = True
            ' With ConfigPLpc set, the price box starts at 0; otherwise it shows the item's
            ' Valor1.
            If AppState.ConfigPLpc = True Then
                txtPrecio.Text = FormatNumber(0, AppState.NumberFormat, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            Else
                txtPrecio.Text = FormatNumber(Valor.Valor1, AppState.NumberFormat, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If
            ' The sale line is stored in txtPeso.Tag, and the weight starts at 1.
            txtPeso.Tag = Valor
            txtPeso.Text = "1"
            lblNomProd.Text = Valor.Valor2
            txtPeso.Focus()
        Else
            ' Group ids at or above the configured threshold open that subsection's items in the
            ' touch panel instead of selling.
            If Valor.IdGrupo >= CajaHelpers.Constants.GetDouble(23616) Then
                CargarPanelTactilXSubSeccion(Valor.IdGrupo)
            Else
                Venta(Valor, CajaHelpers.Constants.GetInt(23624) <> 0, CajaHelpers.Constants.GetDouble(23628))
            End If
        End If
    End Sub
End Class
