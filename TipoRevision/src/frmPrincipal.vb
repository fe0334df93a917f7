' Runs a single-window form for maintaining a list of named records in the table nombre_tabla: it
' lists them, filters them, and adds, renames, soft-deletes and restores them. The load sequence
' is colocarPaneles, limpiarRegistro, cargarLista and actualizaListado, which lays out the panels,
' clears the editor, fills the grid and then copies the current grid row into the editor. The
' shared field codigo ties the parts together: -1 means a new record, any other value is the row
' being edited. The actualizandoEnFoco flag stops programmatic text changes from showing the
' OK/Cancel bar.
Imports System.Data.SqlClient
Imports Redimensionar
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1

Public Class frmPrincipal

    ''' <summary>
    ''' False while actualizaListado writes txtNombre, so txtNombre_TextChanged only shows the
    ''' OK/Cancel bar for edits typed by the user.
    ''' </summary>
    Dim actualizandoEnFoco As Boolean = False

    Private conexionBaseDatos As ConexionBD.ConexionBD
    Private bindingSourceDatosForm As New BindingSource
    Public codigo As Long = -1
    Private dataPath As String = ""
    Private ut As Utilidades.Utilidades1
    Private titulo As String = "Tipos de Revisión"
    ''' <summary>
    ''' Holds the one open window handed out by Instance; FormClosing sets it back to Nothing so the
    ''' next request builds a fresh form.
    ''' </summary>
    Private Shared _instance As frmPrincipal

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)

        conexionBaseDatos = _bd
        ut = _ut

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        'Redimensiona el formulario deacurdo con la resolucion de pantalla
        Dim r As New Redimensionar.Redimensionar
        ' Scaling must happen after InitializeComponent, because it reads the designer size of the
        ' form.
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim color As New Colorear(conexionBaseDatos.conexion, ut.disco_num, ut.proc)
        color.ColorearFormulario(Me)

        ' The title is picked from the connection string. colocarPaneles reads it to choose
        ' between the help PDF button and the video button.
        If UCase(conexionBaseDatos.conexion.ConnectionString).Contains("SERVIDOR") Then
            titulo = "Español"
        ElseIf UCase(conexionBaseDatos.conexion.ConnectionString).Contains("VELTEVEXCANARIAS") Then
            titulo = "Mantenimiento Aparcamientos"
        End If
    End Sub
    ''' <summary>
    ''' Parameterless variant that opens its own connection and utilities object instead of
    ''' receiving them, and only checks for "SERVIDOR".
    ''' </summary>
    Public Sub New()

        conexionBaseDatos = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades.Utilidades1(conexionBaseDatos.conexion, "USERS", "FILTROS", "VERSIONES_BBDD_SERVIDOR", Application.StartupPath)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        'Redimensiona el formulario deacurdo con la resolucion de pantalla
        Dim r As New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim color As New Colorear(conexionBaseDatos.conexion, ut.disco_num, ut.proc)
        color.ColorearFormulario(Me)

        If UCase(conexionBaseDatos.conexion.ConnectionString).Contains("SERVIDOR") Then
            titulo = "Español"
        End If
    End Sub

    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        _instance = Nothing
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Takes the folder of the database file and appends "Ayuda\", so "C:\datos\bd.mdf" becomes
        ' "C:\datos\Ayuda\"; Replace removes every occurrence of the file name, not just the last
        ' one.
        dataPath = conexionBaseDatos.conexion.DataSource.Replace(System.IO.Path.GetFileName(conexionBaseDatos.conexion.DataSource), "") & "Ayuda\"

        colocarPaneles()
        limpiarRegistro()
        cargarLista()
        actualizaListado()

    End Sub

    ''' <summary>
    ''' Puts cmdYoutube in the same spot as cmdAyuda so only one is shown. With the default title
    ''' neither If runs, and both buttons keep their designer visibility.
    ''' </summary>
    Public Sub colocarPaneles()
        frOkCancel.Top = cmdAyuda.Top
        frOkCancel.Left = 0
        frOkCancel.Width = ClientSize.Width

        cmdYoutube.Location = cmdAyuda.Location
        If titulo = "Español" Then
            cmdAyuda.Visible = False
            cmdYoutube.Visible = True
        End If
        If titulo = "English" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = False
        End If

        ' Stacks Panel3 directly under Panel1 and Panel2 under both, leaving one-pixel gaps.
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
    End Sub

    Private Sub limpiarRegistro()
        txtNombre.Text = ""
        txtBuscaNombre.Text = ""
        codigo = -1
    End Sub

    Private Sub cargarLista()


        ' Only rows with borrado=0 are listed, so soft-deleted rows drop out of the grid. The
        ' tienda filter is added only when a client filter is also present.
        Dim sql As String = "select p.codigo, p.nombre From nombre_tabla p where p.borrado=0"
        If conexionBaseDatos.idCliente > -1 Then
            sql = sql & " and cliente=" & conexionBaseDatos.idCliente
            If conexionBaseDatos.tienda > -1 Then
                sql = sql & " and p.tienda=" & conexionBaseDatos.tienda
            End If
        End If

        sql = sql & " order by p.nombre"
        Dim dt As DataTable = conexionBaseDatos.ConsultaBD_DataTable(sql)
        gridSecciones.DataSource = dt
        ' The grid and the binding source share one DataTable, which lets Filtrar_DataGridView
        ' filter what the grid shows.
        bindingSourceDatosForm.DataSource = dt

    End Sub
    ''' <summary>
    ''' With an empty grid the editor is cleared and codigo goes back to -1. Otherwise it loads the
    ''' current row, or row 0 when nothing is current. The flag is cleared first so that setting
    ''' txtNombre does not raise the OK/Cancel bar.
    ''' </summary>
    Private Sub actualizaListado()
        actualizandoEnFoco = False

        If gridSecciones.Rows.Count > 0 Then

            Dim index As Long
            If gridSecciones.CurrentRow Is Nothing Then
                index = 0
            Else
                index = gridSecciones.CurrentRow.Index
            End If
            Dim fila As DataGridViewRow = gridSecciones.Rows(index)
            codigo = fila.Cells("codigo_secc").Value
            txtNombre.Text = IIf(IsDBNull(fila.Cells("nombre").Value), "", fila.Cells("nombre").Value)
            txtBuscaNombre.Text = ""

            fila = Nothing

        Else
            limpiarRegistro()

        End If
        actualizandoEnFoco = True
    End Sub

    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNombre.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtNombre.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub gridSecciones_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridSecciones.CellClick
        Dim index As Long
        index = e.RowIndex
        ' e.RowIndex is -1 for header clicks, and those are ignored.
        If index < 0 Or index >= gridSecciones.Rows.Count Then
            index = -1
        End If
        If index > -1 Then

            gridSecciones.ClearSelection()
            ' Moving CurrentCell makes this row the current row, which actualizaListado then
            ' reads.
            gridSecciones.CurrentCell = gridSecciones.Rows(index).Cells("nombre")
            gridSecciones.Refresh()
            actualizaListado()
        End If
    End Sub

    ''' <summary>
    ''' Returns the highest codigo plus one: a maximum of 41 gives 42, and an empty table (NULL max)
    ''' gives 1. It returns -1 only if the query yields no row. The maximum is limited to the
    ''' current client but not to the tienda.
    ''' </summary>
    Private Function obtenerCodigo() As Long
        Dim codigo As Long = -1
        Dim sql As String = "select max(codigo) codigo From nombre_tabla"
        If conexionBaseDatos.idCliente > -1 Then
            sql = sql & " where cliente=" & conexionBaseDatos.idCliente
        End If
        Dim dr As DataTableReader = conexionBaseDatos.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            codigo = IIf(IsDBNull(dr("codigo")), 0, dr("codigo"))
            codigo = codigo + 1
        End If
        Return codigo
    End Function

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If validaDatos() Then
            Dim valores As String = ""

            ' Insert_BD_Local and Update_BD_Local take "campo@valor;" pairs.
            valores = valores & "nombre@" & txtNombre.Text.Replace("'", "''") & ";"

            ' A codigo of -1 marks a new record. It gets a fresh code from obtenerCodigo, and that
            ' code stays in codigo after the insert.
            If codigo = -1 Then
                codigo = obtenerCodigo()
                valores = valores & "codigo@" & codigo & ";"
                conexionBaseDatos.Insert_BD_Local("nombre_tabla", valores, "")
            Else
                conexionBaseDatos.Update_BD_Local("nombre_tabla", valores, "codigo=" & codigo)
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

            ' The list is reloaded, but actualizaListado is not called, so the editor keeps what
            ' was just saved.
            cargarLista()
            montarOkCancel(False)
        End If
    End Sub

    Private Function validaDatos() As Boolean
        Dim retorno As Boolean = False

        If (txtNombre.Text.Length > 0) Then
            retorno = True
        Else
            MsgBox("ATENCION", MsgBoxStyle.Information, "Dato reuerid")
            txtNombre.Focus()
        End If

        Return retorno
    End Function

    Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click

        ' A new record can be started only while the table is under its item limit; otherwise a
        ' limit notice is shown.
        If Not ut.ComprobarLimiteItems("nombre_tabla") Then
            limpiarRegistro()
            txtNombre.Focus()
            montarOkCancel(True)
        Else
            Dim f As New Avisos.frmAvisoLimite("nombre_tabla")
            f.ShowDialog()
        End If


    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' An expired licence blocks deletion before the confirmation panel appears.
        If ut.ObtenerTipoLic = Licencias.modoCaducado Then
            Dim f As New Avisos.frmModCaducado
            f.ShowDialog()
            Exit Sub
        End If

        ' The confirmation panel is laid over the area of Panel3 and shows the name currently in
        ' the editor.
        frEliminar.Location = New Point(0, 0)
        frEliminar.Size = Panel3.Size

        frEliminar.Visible = True
        lblDescripcion.Text = txtNombre.Text
    End Sub

    Private Sub cmdCancelarEliminar_Click(sender As Object, e As EventArgs) Handles cmdCancelarEliminar.Click
        frEliminar.Visible = False
    End Sub

    Private Sub cmdEliminarProveedor_Click(sender As Object, e As EventArgs) Handles cmdEliminarProveedor.Click
        frEliminar.Visible = False

        ' Deletion only sets borrado to 1, so cargarLista hides the row afterwards while the data
        ' stays in the table.
        conexionBaseDatos.Update_BD_Local("nombre_tabla", "borrado@1;", "codigo=" & codigo)
        limpiarRegistro()
        cargarLista()
        actualizaListado()
        montarOkCancel(False)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' The help file name is the title label lowercased with spaces removed, so a label "Tipos
        ' Revision" looks for "tiposrevision.pdf" in the ayuda folder under the start-up path.
        If System.IO.File.Exists(Application.StartupPath & "\ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".pdf") Then
            Process.Start(Application.StartupPath & "\ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".pdf")
        Else
            MsgBox("No existe fichero de ayuda" & vbLf & LCase(Replace(lblTitulo.Text, " ", "")) & ".pdf" & vbLf & "La consulta """ & Application.StartupPath & "\ayuda\"" no ha devuelto ningun valor", MsgBoxStyle.Information, "Sin datos")
        End If
    End Sub
    Private Sub montarOkCancel(valor As Boolean)
        frOkCancel.Visible = valor
    End Sub
    ''' <summary>
    ''' Discards the edit by reloading the editor from the current grid row.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        limpiarRegistro()
        actualizaListado()
        montarOkCancel(False)
    End Sub

    Private Sub txtNombre_TextChanged(sender As Object, e As EventArgs) Handles txtNombre.TextChanged
        If actualizandoEnFoco = True Then
            montarOkCancel(True)
        End If
    End Sub

    Private Sub txtBuscaNombre_TextChanged(sender As Object, e As EventArgs) Handles txtBuscaNombre.TextChanged
        Filtrar_DataGridView(sender.Text, "nombre", gridSecciones)
    End Sub

    ''' <summary>
    ''' An empty text clears the filter. Otherwise it builds a LIKE filter with quotes doubled, so
    ''' "a'b" becomes "nombre like '%a''b%'". It returns the number of matching rows, or 0 when
    ''' there is no data source or the filter expression throws.
    ''' </summary>
    Public Function Filtrar_DataGridView(texto As String, campo As String, DataGridView As DataGridView) As Integer
        If bindingSourceDatosForm.DataSource Is Nothing Then Return 0

        Try
            Dim filtro As String = String.Empty
            If texto.Length > 0 Then filtro = campo & " like '%" & texto.Replace("'", "''") & "%'"
            bindingSourceDatosForm.Filter = filtro
            DataGridView.DataSource = bindingSourceDatosForm.DataSource
            Return bindingSourceDatosForm.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Process.Start("https://www.youtube.com/playlist?list=YOUR_PLAYLIST_ID")
    End Sub

    Private Function EstaUtilizadoEnExplFacturados() As Boolean
        Dim retorno As Boolean = False

        Dim sql As String = "select sum(explotacion) expl from categorias_productos where categoria_padre=" & codigo
        Dim dr As DataTableReader = conexionBaseDatos.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If Not IsDBNull(dr("expl")) Then
                If dr("expl") > 0 Then
                    retorno = True
                End If
            End If
        End If


        If Not retorno Then
            sql = "select sum(explotacion) expl from categorias_productos where categoria_padre=" & codigo
            dr = conexionBaseDatos.ConsultaBD_DataTableReader(sql)
            If dr.Read Then
                If Not IsDBNull(dr("expl")) Then
                    If dr("expl") > 0 Then
                        retorno = True
                    End If
                End If
            End If
        End If

        Return retorno
    End Function


    ''' <summary>
    ''' Only when the restore dialog returns OK is the list reloaded and the editor refreshed.
    ''' </summary>
    Private Sub cmdRecuperar_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim rec As New frmRecuperar(conexionBaseDatos, ut)
        If rec.ShowDialog = Windows.Forms.DialogResult.OK Then
            limpiarRegistro()
            cargarLista()
            actualizaListado()
        End If
    End Sub

    ''' <summary>
    ''' Returns the open window if there is one, bringing it to the front, and otherwise builds it
    ''' with the given connection and utilities. On the first call it returns a form that has not
    ''' yet been shown.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property
End Class
