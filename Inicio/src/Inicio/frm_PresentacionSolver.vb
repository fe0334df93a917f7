' A first-run setup form that collects a name, e-mail, country, currency, tax and decimal options
' and writes them to the local database. The constructor stores the caller's connection, colours
' the form and hooks the country combo. Load sets default selections and fills both the touch flag
' panel and the country combo from two queries. The accept button checks the name and country,
' then CrearOpciones builds a quoted value list for the general configuration insert and replaces
' the download-site row. Local_Opcion, Local_Moneda and BanderaSeleccionada are shared state:
' PantallaDinámica sets them per country, and CrearOpciones reads them.
Imports ConexionBD
Imports Redimensionar
Imports PanelTactil
Imports Licensing

Namespace Inicio
Public Class frm_PresentacionSolver
    ''' <summary>
    ''' Disco_num and proceso are kept only to pass to Colorear with StartupModule.Connection in the
    ''' constructor.
    ''' </summary>
    Dim Disco_num As String
    Dim proceso As String
    ''' <summary>
    ''' Supplied by the caller. It serves the country queries and every insert and delete made by
    ''' this form.
    ''' </summary>
    Dim BD_Local As ConexionBD.ConexionBD
    Dim pic_Telefono As New PictureBox
    Dim pic_Mobil As New PictureBox
    ''' <summary>
    ''' PantallaDinámica reads its Label. CrearOpciones appends its ImageFile only when it is not
    ''' Nothing.
    ''' </summary>
    Dim BanderaSeleccionada As FlagEntry
    ''' <summary>
    ''' Background for the focused input. The LostFocus handler puts white back.
    ''' </summary>
    Dim ColorFoco As Color = Color.Yellow
    Friend WithEvents objpanel_Bandera As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Set to True while rellenarPaises loads the countries and to False when it finishes.
    ''' </summary>
    Dim Escribiendo_pais As Boolean = NumericConstants.GetInt32(24128) <> 0
    ''' <summary>
    ''' Local_Opcion and Local_Moneda start from these table values. PantallaDinámica may replace
    ''' them, and CrearOpciones quotes them into the insert.
    ''' </summary>
    Dim Local_Opcion As String = StringTable.ReadEncodedString(33789)
    Dim Local_Moneda As String = StringTable.ReadEncodedString(35287)

    Public Sub New(ByVal _Bd As ConexionBD.ConexionBD, ByVal _disco_num As String, ByVal _proc As String)

        Disco_num = _disco_num
        proceso = _proc
        'Establecemos el Valor de la propiedad local de BD_CentroGestion dado al Instanciar.
        BD_Local = _Bd
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Runs after InitializeComponent because ColorearFormulario works on the form's controls,
        ' which exist only once the designer code has run.
        Dim Colorear As New Redimensionar.Colorear(StartupModule.Connection, Disco_num, proceso)
        Colorear.ColorearFormulario(Me)

        ' Attached here rather than with Handles, so the handler exists only after cb_Pais has
        ' been created.
        AddHandler cb_Pais.SelectedIndexChanged, AddressOf cb_Pais_SelectedIndexChanged
    End Sub


    Private Sub frm_PresentacionSolver_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Forces a full repaint each time the form becomes active.
        Me.Refresh()

    End Sub
    Private Sub frm_PresentacionSolver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblTipoPrograma.Text = AppInfo.SettingPrimary
        ' Fixed indices assume the designer lists hold at least 10 and 7 items. A shorter list
        ' makes the assignment throw ArgumentOutOfRangeException.
        cbMoneda.SelectedIndex = 9
        cbImpuesto.SelectedIndex = 6

        rellenarPaises()

        ' Set only after rellenarPaises has bound the data source, because before that the combo
        ' has no rows. Index 6 selects the seventh row of the merged table.
        cb_Pais.SelectedIndex = 6

        lblSitioDescarga.Text = ""
        ' Makes Panel3 blend with the flag panel's background.
        Panel3.BackColor = panelBanderas.BackColor

    End Sub
    ''' <summary>
    ''' Each row of the first query becomes a flag button with a 12-point font, and each row of the
    ''' second query one with a 10-point font. All buttons go into one list, first-query buttons
    ''' first, so the panel shows them in that order. Every button raises panelBanderas_ClickBoton.
    ''' </summary>
    Private Sub rellenarPaises()
        Escribiendo_pais = True
        Dim lista_panel As New List(Of Object)
        Dim sql_pais_bandera As String
        Dim dTable_Paises As DataTable
        Dim dTable_Paises_2 As DataTable
        Dim dRowPais As DataRow
        Dim p_pais As FlagEntry

        sql_pais_bandera = StringTable.ReadEncodedString(33436)

        dTable_Paises = BD_Local.ConsultaBD_DataTable(sql_pais_bandera)
        For Each dRowPais In dTable_Paises.Rows
            ' pais_idioma becomes the label, and Codigo_iso becomes the image file name that
            ' CrearObjetoPanel looks for.
            p_pais = New FlagEntry(dRowPais("pais_idioma").ToString, dRowPais("Codigo_iso").ToString)
            objpanel_Bandera = New PanelTactil.ObjetoPanel
            objpanel_Bandera = CrearObjetoPanel(p_pais, 12)

            AddHandler objpanel_Bandera.ClickBoton, AddressOf panelBanderas_ClickBoton

            lista_panel.Add(objpanel_Bandera)
        Next

        sql_pais_bandera = StringTable.ReadEncodedString(33580)
        dTable_Paises_2 = BD_Local.ConsultaBD_DataTable(sql_pais_bandera)
        For Each dRowPais In dTable_Paises_2.Rows
            p_pais = New FlagEntry(dRowPais("pais_idioma").ToString, dRowPais("Codigo_iso").ToString)
            objpanel_Bandera = New PanelTactil.ObjetoPanel
            objpanel_Bandera = CrearObjetoPanel(p_pais, 10)

            AddHandler objpanel_Bandera.ClickBoton, AddressOf panelBanderas_ClickBoton
            lista_panel.Add(objpanel_Bandera)
        Next
        ' DataTable.Merge adds the first query's rows to the second table, combining matching rows
        ' only if a primary key is defined. The combo therefore lists second-query countries
        ' first, the reverse of the flag panel order.
        dTable_Paises_2.Merge(dTable_Paises)
        panelBanderas.MostrarLista(lista_panel)
        ' The combo displays pais_idioma. Its value is the same Codigo_iso column that names the
        ' flag image.
        cb_Pais.DataSource = dTable_Paises_2
        cb_Pais.DisplayMember = "pais_idioma"
        cb_Pais.ValueMember = "Codigo_iso"
        Escribiendo_pais = False
    End Sub
    ''' <summary>
    ''' valor must be a FlagEntry, or DirectCast throws InvalidCastException. An image loads only
    ''' when ImageFile is longer than two characters and the file exists under
    ''' Application.StartupPath. For example, "es.png" loads StartupPath\es.png, while "es" is
    ''' skipped and the button shows only its label. Valor keeps the FlagEntry so click handlers can
    ''' recover the country.
    ''' </summary>
    Public Function CrearObjetoPanel(ByVal valor As Object, ByVal tamLetra As Integer) As PanelTactil.ObjetoPanel
        Dim o As New PanelTactil.ObjetoPanel
        Dim p As FlagEntry
        p = DirectCast(valor, FlagEntry)

        o = New PanelTactil.ObjetoPanel()
        If IsDBNull(p.ImageFile) = False Then

            If p.ImageFile.Length > 2 Then
                If System.IO.File.Exists(Application.StartupPath & "\" & p.ImageFile) = True Then

                    ' Image.FromFile keeps the file open for as long as the image is alive.
                    o.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\" & p.ImageFile)

                End If

            End If


        End If
        o.MostrarImagen = True
        o.VisibleLabel = True
        o.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        o.ColorLetraLabel = Color.Black
        o.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
        ' tamLetra sets the button font size, 12 or 10 as passed by rellenarPaises.
        o.FuenteTextoBoton = New Font("Microsoft Sans Serif", tamLetra, FontStyle.Regular)
        o.TextoLabel = p.Label
        o.VisibleLabel = True
        o.Anchor = AnchorStyles.None
        o.Padding = New Padding(0, 0, 0, 0)
        o.Valor = p
        Return o
    End Function



    ''' <summary>
    ''' Checks only the name. With no Handles clause, this runs only if it is attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txt_Nombre.Text.Length > 1 Then
            CrearOpciones()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Comprueba los datos por favor.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        End If

    End Sub
    ''' <summary>
    ''' The name and the country text must each be at least two characters long. For example, "A"
    ''' fails and focus returns to txt_Nombre. On success the configuration is written before
    ''' DialogResult becomes OK and the form closes.
    ''' </summary>
    Private Sub cmdAceptar_Click_FK(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        If txt_Nombre.Text.Length > 1 Then
            If cb_Pais.Text.Length > 1 Then
                CrearOpciones()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                MsgBox("Elige un País por favor.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, StringTable.ReadEncodedString(30878))
                Dim resultado As Boolean = cb_Pais.Focus()
            End If
        Else
            Dim resultado As MsgBoxResult = MsgBox("Comprueba los datos por favor.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, StringTable.ReadEncodedString(30878))
            txt_Nombre.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Builds a comma-separated value list that Insert_BD_Local places into CONFIG_GENERAL. Every
    ''' value ends with a comma, including the last one. Single quotes in the name, e-mail, tax text
    ''' and country are doubled so they stay inside their quoted values.
    ''' </summary>
    Public Sub CrearOpciones()
        Dim instruccion_insert As String = ""
        instruccion_insert = instruccion_insert & "'" & Me.txt_Nombre.Text.Replace("'", "''") & "'" & ","
        instruccion_insert = instruccion_insert & " " & "''" & ","
        instruccion_insert = instruccion_insert & " " & "''" & ","
        instruccion_insert = instruccion_insert & " " & "''" & ","
        instruccion_insert = instruccion_insert & " " & "''" & ","
        instruccion_insert = instruccion_insert & " " & "''" & ","
        instruccion_insert = instruccion_insert & "''" & ","
        instruccion_insert = instruccion_insert & "'" & Me.txt_Email.Text.Replace("'", "''") & "'" & ","
        instruccion_insert = instruccion_insert & "'Pinta'" & ","
        ' Gives 0 when opt0Dec is checked and 1 otherwise.
        instruccion_insert = instruccion_insert & StringTable.ReadEncodedString(34684) & IIf(opt0Dec.Checked, 0, 1) & "'" & ","
        instruccion_insert = instruccion_insert & StringTable.ReadEncodedString(34711)

        ' When cbImpuesto shows "NO", the free text from txtImpuesto is stored instead of the
        ' combo text.
        instruccion_insert = instruccion_insert & StringTable.ReadEncodedString(34746) & IIf((cbImpuesto.Text = "NO"), txtImpuesto.Text.Replace("'", "''"), cbImpuesto.Text) & "'" & ","
        instruccion_insert = instruccion_insert & StringTable.ReadEncodedString(35366)
        instruccion_insert = instruccion_insert & "'" & Local_Moneda & "'" & ","

        instruccion_insert = instruccion_insert & StringTable.ReadEncodedString(34803)
        instruccion_insert = instruccion_insert & StringTable.ReadEncodedString(34820)
        instruccion_insert = instruccion_insert & "'" & cb_Pais.Text.Replace("'", "''") & "'" & ","
        instruccion_insert = instruccion_insert & "'es'" & ","
        instruccion_insert = instruccion_insert & StringTable.ReadEncodedString(34925) & 0 & "'" & ","
        instruccion_insert = instruccion_insert & "'" & Local_Opcion & "'" & ","
        instruccion_insert = instruccion_insert & "'Última Actualización: 06-03-2012'" & ","
        instruccion_insert = instruccion_insert & "'Primera_Pantalla'" & ","
        ' With no flag chosen, the image value is left out, so the list then has one value fewer.
        If BanderaSeleccionada Is Nothing Then

        Else
            instruccion_insert = instruccion_insert & "'" & BanderaSeleccionada.ImageFile & "'" & ","
        End If


        Dim resultado As Integer = BD_Local.Insert_BD_Local("CONFIG_GENERAL", instruccion_insert, "")

        ' The stored download site is this fixed text, which replaces whatever the download-site
        ' controls had put in the label.
        lblSitioDescarga.Text = StringTable.ReadEncodedString(35083)

        ' Deleting before inserting leaves a single SITIO_DESCARGA row, even after repeated runs.
        resultado = BD_Local.Delete_BD_Local("TBl_CONFIG_GENERAL", "Opcion_Config='SITIO_DESCARGA'")
        BD_Local.Insert_BD_Local("TBl_CONFIG_GENERAL", "'SITIO_DESCARGA', '" & lblSitioDescarga.Text & "'" & ",", "")


    End Sub

    ''' <summary>
    ''' One handler serves six inputs. sender is Object, so BackColor is resolved late at run time.
    ''' </summary>
    Private Sub txt_Nombre_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Nombre.GotFocus, txt_Email.GotFocus, cb_Pais.GotFocus, cbMoneda.GotFocus, cbImpuesto.GotFocus, txtImpuesto.GotFocus
        sender.BackColor = ColorFoco
    End Sub

    Private Sub txt_Nombre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Nombre.LostFocus, txt_Email.LostFocus, cb_Pais.LostFocus, cbMoneda.LostFocus, cbImpuesto.LostFocus, txtImpuesto.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub cbImpuesto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbImpuesto.SelectedIndexChanged
        ' txtImpuesto is shown only when the combo text is exactly "NO", compared
        ' case-sensitively.
        txtImpuesto.Visible = False

        If cbImpuesto.Text = "NO" Then
            txtImpuesto.Visible = True
        End If
    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frConfInicial.Paint

    End Sub
    ''' <summary>
    ''' Resets vMoneda, vImpuesto and Local_Opcion to defaults, then overrides them by the flag
    ''' label. A branch that leaves a value alone keeps its default. Local_Moneda is not reset here,
    ''' so a branch that skips it keeps its earlier value. BanderaSeleccionada must be set, or
    ''' reading its Label throws NullReferenceException.
    ''' </summary>
    Private Sub PantallaDinámica()

        Dim vMoneda As String = StringTable.ReadEncodedString(32373)
        Dim vImpuesto As String = StringTable.ReadEncodedString(32103)
        Local_Opcion = StringTable.ReadEncodedString(33789)

        ' The label is upper-cased before comparison. Cases are tried in order and the first match
        ' wins.
        Select Case UCase(BanderaSeleccionada.Label)
            Case StringTable.ReadEncodedString(33807)
                vMoneda = StringTable.ReadEncodedString(32384)
                Local_Moneda = StringTable.ReadEncodedString(33822)
                vImpuesto = StringTable.ReadEncodedString(32110)

            Case StringTable.ReadEncodedString(33825)
                vMoneda = StringTable.ReadEncodedString(32436)
                Local_Opcion = StringTable.ReadEncodedString(33844)

            Case StringTable.ReadEncodedString(33853)
                vMoneda = StringTable.ReadEncodedString(32315)
                Local_Opcion = StringTable.ReadEncodedString(33868)

            Case StringTable.ReadEncodedString(33875)
                vMoneda = StringTable.ReadEncodedString(32460)
                vImpuesto = StringTable.ReadEncodedString(32094)
                Local_Opcion = StringTable.ReadEncodedString(33888)

            Case StringTable.ReadEncodedString(33895)
                vMoneda = StringTable.ReadEncodedString(32436)
                Local_Opcion = StringTable.ReadEncodedString(33906)

            Case StringTable.ReadEncodedString(33913)
                vMoneda = StringTable.ReadEncodedString(32436)
                Local_Opcion = StringTable.ReadEncodedString(33868)

            Case StringTable.ReadEncodedString(33930)
                vMoneda = StringTable.ReadEncodedString(33951)
                Local_Opcion = StringTable.ReadEncodedString(33962)

            Case StringTable.ReadEncodedString(33971)
                vMoneda = StringTable.ReadEncodedString(32436)

            Case StringTable.ReadEncodedString(33980)
                vMoneda = StringTable.ReadEncodedString(32373)
                vImpuesto = StringTable.ReadEncodedString(32140)
                Local_Opcion = StringTable.ReadEncodedString(34021)

            Case StringTable.ReadEncodedString(34028)
                vMoneda = StringTable.ReadEncodedString(32373)
                Local_Opcion = StringTable.ReadEncodedString(34043)

            Case StringTable.ReadEncodedString(34050)
                vMoneda = StringTable.ReadEncodedString(32445)
                Local_Opcion = StringTable.ReadEncodedString(33868)

            Case StringTable.ReadEncodedString(34069)
                vMoneda = StringTable.ReadEncodedString(32421)
                vImpuesto = StringTable.ReadEncodedString(32133)
                Local_Opcion = StringTable.ReadEncodedString(34086)

            Case StringTable.ReadEncodedString(34093)
                vMoneda = StringTable.ReadEncodedString(32406)
                Local_Opcion = StringTable.ReadEncodedString(34043)

            Case StringTable.ReadEncodedString(34110)
                vMoneda = StringTable.ReadEncodedString(32480)
                vImpuesto = StringTable.ReadEncodedString(32126)
                Local_Opcion = StringTable.ReadEncodedString(34043)

            Case StringTable.ReadEncodedString(34119)
                vMoneda = StringTable.ReadEncodedString(32373)
                ' If "NO" is an item in cbImpuesto, setting the text changes the selection, and
                ' its handler then shows txtImpuesto.
                vImpuesto = "NO"

            Case StringTable.ReadEncodedString(34142)
                vMoneda = StringTable.ReadEncodedString(32436)
                Local_Opcion = StringTable.ReadEncodedString(33906)

            Case StringTable.ReadEncodedString(34157)
                vMoneda = StringTable.ReadEncodedString(32300)
                Local_Opcion = StringTable.ReadEncodedString(34176)

            Case StringTable.ReadEncodedString(34183)
                vMoneda = StringTable.ReadEncodedString(32384)
                Local_Moneda = StringTable.ReadEncodedString(33822)
                Local_Opcion = StringTable.ReadEncodedString(33789)

            Case StringTable.ReadEncodedString(34196)
                vMoneda = StringTable.ReadEncodedString(32384)
                Local_Moneda = StringTable.ReadEncodedString(33822)
                Local_Opcion = StringTable.ReadEncodedString(34213)

            Case StringTable.ReadEncodedString(34222)
                vMoneda = StringTable.ReadEncodedString(32360)

            Case StringTable.ReadEncodedString(34243)
                vMoneda = StringTable.ReadEncodedString(32384)
                Local_Moneda = StringTable.ReadEncodedString(33822)

            Case StringTable.ReadEncodedString(34260)
                vMoneda = StringTable.ReadEncodedString(32436)
                Local_Opcion = StringTable.ReadEncodedString(34273)

            Case StringTable.ReadEncodedString(34280)
                vMoneda = StringTable.ReadEncodedString(32287)
                vImpuesto = StringTable.ReadEncodedString(32151)
                Local_Opcion = StringTable.ReadEncodedString(33868)

            Case StringTable.ReadEncodedString(34293)
                vMoneda = StringTable.ReadEncodedString(32373)
                vImpuesto = StringTable.ReadEncodedString(32162)
                Local_Opcion = StringTable.ReadEncodedString(34300)

            ' Any label that matches no case gets the same currency and option values as the
            ' explicit default branches.
            Case Else
                vMoneda = StringTable.ReadEncodedString(32384)
                Local_Moneda = StringTable.ReadEncodedString(33822)
                Local_Opcion = StringTable.ReadEncodedString(33789)

        End Select


        ' The chosen values reach the form only through these combo texts.
        cbMoneda.Text = vMoneda
        cbImpuesto.Text = vImpuesto
    End Sub

    Private Sub lblTipoPrograma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTipoPrograma.Click

    End Sub

    Private Sub Label9_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblTipoPrograma.Paint
        ' Reapplies transparency on every paint through a late-bound call on sender.
        sender.backcolor = Color.Transparent
    End Sub

    Private Sub frm_PresentacionSolver_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Runs on Shown because the form is visible by then, so the focus request can take effect.
        Dim resultado As Boolean = txt_Nombre.Focus()
    End Sub


    Private Sub cbSitioDescarga_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSitioDescarga.SelectedIndexChanged
        ' A non-blank choice cancels custom entry. The label always copies the combo text, even
        ' when it is blank.
        If Trim(cbSitioDescarga.Text).Length > 0 Then
            optOtrasDescargas.Checked = False
            txtOtrasDescargas.Text = ""
            txtOtrasDescargas.Visible = False
        End If
        lblSitioDescarga.Text = cbSitioDescarga.Text

    End Sub

    Private Sub optOtrasDescargas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOtrasDescargas.CheckedChanged
        If optOtrasDescargas.Checked = True Then
            ' Resetting to index 0 raises cbSitioDescarga_SelectedIndexChanged. If item 0 is not
            ' blank, that handler unticks this option and hides the text box again.
            cbSitioDescarga.SelectedIndex = 0
            txtOtrasDescargas.Visible = True
            txtOtrasDescargas.Focus()
        End If

    End Sub

    Private Sub txtOtrasDescargas_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtrasDescargas.TextChanged
        ' The label follows the typed text only while the custom option is ticked.
        If optOtrasDescargas.Checked = True Then
            lblSitioDescarga.Text = txtOtrasDescargas.Text
        End If

    End Sub

    ''' <summary>
    ''' Immutable pair of a country label and its image file name, built from one query row.
    ''' </summary>
    Private Class FlagEntry
        Private _label As String
        Private _imageFile As String

        Public Sub New(ByVal etiqueta As String, ByVal archivoImagen As String)
            _label = etiqueta
            _imageFile = archivoImagen
        End Sub

        Public ReadOnly Property Label() As String
            Get
                Return _label
            End Get
        End Property

        Public ReadOnly Property ImageFile() As String
            Get
                Return _imageFile
            End Get
        End Property
    End Class

End Class
End Namespace
