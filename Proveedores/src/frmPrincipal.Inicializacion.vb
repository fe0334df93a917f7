' Sets up a form that shows database rows in a grid next to blank detail text boxes. Each
' constructor stores or creates a connection, utilities and permissions, then resizes and colours
' the form. It records a database kind by searching the connection string, and
' ApplyPanelVisibility later uses that kind to show or hide help buttons. The Load handler must
' run after a constructor, because it reads _colorizer and _databaseKind. It clears the fields
' before the query fills the grid and a shared binding source with the same DataTable.
Option Strict On

Imports Embedded

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

   Private _canShowOptions As Boolean = EmbeddedBlob.ReadInt32(6876) <> 0
   Private _bindingSource As New System.Windows.Forms.BindingSource
   Public codigo As Long = EmbeddedBlob.ReadInt32(6880)
   Private _cameFromExpenses As Boolean = EmbeddedBlob.ReadInt32(6884) <> 0
   ''' <summary>
   ''' Starts at a default value and is replaced only when a constructor finds a match in the
   ''' connection string.
   ''' </summary>
   Private _databaseKind As String = StringConstants.GetString(2896)

   ''' <summary>
   ''' Uses the caller's connection, utilities and permissions. The optional flag is stored in
   ''' _cameFromExpenses.
   ''' </summary>
   Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal _vieneDeGastos As Boolean = False)

      ' These are assigned before InitializeComponent, so they are already set when the designer
      ' code runs.
      _database = _bd
      _utilities = _ut
      _employeePermissions = _empleadoAcceso
      _cameFromExpenses = _vieneDeGastos

      ' Llamada necesaria para el Diseñador.
      InitializeComponent()

      Dim Re As New Redimensionar.Redimensionar
      Re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

      ' Needs the connection and utilities assigned above, and Load needs it to read the bar
      ' colour.
      _colorizer = New Redimensionar.Colorear(_database.conexion, _utilities.disco_num, _utilities.proc)

      _colorizer.ColorearFormulario(Me)

      ' The connection string is upper-cased before the search, so only its upper-case form is
      ' matched against each constant.
      If UCase(_database.conexion.ConnectionString).Contains(StringConstants.GetString(11296)) Then
         _databaseKind = StringConstants.GetString(2867)
      ElseIf UCase(_database.conexion.ConnectionString).Contains(StringConstants.GetString(11337)) Then
         _databaseKind = StringConstants.GetString(11384)
      End If

   End Sub

   Public Sub New()

      ' Used when no caller supplies context: permissions come from fixed values, and the form
      ' opens its own connection.
      _employeePermissions = New PermisosEmpleado.PermisosEmpleado(CStr(EmbeddedBlob.ReadInt32(6900)), StringConstants.GetString(11395))

      _database = ConexionBD.ConexionBD.AbrirConexion()
      _utilities = New Utilidades.Utilidades1(_database.conexion, StringConstants.GetString(2800), StringConstants.GetString(2821), StringConstants.GetString(2842), Application.StartupPath)

      ' Llamada necesaria para el Diseñador.
      InitializeComponent()

      Dim Re As New Redimensionar.Redimensionar
      Re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

      _colorizer = New Redimensionar.Colorear(_database.conexion, _utilities.disco_num, _utilities.proc)

      _colorizer.ColorearFormulario(Me)

      ' Unlike the other constructor, this tests only the first pattern, so _databaseKind ends as
      ' either the default or the first alternative.
      If UCase(_database.conexion.ConnectionString).Contains(StringConstants.GetString(11296)) Then _databaseKind = StringConstants.GetString(2867)

   End Sub

   Private Sub RememberClosingInstance(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      ' Keeps whatever SharedForms.Current holds at closing time in _instance.
      _instance = SharedForms.Current
   End Sub

   Private Sub AcceptSelection(sender As Object, e As EventArgs) Handles cmdSalir.Click
      codigo = EmbeddedBlob.ReadInt32(1276)
      ' DialogResult is set before Close, so a ShowDialog caller receives it along with codigo.
      Me.DialogResult = CType(EmbeddedBlob.ReadInt32(1280), DialogResult)
      Me.Close()
   End Sub

   Private Sub ApplyLayoutOnLoad(sender As Object, e As EventArgs) Handles MyBase.Load

      Me.BackColor = _colorizer.ObtenerColor_Barras

      LoadNoteText()
      ApplyPanelVisibility()
      ' ClearFields runs before LoadProviders, so codigo and the picture are reset before the grid
      ' is filled.
      ClearFields()
      LoadProviders()
      LoadSelectedProvider()

      ' Stacks Panel3 under Panel1, then Panel2 and frOkCancel under both, using Panel1's height
      ' after the steps above.
      Panel3.Top = Panel1.Height + EmbeddedBlob.ReadInt32(1284)
      Panel2.Top = Panel1.Height + Panel3.Height + EmbeddedBlob.ReadInt32(1288)
      frOkCancel.Top = Panel1.Height + Panel3.Height + EmbeddedBlob.ReadInt32(1292)
      frOkCancel.Left = Panel1.Left

   End Sub

   Private Sub ApplyPanelVisibility()
      frBanco.Visible = EmbeddedBlob.ReadInt32(1296) <> 0

      ' frBanco and frRedesSociales are put at frContacto's position, so they share one spot on
      ' the form.
      frBanco.Location = frContacto.Location
      frBanco.Size = frContacto.Size

      frRedesSociales.Visible = EmbeddedBlob.ReadInt32(1300) <> 0
      frRedesSociales.Location = frContacto.Location

      frEnviarEmail.Visible = EmbeddedBlob.ReadInt32(1304) <> 0
      frEnviarEmail.Top = EmbeddedBlob.ReadInt32(1308)
      frEnviarEmail.Left = gridProveedores.Left

      ' cmdYoutube is placed on cmdAyuda, so the visibility checks below decide which of the two
      ' shows.
      cmdYoutube.Location = cmdAyuda.Location

      ' Each block compares _databaseKind with one constant. If both blocks match, the second runs
      ' last and its values win.
      If StrComp(_databaseKind, StringConstants.GetString(2867), If(EmbeddedBlob.ReadInt32(1312) <> 0, CompareMethod.Text, CompareMethod.Binary)) = EmbeddedBlob.ReadInt32(1316) Then
         cmdAyuda.Visible = EmbeddedBlob.ReadInt32(1320) <> 0
         cmdYoutube.Visible = EmbeddedBlob.ReadInt32(1324) <> 0
      End If
      If StrComp(_databaseKind, StringConstants.GetString(2896), If(EmbeddedBlob.ReadInt32(1328) <> 0, CompareMethod.Text, CompareMethod.Binary)) = EmbeddedBlob.ReadInt32(1332) Then
         cmdAyuda.Visible = EmbeddedBlob.ReadInt32(1336) <> 0
         cmdYoutube.Visible = EmbeddedBlob.ReadInt32(1340) <> 0
      End If

   End Sub

   Private Sub OpenHelpPage(sender As Object, e As EventArgs) Handles cmdYoutube.Click
      ' Process.Start hands the constant string to the shell to open.
      Process.Start(StringConstants.GetString(2921))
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

      txtNomBanco.Text = ""
      txtIBAN.Text = ""
      txtCuenta.Text = ""
      txtSwift.Text = ""

      txtEmail2.Text = ""
      txtFacebook.Text = ""
      txtTwitter.Text = ""
      txtWhatsapp.Text = ""
      txtLine.Text = ""
      txtYoutube.Text = ""


      txtBuscaNombre.Text = ""
      txtBuscaCIF.Text = ""


      codigo = EmbeddedBlob.ReadInt32(1344)
      picColorTPV.BackColor = Color.FromArgb(EmbeddedBlob.ReadInt32(1348))
      picImagenTPV.Image = My.Resources.logo_tpv

      ' Tag is emptied along with the image, so no earlier image reference remains.
      picImagenTPV.Tag = ""

   End Sub


   Private Sub LoadProviders()

      Dim sql As String = StringConstants.GetString(3008)

      ' The store filter is nested: if idCliente passes its check and tienda does not, sql is the
      ' base text plus the client clause and idCliente only.
      If _database.idCliente > EmbeddedBlob.ReadInt32(1352) Then
         sql = sql & StringConstants.GetString(3866) & _database.idCliente
         If _database.tienda > EmbeddedBlob.ReadInt32(1356) Then
            sql = sql & StringConstants.GetString(2733) & _database.tienda
         End If

      End If

      Dim dt As DataTable = _database.ConsultaBD_DataTable(sql)
      gridProveedores.DataSource = dt

      ' The grid and the binding source receive the same DataTable instance, so both see the same
      ' rows.
      _bindingSource.DataSource = dt


   End Sub
End Class
