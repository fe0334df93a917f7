''' <summary>
''' Maintains the sections in FYA_SECCIONES: it lists them in a grid, filters them by name, and
''' adds, renames or deletes them. Instance keeps a single open form, and FormClosing clears that
''' reference. On load the section list is filled first, and then the current grid row is copied
''' into codigo and txtNombre. The _Cargado flag ensures that only edits made after that copy show
''' the Save/Cancel panel. On save, a codigo of -1 means a new row is inserted with the highest code
''' plus one, and any other value updates the existing row; deletion is refused while
''' FYA_PROGRAMACION still uses the code.
''' </summary>
Public Class frmPrincipal
    ''' <summary>
    ''' Stays False while Obteneritemdelalista fills the controls, so txtNombre_TextChanged shows
    ''' Save/Cancel only for edits the user makes after a row is loaded.
    ''' </summary>
    Dim _Cargado As Boolean = False
    Dim _BaseDatos As ConexionBD.ConexionBD
    ''' <summary>
    ''' Holds the same DataTable that the grid shows; setting its Filter is what drives the name
    ''' search.
    ''' </summary>
    Dim _bs_secciones As BindingSource = New BindingSource 'Utilizaremos esto para filtros
    ''' <summary>
    ''' Code of the selected section, or -1 when nothing is selected or a new section is being
    ''' entered; saving uses -1 to choose an insert over an update.
    ''' </summary>
    Public codigo As Long = -1
    Dim _RutaMDB As String = ""
    Dim _ut As Utilidades.Utilidades1
    ''' <summary>
    ''' Set to "CONSUMO" or "PRODUCTO" from the connection string, or left empty when neither word
    ''' appears; colocarPaneles uses it to choose which help button shows.
    ''' </summary>
    Dim _tipoconsulta As String = "" '2016/09/16

    'Control de instancia del formulario
    Private Shared _Instancia As frmPrincipal
    ''' <summary>
    ''' Creates the form with the given connection and utilities on the first call; while that form
    ''' is open, later calls only activate it and ignore their arguments.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmPrincipal
        Get
            If _Instancia Is Nothing Then
                _Instancia = New frmPrincipal(_bd, _ut)
            Else
                _Instancia.Activate()
            End If
            Return _Instancia
        End Get
    End Property

    Private Sub frmPrincipal_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared reference lets the next Instance call build a fresh form.
        _Instancia = Nothing
    End Sub


    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        _BaseDatos = _bd
        Me._ut = _ut
        InitializeComponent()
        Dim _Redimensionar As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        'Redimensionamos el formulario
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height,
                                  Screen.PrimaryScreen.WorkingArea.Width,
                                  Screen.PrimaryScreen.WorkingArea.Height)

        ' Colocamos los controles en el lugar adecuado
        Dim _colorear As New Redimensionar.Colorear(_BaseDatos.conexion, Me._ut.disco_num, Me._ut.proc)
        With _colorear
            .ColorearFormulario(Me)
        End With


        ' Si es doméstica cambiamos la descripcion 2016/09/16
        If UCase(_BaseDatos.conexion.ConnectionString).Contains("DOMESTICA") Then
            ' The connection string is upper-cased, so the match ignores case; a string containing
            ' both words gets CONSUMO because that test runs first.
            _tipoconsulta = "CONSUMO"
        ElseIf UCase(_BaseDatos.conexion.ConnectionString).Contains("PROFESIONAL") Then
            _tipoconsulta = "PRODUCTO"

        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds the utilities object itself; this constructor only
    ''' detects CONSUMO, so otherwise _tipoconsulta stays empty.
    ''' </summary>
    Public Sub New()
        _BaseDatos = ConexionBD.ConexionBD.AbrirConexion
        _ut = New Utilidades.Utilidades1(_BaseDatos.conexion, "SERIE OFICIAL", "NOMBRE LER", "IDENTIFICADOR LER", Application.StartupPath)
        InitializeComponent()
        Dim _Redimensionar As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        'Redimensionamos el formulario
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height,
                                  Screen.PrimaryScreen.WorkingArea.Width,
                                  Screen.PrimaryScreen.WorkingArea.Height)

        ' Colocamos los controles en el lugar adecuado
        Dim _colorear As New Redimensionar.Colorear(_BaseDatos.conexion, _ut.disco_num, _ut.proc)
        With _colorear
            .ColorearFormulario(Me)
        End With


        ' Si es doméstica cambiamos la descripcion 2016/09/16
        If UCase(_BaseDatos.conexion.ConnectionString).Contains("DOMESTICA") Then
            _tipoconsulta = "CONSUMO"
        End If
    End Sub

    ''' <summary>
    ''' Setting codigo to -1 and returning Cancel tell a caller that opened the form with ShowDialog
    ''' that no section was chosen.
    ''' </summary>
    Private Sub cmdSalir_Click(sender As Object, e As System.EventArgs) Handles cmdSalir.Click
        codigo = -1
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Removes the database file name from the data source and appends the image name; for
        ' example, C:\Datos\base.mdb gives C:\Datos\ followed by \COMPROBANTES.jpg.
        _RutaMDB = _BaseDatos.conexion.DataSource.Replace(IO.Path.GetFileName(_BaseDatos.conexion.DataSource), "") & "\COMPROBANTES.jpg"
        ' The list must be loaded before Obteneritemdelalista reads the current grid row.
        colocarPaneles()
        Limpiarcontrolesdedatos()
        Cargarlistadoitems()
        Obteneritemdelalista()

        ' Stacks Panel3 under Panel1 and Panel2 under both, leaving gaps of 1 and 2 pixels.
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
    End Sub

    ''' <summary>
    ''' Stretches the Save/Cancel panel across the form at the help button's height and puts the
    ''' video button in the help button's place. It then shows one of the two buttons according to
    ''' _tipoconsulta; when _tipoconsulta is empty, both keep their designer visibility.
    ''' </summary>
    Sub colocarPaneles()
        frOkCancel.Top = cmdAyuda.Top
        frOkCancel.Left = 0
        frOkCancel.Width = ClientSize.Width

        cmdYoutube.Location = cmdAyuda.Location

        ' colocamos el botón de video 2016/11/22
        If _tipoconsulta = "CONSUMO" Then
            cmdAyuda.Visible = False
            cmdYoutube.Visible = True
        End If

        If _tipoconsulta = "PRODUCTO" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Resetting codigo to -1 makes the next save an insert.
    ''' </summary>
    Private Sub Limpiarcontrolesdedatos()
        txtNombre.Text = ""

        txtBuscaNombre.Text = ""
        codigo = -1
    End Sub

