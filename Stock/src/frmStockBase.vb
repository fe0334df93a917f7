' Shows stock records in a grid and lets the user filter them by product name or code. On load it
' sets up keyboard shortcuts, positions the frames, calls LoadSuppliers and CargarDatosIniciales,
' and picks the help buttons to show for the current company. The search buttons and the Enter key
' in each text box both lead to LoadStockGrid, which adds a LIKE filter to the base stock query
' and binds the result to the grid. Escape in a text box clears it. Because of Option Compare
' Text, string comparisons here ignore case, including the Select Case on the search field.
Option Compare Text

Imports System.IO
Imports System.Drawing.Color
Imports PanelTactil
Imports Utilidades
Imports System.Data.OleDb
Imports ConexionBD.ConsultasGenericas
Imports Avisos
Imports PermisosEmpleado.VariablesPermisos

Imports Pedidos.ProcesosPedidos
Imports Ventas.ProcesosFra
Imports Comprobaciones.Validaciones

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

    Private _currentMode As Integer
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codprod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codprov As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomprov As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codsec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomsec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoExtra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codHijo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Set from the company's country by CargarDatosIniciales. It is gIDAndorra when that column is
    ''' null and stays 0 when DatosEmpresa has no rows.
    ''' </summary>
    Private _codigoPais As Integer

    Private Sub OnFormLoad(sender As Object, e As EventArgs)

        'Teclas pulsadas
        Me.KeyPreview = (gConfigKeyPress = "S")
        ' Without KeyPreview the form sees key presses only when it has focus itself, so these
        ' shortcuts rely on the configuration flag being "S".
        AddHandler Me.KeyDown, AddressOf OnFormKeyDown
        frBotones.Top = gFrBotones_Top
        frBotones.Left = gFrBotones_Left

        LoadSuppliers()
        CargarDatosIniciales()

        ' The video button sits exactly where the help button is. The company checks below decide
        ' which of the two shows. For any other company both keep their designer visibility.
        cmdYoutube.Location = cmdAyuda.Location

        If gIdEmpresa = gIdObriBex Then
            cmdAyuda.Visible = gShowAyudaObriBex
            cmdYoutube.Visible = gShowYoutubeObriBex
        End If
        If gIdEmpresa = gIdBrasarel Then
            cmdAyuda.Visible = gShowAyudaBrasarel
            cmdYoutube.Visible = gShowYoutubeBrasarel
        End If
        If gIdEmpresa = gIdPELROZO Then
            cmdAyuda.Visible = gShowAyudaPelrozo
            cmdYoutube.Visible = gShowYoutubePelrozo
        End If

        'Disposición fr_hijo
        ChildPanel.Top = fr_cabecera.Height + gFrHijoSeparacion
        fr_botones.Top = fr_cabecera.Height + ChildPanel.Height + gFramesSeparacion
    End Sub
    Private Sub OpenHelpLink(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        ' For a company not listed here, nothing is opened.
        Select Case gIdEmpresa
            Case gIdObriBex
                Process.Start(gObriBex_Youtube_Stock)
            Case gIdBrasarel
                Process.Start(gBrasarel_Youtube_Stock)
            Case gIdPELROZO
                Process.Start(gPelrozo_Youtube_Stock)
        End Select

    End Sub
    Private Sub OnFormKeyDown(sender As Object, e As KeyEventArgs)
        e.SuppressKeyPress = gConfigSupressKeyPress
        Select Case e.KeyValue
            ' The search shortcut puts the cursor in the code box, ready for SearchByCodigo.
            Case gConfigKeyBuscar
                txtCodigo.Focus()
            Case gConfigKeyNuevo
        End Select
        e.SuppressKeyPress = gConfigSupressKeyPress
    End Sub
    Sub CargarDatosIniciales()

        Dim rwDatos As OleDbDataReader
        rwDatos = Database.ConsultaBD("Select * from DatosEmpresa")

        ' Only the first row of DatosEmpresa is read. The reader is closed either way.
        If rwDatos.Read Then
            _codigoPais = IIf(IsDBNull(rwDatos.Item("pais")), gIDAndorra, rwDatos.Item("pais"))
        End If
        rwDatos.Close()

    End Sub

    Private Sub OpenTituloDocument(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' Builds the help path from the title in lower case with its spaces removed. For example,
        ' a title of "Stock Actual" looks for "stockactual" plus gExpAyudas under gPathAyudas.
        If File.Exists(Application.StartupPath & gPathAyudas & LCase(Replace(lblTitulo.Text, " ", "")) & gExpAyudas) Then
            Process.Start(Application.StartupPath & gPathAyudas & LCase(Replace(lblTitulo.Text, " ", "")) & gExpAyudas)
        Else
            MsgBox("El fichero " & LCase(Replace(lblTitulo.Text, " ", "")) & vbNewLine & Application.StartupPath & " No existe", , gAppName)
        End If
    End Sub
    Private Sub OnCloseClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub
    Private Sub ClearNombreText(sender As Object, e As EventArgs) Handles cmdLimpiarNombre.Click
        txtnombre.Text = ""
    End Sub
    Private Sub OnNombreKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnombre.KeyPress
        Select Case e.KeyChar
            ' Enter runs the same search as the button, and Escape clears the box.
            Case Convert.ToChar(Keys.Enter)
                SearchByNombre(sender, EventArgs.Empty)
            Case Convert.ToChar(Keys.Escape)
                ClearNombreText(sender, EventArgs.Empty)
        End Select
    End Sub
    Private Sub SearchByNombre(sender As Object, e As EventArgs) Handles cmdBuscarNombre.Click
        LoadStockGrid(gpNombre, txtnombre.Text)
    End Sub

    ''' <summary>
    ''' Builds the query by adding one filter to gsqlStock, then adds gsqlGroupBy. Single quotes are
    ''' doubled, so "O'Neil" becomes like '%O''Neil%'. An empty value gives '%%'. A field name that
    ''' matches no case adds no filter. For the date case, the filter alta &lt;= date is skipped
    ''' when the value equals gFechabasedatos.
    ''' </summary>
    Private Sub LoadStockGrid(pCampoBusqueda As String, pValor As Object)
        Dim Sql As String
        Dim myConsulta As DataTable

        Sql = gsqlStock
        Select Case pCampoBusqueda
            Case gpNombre
                Sql &= " and nomprod like '%" & Replace(CStr(pValor), "'", "''") & "%'"
            Case gpCodigo
                Sql &= " And codprod like '%" & Replace(CStr(pValor), "'", "''") & "%'"
            Case gpCodProveedor
                Sql &= " And codprov like '%" & Replace(CStr(pValor), "'", "''") & "%'"
            Case gSqlFechas
                If CDate(pValor) <> gFechabasedatos Then
                    Sql &= " and alta <= #" & FechaBD(pValor) & "#"
                End If
        End Select

        Sql &= gsqlGroupBy

        myConsulta = Database.ConsultaBD_DataTable(Sql)
        grid_Stock.DataSource = myConsulta
        ' Binding can leave the first row selected, so the selection is cleared after every
        ' search.
        grid_Stock.ClearSelection()

    End Sub

    Private Sub ClearCodigoText(sender As Object, e As EventArgs) Handles cmdLimpiarCodigo.Click
        txtCodigo.Text = ""
    End Sub
    Private Sub SearchByCodigo(sender As Object, e As EventArgs) Handles cmdBuscarCodigo.Click
        LoadStockGrid(gpCodigo, txtCodigo.Text)
    End Sub
    ''' <summary>
    ''' Works like the name box: Enter searches by code, and Escape clears the text.
    ''' </summary>
    Private Sub OnCodigoKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        Select Case e.KeyChar
            Case Convert.ToChar(Keys.Enter)
                SearchByCodigo(sender, EventArgs.Empty)
            Case Convert.ToChar(Keys.Escape)
                ClearCodigoText(sender, EventArgs.Empty)
        End Select
    End Sub


End Class
