' Sets up the general configuration form when it loads and handles its field events. Load stacks
' the panels, chooses a logo from the connection string and `_version`, and loads the
' configuration. It then fills `panelBanderas` with one touch panel per row of
' `BD_Clientes_IdFiscal`. `CrearObjetoPanel` builds each panel, and every panel's click is routed
' to `cmdSeleccionIdFiscal_Click`. The handlers read the shared fields `_database`, `_version`,
' `_colorScheme` and `_defaultColor`, and `objpanel_Bandera` holds only the last panel built.
Imports System.IO
Imports System.Data.SqlClient
Imports PanelTactil

Imports Utilidades.Utilidades


Partial Public Class frm_ConfiguracionGeneral
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters: panels are placed before any logo is moved onto picLogo's position, and the
    ''' "rentetec" check runs after the "solver" one, so its logo wins when both match.
    ''' </summary>
    Private Sub frm_Configuracion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RedimensionarFormulario()

        AjustarVentanaControles()


        ' LCase makes this match case-insensitive; the version checks below are
        ' case-sensitive.
        If LCase(_database.conexion.ConnectionString).Contains("solver") = True Then
            picLogoSolver.Location = picLogo.Location
            ' Visible is given Integers that convert implicitly to Boolean: 0 becomes False and
            ' any nonzero value True.
            picLogo.Visible = 0
            picLogoSolver.Visible = 1
        End If
        If _version.Contains("rentetec") = True Then
            PicLogoGrati.Location = picLogo.Location
            picLogo.Visible = 0
            ' The solver logo is hidden again here because the connection-string check above may
            ' also have shown it.
            picLogoSolver.Visible = 0
            PicLogoGrati.Visible = 1
        End If
        LoadConfiguration()
        CargarComboConTablaIDFiscal()
        cmdAyuda.Visible = 1
        cmdYoutube.Visible = 1
        ' cmdYoutube takes cmdAyuda's position, and both buttons stay visible unless one of the
        ' exact version names below matches.
        cmdYoutube.Location = cmdAyuda.Location
        If _version = "fenixhome" Then
            cmdAyuda.Visible = 0
            cmdYoutube.Visible = 0
        End If
        If _version = "fenixam" Then
            cmdAyuda.Visible = 0
            cmdYoutube.Visible = 0
        End If
        Me.BackColor = _colorScheme.ObtenerColor_Barras

    End Sub

    Private Sub RedimensionarFormulario()

    End Sub

#Region "Redimensionar diseño"



    Private Sub AjustarVentanaControles()
        ' Panel1 is assumed to sit at the top. For example, with Panel1 60 high and
        ' frConfiguracion1 300 high, frConfiguracion1.Top is 60 and Panel2.Top is 370.
        frConfiguracion1.Top = Panel1.Height + 0
        Panel2.Top = frConfiguracion1.Height + Panel1.Height + 10
    End Sub
#End Region

#Region "txtNombre"

    Private Sub txNombre_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDireccion.LostFocus, txtPoblacion.LostFocus, txtProvincia.LostFocus, txtCP.LostFocus, txtCIF.LostFocus, txtMovil.LostFocus, txtEmail.LostFocus, txtWeb.LostFocus, txtPais.LostFocus, txtTelefono.LostFocus, txtNombre.LostFocus, cbIdFiscal.LostFocus, cbMoneda.LostFocus
        ' sender is an Object, so BackColor is resolved late-bound at run time. Any control that
        ' handles these events must expose that property.
        sender.BackColor = Color.white
    End Sub
    Private Sub txNombre_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDireccion.GotFocus, txtPoblacion.GotFocus, txtProvincia.GotFocus, txtCP.GotFocus, txtCIF.GotFocus, txtMovil.GotFocus, txtEmail.GotFocus, txtWeb.GotFocus, txtPais.GotFocus, txtTelefono.GotFocus, txtNombre.GotFocus, cbIdFiscal.GotFocus, cbMoneda.GotFocus
        sender.BackColor = _defaultColor
    End Sub
#End Region

#Region "txtIDFiscal"
    Private Sub txtIdFiscal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIdFiscal.TextChanged
        ' Text of length 0 or 1 keeps the default caption. For example, "A" shows "Identificación
        ' fiscal", while "NI" shows "NI".
        If txtIdFiscal.Text.Length > 1 Then
            lblIDFiscal.Text = txtIdFiscal.Text
        Else
            lblIDFiscal.Text = "Identificación fiscal"
        End If

        ' Any text change shows the save button, including a change made by code.
        cmdGuardar.Visible = 1

    End Sub
#End Region

#Region "Botones"

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        ' Cancel tells a caller using ShowDialog that the form was left without saving.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub



#End Region

#Region "Seleccionar País"

    Public Function CrearObjetoPanel(ByVal valor As Object, ByVal tamLetra As Integer) As ObjetoPanel
        Dim NuevoObjeto As New ObjetoPanel
        ' This is an implicit cast, so a value that is not a BannerItem throws at run time.
        Dim ObjetoValor As BannerItem = valor

        NuevoObjeto = New ObjetoPanel

        ' An image is loaded only if Path is longer than one character and names a file under the
        ' startup folder. Otherwise the panel has no image, though MostrarImagen is still set.
        If IsDBNull(ObjetoValor.Path) = 0 Then
            If ObjetoValor.Path.Length > 1 Then
                If System.IO.File.Exists(Application.StartupPath & "\" & ObjetoValor.Path) Then
                    NuevoObjeto.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\" & ObjetoValor.Path)
                End If
            End If
        End If

        NuevoObjeto.MostrarImagen = 1
        NuevoObjeto.VisibleLabel = 1
        NuevoObjeto.AlineacionTextoLabel = ContentAlignment.BottomCenter
        NuevoObjeto.ColorLetraLabel = Color.Black
        NuevoObjeto.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom

        NuevoObjeto.FuenteTextoBoton = New Font("Verdana", tamLetra, FontStyle.Regular)
        NuevoObjeto.TextoLabel = ObjetoValor.Name
        NuevoObjeto.VisibleLabel = 1
        NuevoObjeto.Anchor = AnchorStyles.Left
        NuevoObjeto.Padding = New Padding(5, 5, 5, 5)
        ' The BannerItem is stored on the panel so it stays attached to the control.
        NuevoObjeto.Valor = ObjetoValor

        Return NuevoObjeto
    End Function

#End Region

#Region "Buscar Id_Fiscal"

    Private Sub CargarComboConTablaIDFiscal()
        Dim DT As DataTable
        Dim Sql As String

        Dim ListaObjeto As New List(Of Object)
        Dim Moneda As BannerItem

        Sql = "Select * from BD_Clientes_IdFiscal"
        DT = _database.ConsultaBD_DataTable(Sql)

        For Each DR As DataRow In DT.Rows  'Carga de combo PictureBox'
            Moneda = New BannerItem(DR("Abreviado").ToString, DR("Nombre").ToString)
            objpanel_Bandera = New ObjetoPanel

            objpanel_Bandera = CrearObjetoPanel(Moneda, 12)
            ' All panels share one click handler.
            AddHandler objpanel_Bandera.ClickBoton, AddressOf cmdSeleccionIdFiscal_Click
            ListaObjeto.Add(objpanel_Bandera)
        Next

        ' Panels appear in whatever row order the query returns, since it has no ORDER BY. An
        ' empty table passes an empty list.
        panelBanderas.MostrarLista(ListaObjeto)

    End Sub

#End Region

End Class
