' Sets up the insurer maintenance form. Each constructor stores the database connection, utilities
' and employee permissions, scales the form to the primary screen's working area, applies colours,
' and classifies the connection string as the PV or VET variant. On load, the grid columns are
' built and the side panels are stacked over the contact panel. All fields are then cleared, and
' the non-deleted insurers are queried into one DataTable that feeds both the grid and a binding
' source. When a positive insurer code was passed in, its row becomes current, and the public
' codigo holds -1 whenever nothing is selected or the form is cancelled.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Dim _initialized As Boolean = False
    Dim _bindingSource As New BindingSource
    Public codigo As Long = -1
    Dim _selectedName As String = EmbeddedStrings.StringTable.ReadString(5453)
    Dim _currentKey As String = ""
    Dim _cameFromExpenses As Boolean = False

    ''' <summary>
    ''' Empty, Aseguradoras-PV or Aseguradoras-VET, set from the connection string; ArrangePanels
    ''' reads it to choose which help button shows.
    ''' </summary>
    Dim _databaseKind As String = ""

    ''' <summary>
    ''' -1 means no insurer to preselect; OnFormLoad acts only on values above zero.
    ''' </summary>
    Dim _insuranceCode As Long = -1

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, Optional _vieneDeGastos As Boolean = False)
        MyBase.New()
        _database = _bd
        _utilities = _ut
        _employeePermissions = _empleadoAcceso
        _cameFromExpenses = _vieneDeGastos
        InitializeComponent()

        ' Runs after InitializeComponent so the controls exist when they are rescaled from the
        ' designed size to the primary screen's working area.
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        _colorizer = New Redimensionar.Colorear(_database.conexion, _utilities.disco_num, _utilities.proc)
        _colorizer.ColorearFormulario(Me)
        'colorear form

        If UCase(_database.conexion.ConnectionString).Contains("GC-PV") Then
            ' UCase makes the marker test case-insensitive, and GC-PV is checked first, so a
            ' string holding both markers counts as PV.
            _databaseKind = "Aseguradoras-PV"
        Else
            If UCase(_database.conexion.ConnectionString).Contains("GC-VET") Then
                _databaseKind = "Aseguradoras-VET"
            End If
        End If
    End Sub

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _codSeguro As Long)
        MyBase.New()
        _database = _bd
        _utilities = _ut
        _employeePermissions = _empleadoAcceso
        _insuranceCode = _codSeguro

        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        _colorizer = New Redimensionar.Colorear(_database.conexion, _utilities.disco_num, _utilities.proc)
        _colorizer.ColorearFormulario(Me)
        'colorear form

        If UCase(_database.conexion.ConnectionString).Contains("GC-PV") Then
            _databaseKind = "Aseguradoras-PV"
        Else
            If UCase(_database.conexion.ConnectionString).Contains("GC-VET") Then
                _databaseKind = "Aseguradoras-VET"
            End If
        End If
    End Sub
#Region "INICIALIZAR"
    Public Sub New()
        MyBase.New()
        _employeePermissions = New PermisosEmpleado.PermisosEmpleado("1", "<password>")
        _database = ConexionBD.ConexionBD.AbrirConexion()
        _utilities = New Utilidades.Utilidades1(_database.conexion, "Provincias", "Paises", "MaterialesInventarioFotos", Application.StartupPath)

        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        _colorizer = New Redimensionar.Colorear(_database.conexion, _utilities.disco_num, _utilities.proc)
        _colorizer.ColorearFormulario(Me)
        'colorear form

        If UCase(_database.conexion.ConnectionString).Contains("GC-PV") Then
            ' Only the PV marker is tested in this overload, so a VET connection leaves
            ' _databaseKind empty and ArrangePanels shows cmdAyuda.
            _databaseKind = "Aseguradoras-PV"
        End If


    End Sub

    Private Sub ClearInstanceOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, including cancel, so _instance no longer refers to this form
        ' afterwards.
        _instance = Nothing
    End Sub
#End Region

    Private Sub OnCancelClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        ' Resetting codigo together with a Cancel result tells a caller using ShowDialog that no
        ' insurer was chosen.
        codigo = -1
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "CARGAR FORMULARIO"
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BackColor = _colorizer.ObtenerColor_Barras

        ' Order matters: columns exist before LoadInsurers binds data, and ClearFields runs first
        ' so codigo and _currentKey start empty.
        crearColumnasGridAseguradoras()

        ArrangePanels()

        ClearFields()

        LoadInsurers()

        ' This must follow LoadInsurers because it scans the freshly bound rows.
        If _insuranceCode > 0 Then
            Dim indiceFila As Long = 0

            For i As Long = 0 To gridProveedores.Rows.Count - 1
                ' Rows are matched on the codAseguradora cell. If no row matches, indiceFila stays 0,
                ' so the first row becomes current.
                If gridProveedores.Rows(i).Cells("codAseguradora").Value = _insuranceCode Then
                    indiceFila = i
                    Exit For
                End If
            Next

            gridProveedores.ClearSelection()
            gridProveedores.CurrentCell = gridProveedores.Rows(indiceFila).Cells(EmbeddedStrings.StringTable.ReadString(202))
            gridProveedores.Refresh()
        End If

        DarFormatoColores_Grids()

        ' Stacks panels below Panel1 with small gaps: with Panel1.Height 100 and Panel3.Height 50,
        ' Panel3.Top is 101, and Panel2 and frOkCancel both get Top 152.
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
        frOkCancel.Top = Panel1.Height + Panel3.Height + 2
        frOkCancel.Left = Panel1.Left

    End Sub
    Private Sub ArrangePanels()
        ' The bank and social panels are hidden and moved onto the contact panel's position so
        ' they can replace it in the same area; only frBanco also takes its size.
        frBanco.Visible = False
        frBanco.Location = frContacto.Location
        frBanco.Size = frContacto.Size

        frRedesSociales.Visible = False
        frRedesSociales.Location = frContacto.Location

        frEnviarEmail.Visible = False
        frEnviarEmail.Top = 0
        frEnviarEmail.Left = gridProveedores.Left

        cmdYoutube.Location = cmdAyuda.Location
        ' For Aseguradoras-VET neither test matches, so both buttons keep their designer
        ' visibility.
        If _databaseKind = "Aseguradoras-PV" Then
            cmdAyuda.Visible = False
            cmdYoutube.Visible = True
        End If
        If _databaseKind = "" Then

            cmdAyuda.Visible = True
            cmdYoutube.Visible = False
        End If
    End Sub

    Private Sub OnYoutubeClicked(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Process.Start("https://www.youtube.com/watch?v=f4Gr1VqK00U")
    End Sub
    Private Sub ClearFields()

        txtNombre.Text = ""
        txtCIF.Text = ""
        txtTelefono.Text = ""
        txtWeb.Text = ""

        txtDireccion.Text = ""
        txtPoblacion.Text = ""
        txtProvincia.Text = ""
        txtCP.Text = ""
        txtPais.Text = ""
        txtObservaciones.Text = ""

        txtContacto.Text = ""
        txtMovil.Text = ""
        txtEmail.Text = ""

        'pestaña entidad bancaria
        txtNomBanco.Text = ""
        txtIBAN.Text = ""
        txtCuenta.Text = ""
        txtSwift.Text = ""
        txtEmail2.Text = ""

        'pestaña redes sociales
        txtFacebook.Text = ""
        txtTwitter.Text = ""
        txtWhatsapp.Text = ""
        txtLine.Text = ""
        txtYoutube.Text = ""

        Me.txtBuscaNombre.Text = ""
        Me.txtBuscaCIF.Text = ""

        codigo = -1
        ' FromArgb(0) has alpha 0, a fully transparent black, used as the no-colour value.
        picColorTPV.BackColor = Drawing.Color.FromArgb(0)
        picImagenTPV.Image = Nothing

        ' Tag and _currentKey return to empty so no earlier image or key carries over to the next
        ' record.
        picImagenTPV.Tag = ""
        _currentKey = ""

    End Sub

    Private Sub LoadInsurers()

        Dim sql As String = "SELECT * from Aseguradoras WHERE borrado=0"

        ' The tienda filter is added only inside the idCliente branch, and -1 means no filter on
        ' that column; for example, idCliente 3 and tienda 2 give WHERE borrado=0 AND idCliente=3
        ' AND tienda=2.
        If _database.idCliente > -1 Then
            sql = sql & " AND idCliente=" & _database.idCliente

            If _database.tienda > -1 Then
                sql = sql & " AND tienda=" & _database.tienda
            End If
        End If

        Dim dt As DataTable = _database.ConsultaBD_DataTable(sql)

        ' Grid and _bindingSource share the same DataTable, so changes made through either appear
        ' in both.
        gridProveedores.DataSource = dt
        _bindingSource.DataSource = dt
    End Sub

#End Region
End Class
