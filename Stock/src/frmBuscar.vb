' Serves as a modal search dialog that lets the user pick a stock item and passes its code back to
' the caller. On load it builds a row of touch-panel buttons: one leading button with no value,
' then one per row of a supplier query. It also reads one profile value into formatoAnchoColumnas.
' Supplier clicks, the two search buttons and Enter in either text box all go through mostrarGrid,
' which adds a filter to a base query and binds the result to grid_Stock. Clicking a data row
' stores its CodigoInt in _selectedCode and closes with OK, while Button1 closes with Cancel.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Globals

Public Class frmBuscar
    Inherits System.Windows.Forms.Form

    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Set only by grid_Stock_CellClick, so it stays 0 when the dialog is cancelled and callers
    ''' should read it only after DialogResult.OK.
    ''' </summary>
    Friend _selectedCode As Long = 0
    ''' <summary>
    ''' Filled by CargarDatosIniciales from the first profile row. It stays 0 when there is no row
    ''' or the column is DBNull.
    ''' </summary>
    Dim formatoAnchoColumnas As Integer = 0

    Public Sub New()

        InitializeComponent()

        ' Runs after InitializeComponent so the controls exist. It scales the form from its
        ' designed size to the primary screen's working area.
        Dim objRedimensionar As New Redimensionar.Redimensionar
        objRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim objColorear As New Redimensionar.Colorear(AppState.Database.conexion, AppState.Utilities.disco_num, AppState.Utilities.proc)
        objColorear.ColorearFormulario(Me)

        ' The connection string is lowercased before matching. Both branches set the same four
        ' shared colors, and the second also sets DefaultLabel. When neither matches, AppState is
        ' left unchanged.
        If LCase(AppState.Database.conexion.ConnectionString).Contains(ParaIdiomas.LetraIdioma(468)) Then
            AppState.SilverColor = objColorear.ObtenercolorZoom1
            AppState.LightGrayColor = objColorear.ObtenercolorZoom2
            AppState.GainsboroColor = objColorear.ObtenercolorZoom3
            AppState.WhiteSmokeColor = objColorear.ObtenercolorZoom4
        ElseIf LCase(AppState.Database.conexion.ConnectionString).Contains(ParaIdiomas.LetraIdioma(505)) Then
            AppState.DefaultLabel = ParaIdiomas.LetraIdioma(552)
            AppState.SilverColor = objColorear.ObtenercolorZoom1
            AppState.LightGrayColor = objColorear.ObtenercolorZoom2
            AppState.GainsboroColor = objColorear.ObtenercolorZoom3
            AppState.WhiteSmokeColor = objColorear.ObtenercolorZoom4
        End If

    End Sub

    Private Sub frmBuscar_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' With KeyPreview on, the form sees keys before the focused control, so Escape returns
        ' focus to txtCodigo from anywhere on the form.
        KeyPreview = True
        AddHandler Me.KeyDown, AddressOf frmBuscar_KeyDown

        MostrarPanelProveedores()
        CargarDatosIniciales()

        ' Places both frames below the header. For example, a header 80 high and button frame 40
        ' high put frHijo at 95 and fr_botones at 135.
        frHijo.Top = fr_cabecera.Height + 15              'Siempre 15 píxeles debajo del panel cabecera
        fr_botones.Top = fr_cabecera.Height + fr_botones.Height + 15

    End Sub

    Public Sub CargarDatosIniciales()

        Dim rsPerfiles As OleDbDataReader

        rsPerfiles = AppState.Database.ConsultaBD(ParaIdiomas.LetraIdioma(3267))
        ' Only the first row of the result is used.
        If rsPerfiles.Read Then
            formatoAnchoColumnas = IIf(IsDBNull(rsPerfiles(ParaIdiomas.LetraIdioma(3334))), 0, rsPerfiles(ParaIdiomas.LetraIdioma(3334)))
        End If
        rsPerfiles.Close()

    End Sub

    Private Sub frmBuscar_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Keys start out suppressed and are released at the end, so only Escape is swallowed,
        ' because Exit Sub skips the reset.
        e.SuppressKeyPress = True
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape
                txtCodigo.Focus()
                Exit Sub
        End Select
        e.SuppressKeyPress = False
    End Sub

    Private Sub MostrarPanelProveedores()
        Dim valorElemento As Integer = 0
        Dim colelem As New List(Of Object)
        Dim rsProveedor As OleDbDataReader = AppState.Database.ConsultaBD(ParaIdiomas.LetraIdioma(3359))

        ' This leading button has a Valor of Nothing. The click handler turns that into
        ' LetraIdioma(3511) as the filter value.
        objpanel_Prov = New PanelTactil.ObjetoPanel


        ' valorElemento counts the buttons already added, and Mod 4 cycles the color level through
        ' 0 to 3. For example, the fifth button (valorElemento 4) gets level 0 again.
        Dim resto = valorElemento Mod 4
        objpanel_Prov.VisibleLabel = False
        objpanel_Prov.ColorMarcoBoton = Color.Silver
        objpanel_Prov.ColorBoton = AppState.GetColorForLevel(resto)
        objpanel_Prov.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Prov.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
        objpanel_Prov.FuenteTextoBoton = New Font("Arial", 14, FontStyle.Bold)
        objpanel_Prov.TextoBoton = ParaIdiomas.LetraIdioma(3474)
        objpanel_Prov.Anchor = AnchorStyles.Top
        objpanel_Prov.Valor = Nothing
        AddHandler objpanel_Prov.ClickBoton, AddressOf objpanelInterno_ClickBoton

        colelem.Add(objpanel_Prov)
        valorElemento = valorElemento + 1

        While rsProveedor.Read()

            objpanel_Prov = New PanelTactil.ObjetoPanel


            objpanel_Prov.VisibleLabel = False
            resto = valorElemento Mod 4
            objpanel_Prov.ColorBoton = AppState.GetColorForLevel(resto)
            objpanel_Prov.ColorMarcoBoton = Color.Silver
            objpanel_Prov.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Prov.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Prov.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            objpanel_Prov.FuenteTextoBoton = New Font("Arial", 14, FontStyle.Bold)
            objpanel_Prov.TextoBoton = (rsProveedor.Item(ParaIdiomas.LetraIdioma(3485)))
            objpanel_Prov.Anchor = AnchorStyles.Top
            ' The first column goes into First, which the click handler passes on, and the display
            ' column goes into the second slot.
            Dim opcionproveedor As New AppState.TextPair((rsProveedor.Item(ParaIdiomas.LetraIdioma(3498))).ToString, (rsProveedor.Item(ParaIdiomas.LetraIdioma(3485))).ToString)
            objpanel_Prov.Valor = opcionproveedor
            AddHandler objpanel_Prov.ClickBoton, AddressOf objpanelInterno_ClickBoton

            colelem.Add(objpanel_Prov)
            valorElemento = valorElemento + 1

        End While
        rsProveedor.Close()

        ' The reader is closed before the whole list is handed to the panel in one call.
        panelProveedor.MostrarLista(colelem)
    End Sub

    Private Sub objpanelInterno_ClickBoton(ByVal sender As Object, ByVal e As Object)

        ' The new instance is replaced at once by e, which is the clicked panel.
        Dim objpanelInterno As New PanelTactil.ObjetoPanel
        objpanelInterno = e
        Dim numdatos As String
        If objpanelInterno.Valor Is Nothing Then
            numdatos = ParaIdiomas.LetraIdioma(3511)
        Else
            Dim opcionproveedor As AppState.TextPair = objpanelInterno.Valor
            numdatos = opcionproveedor.First
        End If
        ' Every button click uses the same tipo, so the value always goes through the CLng branch
        ' of mostrarGrid.
        mostrarGrid(ParaIdiomas.LetraIdioma(3516), numdatos)

    End Sub
    Private Sub mostrarGrid(tipo As String, cd As Object)
        Dim sql As String = ParaIdiomas.LetraIdioma(3535)
        ' tipo picks the filter. The name and code searches double single quotes before embedding
        ' the text. The third case adds a filter only when CLng(cd) is above 0, so 0 gives the
        ' unfiltered base query, and cd must be convertible to Long.
        Select Case tipo
            Case ParaIdiomas.LetraIdioma(3485)
                sql = sql & ParaIdiomas.LetraIdioma(4247) & Replace(CStr(cd), "'", "''") & ParaIdiomas.LetraIdioma(4314)
            Case ParaIdiomas.LetraIdioma(3498)
                sql = sql & ParaIdiomas.LetraIdioma(4319) & Replace(CStr(cd), "'", "''") & ParaIdiomas.LetraIdioma(4388)
            Case ParaIdiomas.LetraIdioma(3516)
                If CLng(cd) > 0 Then sql = sql & ParaIdiomas.LetraIdioma(4391) & cd
        End Select
        ' This suffix is appended whether or not a filter was added.
        sql = sql + ParaIdiomas.LetraIdioma(4444)

        Dim dt As DataTable = AppState.Database.ConsultaBD_DataTable(sql)
        grid_Stock.DataSource = dt
        ' Nothing starts selected, because a row is chosen by clicking it.
        grid_Stock.ClearSelection()
    End Sub


    Private Sub grid_Stock_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grid_Stock.CellClick

        ' A RowIndex of -1 is the header row, which is ignored.
        If e.RowIndex > -1 Then
            Dim row As DataGridViewRow = grid_Stock.Rows.Item(e.RowIndex)
            ' The query result must contain a CodigoInt column, and its value is converted to Long
            ' on assignment.
            _selectedCode = (row.Cells("CodigoInt").Value)
            DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub cmdLimpiarNombre_Click(sender As Object, e As EventArgs) Handles cmdLimpiarNombre.Click
        txtnombre.Text = ""
    End Sub
    Private Sub cmdLimpiarCodigo_Click(sender As Object, e As EventArgs) Handles cmdLimpiarCodigo.Click
        txtCodigo.Text = ""
    End Sub

    Private Sub cmdBuscarNombre_Click(sender As Object, e As EventArgs) Handles cmdBuscarNombre.Click
        mostrarGrid(ParaIdiomas.LetraIdioma(3485), txtnombre.Text)
    End Sub
    Private Sub cmdBuscarCodigo_Click(sender As Object, e As EventArgs) Handles cmdBuscarCodigo.Click
        mostrarGrid(ParaIdiomas.LetraIdioma(3498), txtCodigo.Text)
    End Sub
    ''' <summary>
    ''' Enter runs the code search and Esc (char 27) clears the box. The click handlers are called
    ''' directly with a Nothing event argument.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                cmdBuscarCodigo_Click(sender, Nothing)
            Case Convert.ToChar(27)
                cmdLimpiarCodigo_Click(sender, Nothing)
        End Select
    End Sub
    ''' <summary>
    ''' One handler serves both text boxes. It sets BackColor on sender through late binding to
    ''' highlight the box with focus.
    ''' </summary>
    Private Sub txtCodigo_GotFocus(sender As Object, e As EventArgs) Handles txtCodigo.GotFocus, txtnombre.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub txtnombre_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnombre.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                cmdBuscarNombre_Click(sender, Nothing)
            Case Convert.ToChar(27)
                cmdLimpiarNombre_Click(sender, Nothing)
        End Select
    End Sub
    ''' <summary>
    ''' Restores the white background that GotFocus replaced.
    ''' </summary>
    Private Sub txtCodigo_LostFocus(sender As Object, e As EventArgs) Handles txtCodigo.LostFocus, txtnombre.LostFocus
        sender.BackColor = Color.White
    End Sub
End Class