#Region "Listado de items "
    ''' <summary>
    ''' Filters by client only when idCliente is not -1, and by shop only inside that client filter;
    ''' for example, client 3 and shop 2 give "... WHERE idcliente=3 AND IDTIENDA=2 ORDER BY
    ''' NOMBRE".
    ''' </summary>
    Private Sub Cargarlistadoitems()
        Dim consulta As String = "SELECT * FROM FYA_SECCIONES"

        If (_BaseDatos.idCliente > -1) Then
            consulta &= " WHERE idcliente=" & _BaseDatos.idCliente
            If _BaseDatos.tienda > -1 Then
                consulta &= " AND IDTIENDA=" & _BaseDatos.tienda
            End If
        End If

        consulta &= " ORDER BY NOMBRE"


        Dim dt As DataTable = _BaseDatos.ConsultaBD_DataTable(consulta)

        gridSecciones.DataSource = dt
        _bs_secciones.DataSource = dt

    End Sub


    ''' <summary>
    ''' Copies the current grid row, or row 0 when there is no current row, into codigo and
    ''' txtNombre; an empty grid clears the controls instead.
    ''' </summary>
    Private Sub Obteneritemdelalista()
        _Cargado = False
        If gridSecciones.Rows.Count > 0 Then
            'Obtenemos el cliente seleccionado
            Dim indiceActual As Long    'Para saber que fila está seleccionada
            If gridSecciones.CurrentRow Is Nothing Then
                indiceActual = 0
            Else
                indiceActual = gridSecciones.CurrentRow.Index

            End If

            Dim fila As DataGridViewRow = gridSecciones.Rows(indiceActual)

            codigo = fila.Cells("codigo_secc").Value
            txtNombre.Text = IIf(IsDBNull(fila.Cells("nombre").Value), "", fila.Cells("nombre").Value)

            ' Clearing the search box fires its TextChanged handler, which sets an empty filter so
            ' that all rows show again.
            txtBuscaNombre.Text = ""
            fila = Nothing
        Else
            Limpiarcontrolesdedatos()
        End If
        _Cargado = True
    End Sub

    ''' <summary>
    ''' Highlights the name box while it has focus; LostFocus turns it back to white.
    ''' </summary>
    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNombre.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtNombre.LostFocus
        sender.BackColor = Color.White
    End Sub


    ''' <summary>
    ''' Clicks on a header give a RowIndex of -1 and are ignored; a valid row is made current
    ''' through its nombre cell and then loaded into the controls.
    ''' </summary>
    Private Sub gridSecciones_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSecciones.CellClick
        Dim Indice As Long = e.RowIndex

        'Miramos a ver si se ha hecho click sobre un item válido
        If Indice < 0 Or Indice >= gridSecciones.Rows.Count Then
            Indice = -1
        End If

        If Indice > -1 Then
            gridSecciones.ClearSelection()
            gridSecciones.CurrentCell = gridSecciones.Rows(Indice).Cells("nombre")
            gridSecciones.Refresh()
            Obteneritemdelalista()
        End If

    End Sub

