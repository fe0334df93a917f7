' A customer search form that opens in one of two modes chosen from the connection string. In the
' first mode it lists one page of rows with tienda=-1. In the second it hides paging and may show
' an extra panel of disk, processor and licence fields. Searching builds a LIKE query with ?
' parameters from every non-empty text box, adds the service subquery and the idCliente/tienda
' filters, and rebinds the grid to the result. Clicking a row stores its codigo_cli in
' codigoSeleccionado and sets DialogResult to OK. One shared form is handed out through Instance,
' and FormClosing clears it so the next call builds a fresh one.
Imports System.Data.OleDb
Imports Utilidades.Utilidades1
Namespace Global.Clientes
Public Class frmBuscarClientes
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reset to Nothing in FormClosing, so the first call to Instance after the form closes creates
    ''' a new form.
    ''' </summary>
    Private Shared instancia As frmBuscarClientes
    ''' <summary>
    ''' Set only in the constructor. When True, Load skips the initial list and hides both paging
    ''' buttons.
    ''' </summary>
    Private soportefc As Boolean = False
    Private ut As Utilidades.Utilidades1

    ''' <summary>
    ''' On first use this builds the form from the two arguments. Later calls ignore the arguments
    ''' and only Activate the existing form, so a different connection passed later has no effect
    ''' until the form has closed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmBuscarClientes
        Get
            If instancia Is Nothing Then
                instancia = New frmBuscarClientes(_bd, _ut)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property
    Public Sub New(_bd As ConexionBD.ConexionBD,
                   _ut As Utilidades.Utilidades1)
        ' bd and ut must be assigned before the resizing and colouring below, which read
        ' bd.conexion and ut's disco_num and proc.
        bd = _bd
        ut = _ut
        ' llamada necesaria para el diseñador.
        InitializeComponent()

        Dim redimensiona As Redimensionar.Redimensionar
        redimensiona = New Redimensionar.Redimensionar
        ' Passes the form's design size and the primary screen's working area size to the resizer,
        ' after InitializeComponent has created the controls.
        redimensiona.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Not binds tighter than Or, so this reads (Not zaldezo) Or ixmelix; soportefc ends True
        ' only when the string also contains ixmelix or cactus.
        If Not LCase(bd.conexion.ConnectionString).Contains("zaldezo") Or LCase(bd.conexion.ConnectionString).Contains("ixmelix") Then
            If LCase(bd.conexion.ConnectionString).Contains("ixmelix") Or LCase(bd.conexion.ConnectionString).Contains("cactus") Then
                soportefc = True
            End If
        Else
            If UCase(bd.conexion.ConnectionString).Contains("SOLUCIONES") Then

            End If
        End If

        Dim colores As Redimensionar.Colorear
        colores = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)

    End Sub
    ''' <summary>
    ''' -1 means no customer has been chosen. A row click sets it from that row's codigo_cli just
    ''' before DialogResult becomes OK.
    ''' </summary>
    Public codigoSeleccionado As Long = -1
    ''' <summary>
    ''' Becomes True only through Button3 or Button4, which also set DialogResult to Cancel.
    ''' </summary>
    Public NuevoCliente As Boolean = False
    Private Sub frmBuscarClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not soportefc Then
            cargarInicio()
        Else
            Button1.Visible = False
            Button2.Visible = False
            ' The extra panel is shown only in soportefc mode with bd.idCliente = 1. It is placed
            ' directly under txtPais at Panel5's width and colour, and trabgarravio is set so
            ' buscarCliente uses its fields.
            If bd.idCliente = 1 Then
                trabgarravio = True
                frGarraVio.Top = (txtPais.Top + txtPais.Height)
                frGarraVio.Left = 0
                frGarraVio.Width = Panel5.Width
                frGarraVio.BackColor = Panel5.BackColor
                frGarraVio.Visible = True
            End If
        End If
    End Sub

    Private Sub frmBuscarClientes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        instancia = Nothing
    End Sub
    Private bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' First runs a full query to count every matching row, which numTotales needs for paging. It
    ''' then fills only one page, registrosPorPagina rows from numeroPrimerRegistro, into the
    ''' "vista" table bound to the grid. The adapter and dataset are kept so the paging buttons can
    ''' refill that same table.
    ''' </summary>
    Private Sub cargarInicio()
        Dim sSQL As String = "SELECT " &
                        " nombre, telefono, email, codigo_cli " &
                        " FROM " & dbClientes & " WHERE tienda=-1"

        Dim dt As DataTable = bd.ConsultaBD_DataTable(sSQL)
        numTotales = dt.Rows.Count

        adaptador = New OleDbDataAdapter(sSQL, bd.conexion.ConnectionString)
        dsConsultaBD = New DataSet
        adaptador.Fill(dsConsultaBD, numeroPrimerRegistro, registrosPorPagina, "vista")

        gridClientes.DataSource = dsConsultaBD.Tables("vista")

        lblNoHayDatos.Visible = False
        If gridClientes.RowCount = 0 Then
            lblNoHayDatos.Visible = True
        End If

        ' The 50 matches the registrosPorPagina default, so when everything fits on one page both
        ' page buttons are hidden.
        If numTotales <= 50 Then
            Button1.Visible = False
            Button2.Visible = False
        End If

    End Sub

    Private Sub cmdSiguiente_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Advances only while the next page would still start before numTotales. With 120 rows the
        ' start goes 0, 50, 100, and a further click stays at 100. Clear and refill reuse the
        ' bound table, so the grid updates without rebinding.
        If numeroPrimerRegistro + registrosPorPagina < numTotales Then numeroPrimerRegistro = numeroPrimerRegistro + registrosPorPagina

        dsConsultaBD.Clear()
        adaptador.Fill(dsConsultaBD, numeroPrimerRegistro, registrosPorPagina, "vista")

    End Sub
    Dim adaptador As OleDbDataAdapter
    Dim dsConsultaBD As DataSet
    Dim numeroPrimerRegistro As Integer = 0
    Dim registrosPorPagina As Integer = 50
    Dim numTotales As Integer = 0

    Private Sub cmdAtras_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Steps back one page and clamps at zero, so a start of 30 goes to 0, not -20.
        numeroPrimerRegistro = numeroPrimerRegistro - registrosPorPagina
        If numeroPrimerRegistro < 0 Then numeroPrimerRegistro = 0
        dsConsultaBD.Clear()
        adaptador.Fill(dsConsultaBD, numeroPrimerRegistro, registrosPorPagina, "vista")

    End Sub

    Private Sub buscarCliente()
        Dim sNombre As String = ""
        Dim sTelefono As String = ""
        Dim sCIF As String = ""
        Dim sEmail As String = ""
        Dim sContacto As String = ""
        Dim sDireccion As String = ""
        Dim sPoblacion As String = ""
        Dim sProvincia As String = ""
        Dim sPais As String = ""

        ' Single quotes are removed from every criterion before it is wrapped in % wildcards for a
        ' contains-match.
        sNombre = txtNombre.Text.Replace("'", "")
        sTelefono = txtTelefono.Text.Replace("'", "")
        sCIF = txtCIF.Text.Replace("'", "")
        sEmail = txtEmail.Text.Replace("'", "")
        sContacto = txtContacto.Text.Replace("'", "")
        sDireccion = txtDireccion.Text.Replace("'", "")
        sPoblacion = txtPoblacion.Text.Replace("'", "")
        sProvincia = txtProvincia.Text.Replace("'", "")
        sPais = txtPais.Text.Replace("'", "")

        ' WHERE TRUE lets every optional clause below begin with AND, whether or not an earlier
        ' clause was added.
        Dim sSQL As String = "SELECT " &
                        "nombre, telefono, email, codigo_cli " &
                       " FROM " & dbClientes & " WHERE TRUE "
        ' OleDb binds ? placeholders by position. Each block therefore adds exactly as many values
        ' as it adds ?, in the same order. The subquery values come last because that clause is
        ' appended after the field clauses.
        Dim parametros As New List(Of String)
        If sNombre.Length > 0 Then
            sSQL = sSQL & " AND (nombre like ? or nombre_fiscal like ?)"
            parametros.Add("%" & sNombre & "%")
            parametros.Add("%" & sNombre & "%")
        End If
        If sTelefono.Length > 0 Then
            sSQL = sSQL & " AND (telefono like ? or telefono_2 like ? or telefono_3 like ?)"
            parametros.Add("%" & sTelefono & "%")
            parametros.Add("%" & sTelefono & "%")
            parametros.Add("%" & sTelefono & "%")
        End If
        If sCIF.Length > 0 Then
            sSQL = sSQL & " AND (cif like ?)"
            parametros.Add("%" & sCIF & "%")
        End If
        If sEmail.Length > 0 Then
            sSQL = sSQL & " AND (email like ? or email2 like ?)"
            parametros.Add("%" & sEmail & "%")
            parametros.Add("%" & sEmail & "%")
        End If
        If sContacto.Length > 0 Then
            sSQL = sSQL & " AND (contacto_cli like ?)"
            parametros.Add("%" & sContacto & "%")
        End If
        If sDireccion.Length > 0 Then
            sSQL = sSQL & " AND (direccion like ? or direccion2 like ?)"
            parametros.Add("%" & sDireccion & "%")
            parametros.Add("%" & sDireccion & "%")
        End If
        If sPoblacion.Length > 0 Then
            sSQL = sSQL & " AND (poblacion like ? or poblacion2 like ?)"
            parametros.Add("%" & sPoblacion & "%")
            parametros.Add("%" & sPoblacion & "%")
        End If
        If sProvincia.Length > 0 Then
            sSQL = sSQL & " AND (provincia like ? or provincia2 like ?)"
            parametros.Add("%" & sProvincia & "%")
            parametros.Add("%" & sProvincia & "%")
        End If
        If sPais.Length > 0 Then
            sSQL = sSQL & " AND (pais like ? or pais2 like ?)"
            parametros.Add("%" & sPais & "%")
            parametros.Add("%" & sPais & "%")
        End If

        Dim dtcli As DataTable
        ' The disk, processor and licence filters apply only when the GarraVio panel was enabled in
        ' Load.
        If trabgarravio And (txtDisco.Text.Length > 0 Or txtProcesador.Text.Length > 0 Or txtLicencia.Text.Length > 0) Then
            Dim cadenasm As String = "(SELECT id_trabajo FROM garravio_servicios WHERE TRUE "
            If txtDisco.Text.Length > 0 Then
                cadenasm = cadenasm & " AND (discos like ?)"
                parametros.Add("%" & txtDisco.Text.Replace("'", "") & "%")
            End If
            If txtProcesador.Text.Length > 0 Then
                cadenasm = cadenasm & " AND (cpu like ?)"
                parametros.Add("%" & txtProcesador.Text.Replace("'", "") & "%")
            End If
            If txtLicencia.Text.Length > 0 Then
                cadenasm = cadenasm & " AND (licencia like ?)"
                parametros.Add("%" & txtLicencia.Text.Replace("'", "") & "%")
            End If
            cadenasm = cadenasm & ")"
            ' For example, with only a disk typed this appends AND (trabajo in (SELECT id_trabajo
            ' FROM garravio_servicios WHERE TRUE AND (discos like ?))), keeping customers whose
            ' trabajo has a matching service row.
            sSQL = sSQL & " AND (trabajo in " & cadenasm & ")"
        End If

        ' A value of -1 disables each filter. The tienda filter is applied only when an idCliente
        ' filter is also applied.
        If bd.idCliente > -1 Then
            sSQL = sSQL & " AND idCliente=" & bd.idCliente
            If (bd.tienda > -1) Then sSQL = sSQL & " AND tienda=" & bd.tienda
        End If

        dtcli = ConsultarConParametros(sSQL, parametros)
        ' Offers GarraVio only when nothing matched and a licence over 3 characters or a disk or
        ' processor over 2 was typed.
        If trabgarravio And dtcli.Rows.Count = 0 And (txtLicencia.Text.Length > 3 Or txtDisco.Text.Length > 2 Or txtProcesador.Text.Length > 2) Then
            abrirGarraVio()
        End If
        ' The grid is bound to the whole search result, not to one page of the paged dataset.
        gridClientes.DataSource = dtcli

        lblNoHayDatos.Visible = False
        If gridClientes.RowCount = 0 Then
            lblNoHayDatos.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Each value is added as a parameter named "?" in list order, so the list order must follow
    ''' the placeholders in sSQL. The adapter is disposed when Using ends, and a new table is
    ''' returned even when nothing matches.
    ''' </summary>
    Private Function ConsultarConParametros(sSQL As String, valores As List(Of String)) As DataTable
        Dim dt As New DataTable
        Using adaptadorBusqueda As New OleDbDataAdapter(sSQL, bd.conexion.ConnectionString)
            For Each valor As String In valores
                adaptadorBusqueda.SelectCommand.Parameters.AddWithValue("?", valor)
            Next
            adaptadorBusqueda.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Called only from buscarCliente. On Yes it opens the viewer without waiting for it to close,
    ''' passing the raw text of the licence, disk and processor boxes, which still contains any
    ''' single quotes.
    ''' </summary>
    Private Sub abrirGarraVio()
        Dim respuesta As MsgBoxResult
        respuesta = MsgBox("No se han encontrado trabajos. Si quiere mas información, pulse sí para abrirlo en GARRAVIO.", MsgBoxStyle.YesNo, "Conectar con GarraVio")
        If respuesta = MsgBoxResult.Yes Then
            Dim s As New VisorAzure.frmVisor(bd, txtLicencia.Text, txtDisco.Text, txtProcesador.Text)
            s.Show()
        End If
    End Sub

    Private Sub gridClientes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridClientes.CellClick
        Dim fila As Long = e.RowIndex

        ' Header clicks arrive with RowIndex -1, and out-of-range indexes are mapped to -1, so
        ' both are ignored.
        If fila < 0 Or fila >= gridClientes.Rows.Count Then fila = -1

        If fila > -1 Then
            gridClientes.ClearSelection()
            ' Moving CurrentCell to the telefono column makes CurrentRow the clicked row before
            ' codigo_cli is read from it.
            gridClientes.CurrentCell = gridClientes.Rows(fila).Cells("telefono")
            gridClientes.Refresh()
            codigoSeleccionado = gridClientes.CurrentRow.Cells("codigo_cli").Value
            DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Leaves codigoSeleccionado at -1 and NuevoCliente False unless they were already changed.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Name, phone, CIF, email, contact and address need at least two characters. Town, province,
    ''' country and the three extra fields need only one. Without any of these the user gets a
    ''' message and focus returns to the name box.
    ''' </summary>
    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        ' COMPROBAR CADENAS
        If txtNombre.Text.Length > 1 Or txtTelefono.Text.Length > 1 Or txtCIF.Text.Length > 1 Or txtEmail.Text.Length > 1 Or txtContacto.Text.Length > 1 Or txtDireccion.Text.Length > 1 Or txtPoblacion.Text.Length > 0 Or txtProvincia.Text.Length > 0 Or txtPais.Text.Length > 0 Or txtDisco.Text.Length > 0 Or txtProcesador.Text.Length > 0 Or txtLicencia.Text.Length > 0 Then
            buscarCliente()
        Else
            MsgBox("Debe introducir algún criterio de búsqueda.", MsgBoxStyle.Information, "Atención")
            txtNombre.Focus()
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Clears only the nine customer fields. The disk, processor and licence boxes and the grid
    ''' keep their contents.
    ''' </summary>
    Private Sub cmdNuevaBusqueda_Click(sender As Object, e As EventArgs) Handles cmdNuevaBusqueda.Click
        txtNombre.Text = ""
        txtTelefono.Text = ""
        txtCIF.Text = ""
        txtEmail.Text = ""
        txtContacto.Text = ""
        txtDireccion.Text = ""
        txtPoblacion.Text = ""
        txtProvincia.Text = ""
        txtPais.Text = ""
    End Sub

    ''' <summary>
    ''' Highlights whichever listed box receives focus in yellow, and the LostFocus handler below
    ''' restores it to white.
    ''' </summary>
    Private Sub TextBox2_GotFocus(sender As Object, e As EventArgs) Handles txtTelefono.GotFocus, txtProvincia.GotFocus, txtProcesador.GotFocus, txtPoblacion.GotFocus, txtPais.GotFocus, txtNombre.GotFocus, txtEmail.GotFocus, txtDisco.GotFocus, txtDireccion.GotFocus, txtContacto.GotFocus, txtCIF.GotFocus
        sender.BackColor = Color.Yellow

    End Sub

    Private Sub txtNombre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTelefono.KeyPress, txtProvincia.KeyPress, txtPoblacion.KeyPress, txtPais.KeyPress, txtNombre.KeyPress, txtEmail.KeyPress, txtDireccion.KeyPress, txtContacto.KeyPress, txtCIF.KeyPress
        ' Enter in any customer field runs the same length check and search as the search button.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            cmdBuscar_Click(cmdBuscar, Nothing)
        End If

    End Sub

    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles txtTelefono.LostFocus, txtProvincia.LostFocus, txtProcesador.LostFocus, txtPoblacion.LostFocus, txtPais.LostFocus, txtNombre.LostFocus, txtEmail.LostFocus, txtDisco.LostFocus, txtDireccion.LostFocus, txtContacto.LostFocus, txtCIF.LostFocus
        sender.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Each tick swaps lblSelProd between black and dark red, so the label blinks while the timer
    ''' runs. Any colour other than black becomes black.
    ''' </summary>
    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        If lblSelProd.ForeColor = Color.Black Then
            lblSelProd.ForeColor = Color.DarkRed
        Else
            lblSelProd.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Both GarraVio buttons close with Cancel and NuevoCliente True, so the caller can tell a
    ''' create request from a plain cancel.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button4.Click
        NuevoCliente = True
        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub txtDisco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDisco.KeyPress
        ' In the disk box, Enter starts a search only when the disk or processor box already has
        ' text.
        If txtDisco.Text.Length > 0 Or txtProcesador.Text.Length > 0 Then
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                cmdBuscar_Click(cmdBuscar, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Set only in Load. buscarCliente reads it to decide whether to add the service subquery and
    ''' whether to offer the viewer.
    ''' </summary>
    Dim trabgarravio As Boolean = False
    Private Sub FormSolverServicios_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focus is set here rather than in Load because a control cannot take focus until the form
        ' is visible.
        txtNombre.Focus()
    End Sub

End Class
End Namespace