#End Region


#Region " ACEPTAR / CANCELAR BOTONES "
    Private Function ObtenerPrimerCodigoDisponible() As Long
        ' Returns the highest codigo_secc plus one; with no row, or a null code, that gives 1.
        Dim _cod As Long = 0

        Dim consulta As String = "SELECT * FROM FYA_SECCIONES"

        If (_BaseDatos.idCliente > -1) Then
            consulta &= " WHERE idcliente=" & _BaseDatos.idCliente
        End If
        ' Sorting in descending order puts the highest code first, so a single Read gives the
        ' maximum; for example, codes 1, 4 and 7 give 8.
        consulta &= " ORDER BY codigo_secc DESC"

        Dim dr As DataTableReader = _BaseDatos.ConsultaBD_DataTableReader(consulta)

        If dr.Read Then
            _cod = IIf(IsDBNull(dr("codigo_secc")), 0, dr("codigo_secc"))
        End If
        _cod += 1


        Return _cod
    End Function

    ''' <summary>
    ''' Builds the field list as name@value pairs separated by ';', doubling quotes so that a name
    ''' containing an apostrophe stays a single SQL literal. After an insert, codigo keeps the new
    ''' code; either way the list is reloaded and the panel is hidden.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As System.Object, e As System.EventArgs) Handles cmdGuardar.Click

        If DatosCorrectos() Then

            Dim insert As String = ""

            insert &= "nombre@" & txtNombre.Text.Replace("'", "''") & ";"

            If codigo = -1 Then
                codigo = ObtenerPrimerCodigoDisponible()
                insert &= "codigo_secc@" & codigo & ";"
                _BaseDatos.Insert_BD_Local("FYA_SECCIONES", insert, "")
            Else

                _BaseDatos.Update_BD_Local("FYA_SECCIONES", insert,
                                               "codigo_secc=" & codigo)

            End If

            Cargarlistadoitems()
            OkCancelPanel(False)
        End If
    End Sub


    ''' <summary>
    ''' Requires only a non-empty name; when it is missing, the user is warned and focus goes back
    ''' to the box.
    ''' </summary>
    Private Function DatosCorrectos() As Boolean
        Dim _ok As Boolean = False


        If txtNombre.Text.Length > 0 Then
            _ok = True
        Else
            MsgBox("Falta el nombre de la sección", MsgBoxStyle.Information, "Atención")
            txtNombre.Focus()
        End If


        Return _ok
    End Function


    ''' <summary>
    ''' When ComprobarLimiteItems returns True, the table's limit has been reached, so a notice
    ''' opens instead of a new entry. Otherwise the controls are cleared, which sets codigo to -1 so
    ''' the save inserts.
    ''' </summary>
    Private Sub cmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click
        Dim _resultado As Boolean = _ut.ComprobarLimiteItems("FYA_SECCIONES")
        If _resultado = False Then
            Limpiarcontrolesdedatos()
            txtNombre.Focus()
            OkCancelPanel(True)
        Else
            Dim _frm As Avisos.frmAvisoLimite = New Avisos.frmAvisoLimite("FYA_SECCIONES")
            _frm.ShowDialog()
        End If
    End Sub


    Private Sub cmdEliminar_Click(sender As Object, e As System.EventArgs) Handles cmdEliminar.Click
        ' A licence type of 0 shows the expired-module form and blocks deletion.
        Dim _licencia As Double = _ut.ObtenerTipoLic
        If _licencia = "0" Then
            Dim _frm As Avisos.frmModCaducado = New Avisos.frmModCaducado
            _frm.ShowDialog()
        Else
            ' A section still referenced from FYA_PROGRAMACION cannot be removed. Otherwise the
            ' confirmation panel covers Panel3 and shows the section's name.
            If EnUso() Then
                MsgBox("No se puede eliminar la sección", MsgBoxStyle.Information, "Atención")
            Else

                frEliminar.Location = New Point(0, 0)
                frEliminar.Size = Panel3.Size
                frEliminar.Visible = True

                lblDescripcion.Text = txtNombre.Text
            End If
        End If
    End Sub


    Private Sub cmdCancelarEliminar_Click(sender As Object, e As System.EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes the row with the current codigo, then reloads the grid and loads its current row
    ''' into the controls.
    ''' </summary>
    Private Sub cmdEliminarProveedor_Click(sender As Object, e As System.EventArgs) Handles cmdEliminarProveedor.Click

        frEliminar.Visible = False

        _BaseDatos.Delete_BD_Local("FYA_SECCIONES", "codigo_secc=" & codigo)

        Limpiarcontrolesdedatos()
        Cargarlistadoitems()
        Obteneritemdelalista()
        OkCancelPanel(False)

    End Sub

    ''' <summary>
    ''' The help file name is the title text without line feeds, lower-cased, with .pdf added,
    ''' inside AYUDAS in the startup folder; for example, the title "Secciones" opens
    ''' AYUDAS/secciones.pdf.
    ''' </summary>
    Private Sub cmdAyuda_Click(sender As System.Object, e As System.EventArgs) Handles cmdAyuda.Click
        If System.IO.File.Exists(Application.StartupPath & "/AYUDAS/" & LCase(Replace(lblTitulo.Text, Chr(10), "")) & ".pdf") Then
            System.Diagnostics.Process.Start(Application.StartupPath & "/AYUDAS/" & LCase(Replace(lblTitulo.Text, Chr(10), "")) & ".pdf")
        Else
            MsgBox("No existe el archivo de ayuda: '" & LCase(Replace(lblTitulo.Text, Chr(10), "")) & ".pdf'" & vbCrLf &
                                                 "Debe crear dicho archivo de audio y colocarlo en el directorio de la aplicación: " & Application.StartupPath & "\ayudas\", MsgBoxStyle.Information, "Ayuda no disponible")
        End If

    End Sub


    Private Sub OkCancelPanel(ByVal visibilidad As Boolean)
        frOkCancel.Visible = visibilidad
    End Sub

    ''' <summary>
    ''' Discards the edit by reloading the selected grid row into the controls.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancelar.Click
        Limpiarcontrolesdedatos()
        Obteneritemdelalista()
        OkCancelPanel(False)

    End Sub

    ''' <summary>
    ''' Any user edit shows Save/Cancel.
    ''' </summary>
    Private Sub txtNombre_TextChanged(sender As Object, e As System.EventArgs) Handles txtNombre.TextChanged
        If _Cargado Then OkCancelPanel(True)
    End Sub


#End Region

#Region "Buscar proveedor por el nombre"

    ''' <summary>
    ''' Every keystroke reapplies the filter on the nombre column.
    ''' </summary>
    Private Sub txtBuscaNombre_TextChanged(sender As Object, e As System.EventArgs) Handles txtBuscaNombre.TextChanged
        Filtrar_DataGridView(sender.Text, "nombre", gridSecciones)

    End Sub
    'usted puede especificar el campo con el cual se realizará la consulta en mi caso nombre

    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer
        ' Returns the number of matching rows, or 0 when no data is bound or applying the filter
        ' throws.
        If _bs_secciones.DataSource Is Nothing Then
            'Si no tiene la propiedad datasource asignada salimos de la función
            Return 0
        End If
        Try
            Dim strFiltro As String = String.Empty
            If texto.Length > 0 Then
                Select Case 1
                    Case 1
                        ' Wraps the text in % signs for a contains match and doubles any quotes;
                        ' for example, "ba" gives nombre LIKE '%ba%'. Empty text leaves the filter
                        ' empty, which shows every row.
                        strFiltro = String.Concat(campo, " LIKE '%", texto.Replace("'", "''"), "%'")
                End Select
            End If

            _bs_secciones.Filter = strFiltro
            DataGridView.DataSource = _bs_secciones.DataSource ' Actualizamos la fuente de datos del DataGridView        
            Return _bs_secciones.Count ' Retornamos el número de resultados       
        Catch ex As Exception
            ' De lo contrario retornamos cero       
            Return 0 ' Retornamos el número de resultados
        End Try
    End Function
#End Region

    Private Function EnUso() As Boolean
        Dim usado As Boolean = False

        ' Counts the FYA_PROGRAMACION rows whose CODGRUP_UB equals the current codigo.
        Dim consulta As String = "SELECT COUNT (CODGRUP_UB) AS CUENTA FROM FYA_PROGRAMACION WHERE CODGRUP_UB = " & codigo
        Dim dr As DataTableReader = _BaseDatos.ConsultaBD_DataTableReader(consulta)

        If dr.Read Then
            ' The section counts as used only when the count is non-null and above zero.
            If Not IsDBNull(dr("CUENTA")) Then
                If dr("CUENTA") > 0 Then
                    usado = True
                End If
            End If
        End If

        Return usado
    End Function

    ''' <summary>
    ''' Opens the video in the default browser through the shell.
    ''' </summary>
    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        System.Diagnostics.Process.Start("https://www.youtube.com/watch?v=cqo11B_R3y4")
    End Sub
End Class
