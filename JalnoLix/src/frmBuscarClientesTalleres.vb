' Implements a client search window for workshops that returns the chosen client code to whoever
' shows it. One shared instance at a time is reused through the Instance property, and FormClosing
' clears it so the next access builds a fresh form. Depending on the connection string, loading
' either fills the grid with a first page of 50 clients, which Button1 and Button2 page through,
' or leaves the grid empty until a search runs. Buscar builds one SQL query from every filled text
' box. Clicking a row stores codigo_cli and closes with OK, while Button3 and Button4 set
' NuevoCliente and close with Cancel.
Namespace Global.Clientes
Public Class frmBuscarClientesTalleres

#Region "Variables"
    Private Shared _instance As frmBuscarClientesTalleres

    ''' <summary>
    ''' Returns the open form and brings it to the front if one exists, and builds a new one only
    ''' when none does. On later calls the connection and utility arguments are ignored, because the
    ''' existing form keeps the ones it was built with.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmBuscarClientesTalleres
        Get
            If _instance Is Nothing Then
                _instance = New frmBuscarClientesTalleres(_bd, _ut)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Set in the constructor from the connection string. When True, Load shows no initial list and
    ''' hides the paging buttons.
    ''' </summary>
    Private BusquedaSinListado As Boolean = False

    Dim ut As Utilidades.Utilidades1

    Dim bdIncidencias As ConexionBD.ConexionBD

    ''' <summary>
    ''' Stays -1 unless a grid row was clicked, so callers can check it after the dialog closes.
    ''' </summary>
    Public codigoSeleccionado As Long = -1 'si es distinto de -1 es que ha habido seleccion
    ''' <summary>
    ''' Lets the caller tell the new-client buttons apart from a plain cancel, since both close with
    ''' DialogResult.Cancel.
    ''' </summary>
    Public NuevoCliente As Boolean = False

    Dim dataAdapter_Productos_Ordenado As OleDb.OleDbDataAdapter
    Dim dataSet_Productos_Ordenado As DataSet

    ''' <summary>
    ''' paginacion_oInicio is the first record of the current page, and paginacion_oFin is the page
    ''' size passed as maxRecords to Fill, not an end index.
    ''' </summary>
    Dim paginacion_oInicio As Integer = 0
    Dim paginacion_oFin As Integer = 50

    ''' <summary>
    ''' Total row count of Clients, taken when the initial list loads. It limits forward paging and
    ''' decides whether the paging buttons stay visible.
    ''' </summary>
    Dim numClientes As Integer = 0

    ''' <summary>
    ''' Only turned on in Load, for idCliente 1 in no-list mode. It enables the remote console
    ''' filters in Buscar.
    ''' </summary>
    Private PermitirPincharConsolaRemota As Boolean = False

#End Region

    ''' <summary>
    ''' The connection is stored before it is used by the connection-string check and the colouring
    ''' below. The resizing runs after InitializeComponent so it works on the built controls and the
    ''' designed size, scaled against the primary screen's working area.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        bdIncidencias = _bd
        ut = _ut

        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        If Not LCase(bdIncidencias.conexion.ConnectionString).Contains("") Or LCase(bdIncidencias.conexion.ConnectionString).Contains("") Then
            If LCase(bdIncidencias.conexion.ConnectionString).Contains("") Or LCase(bdIncidencias.conexion.ConnectionString).Contains("") Then
                BusquedaSinListado = True
            End If
        End If

        Dim coloreador As New Redimensionar.Colorear(bdIncidencias.conexion, ut.disco_num, ut.proc)
        coloreador.ColorearFormulario(Me)
    End Sub

    ''' <summary>
    ''' The two Top assignments stack Panel3 just under Panel1 and Panel2 under both, with gaps of 1
    ''' and 2 pixels.
    ''' </summary>
    Private Sub frmBuscarClientes_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not BusquedaSinListado Then
            ConsumidorTaller_BuscarIncidencias()
        Else
            Button1.Visible = False
            Button2.Visible = False
            If (bdIncidencias.idCliente = 1) Then 'Solo para el cliente con ID 1 se permite buscar en consola remota
                PermitirPincharConsolaRemota = True
                ' frGarraVio is a child of Panel5, so these coordinates place it below the hidden
                ' country box inside that panel.
                frGarraVio.Top = txtPais.Top + txtPais.Height
                frGarraVio.Left = 0
                frGarraVio.Width = Panel5.Width
                frGarraVio.BackColor = Panel5.BackColor
                frGarraVio.Visible = True
            End If
        End If
        Panel3.Top = Panel1.Height + 1
        Panel2.Top = Panel1.Height + Panel3.Height + 2
    End Sub


    ''' <summary>
    ''' Clearing the shared field here lets Instance create a new form after this one closes,
    ''' instead of activating a disposed one.
    ''' </summary>
    Private Sub CerrarFormulario(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' Counts every client with a separate query, then has the adapter load only the rows from
    ''' paginacion_oInicio, up to paginacion_oFin of them, into TablaListaProductos. The adapter and
    ''' dataset are kept so the paging buttons can refill the same bound table.
    ''' </summary>
    Private Sub ConsumidorTaller_BuscarIncidencias()

        'Obtengo los clientes existentes
        Dim cSql As String
        cSql = "SELECT * FROM Clientes"

        Dim numDatos As System.Data.DataTable
        numDatos = bdIncidencias.ConsultaBD_DataTable(cSql)
        numClientes = numDatos.Rows.Count


        dataAdapter_Productos_Ordenado = New OleDb.OleDbDataAdapter(cSql, bdIncidencias.conexion.ConnectionString)
        dataSet_Productos_Ordenado = New DataSet
        dataAdapter_Productos_Ordenado.Fill(dataSet_Productos_Ordenado, paginacion_oInicio, paginacion_oFin, "TablaListaProductos")
        gridClientes.DataSource = dataSet_Productos_Ordenado.Tables("TablaListaProductos")

        lblNoHayDatos.Visible = False
        If (gridClientes.RowCount = 0) Then
            lblNoHayDatos.Visible = True
        End If


        ' One page holds 50 rows, so with 50 or fewer clients there is nothing to page and both
        ' buttons are hidden.
        If (numClientes <= 50) Then
            Button1.Visible = False
            Button2.Visible = False
        End If

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Moves forward a page only if rows remain past it. Example with 120 clients: 0 becomes
        ' 50, then 100, and then 100+50=150 is not below 120, so the start stays at 100 and that
        ' last page is reloaded.
        If paginacion_oInicio + paginacion_oFin < numClientes Then
            paginacion_oInicio = paginacion_oInicio + paginacion_oFin
        End If

        ' The dataset is cleared before refilling so the new page replaces the old rows instead of
        ' being appended to them.
        dataSet_Productos_Ordenado.Clear()
        dataAdapter_Productos_Ordenado.Fill(dataSet_Productos_Ordenado, paginacion_oInicio, paginacion_oFin, "TablaListaProductos")

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Steps back one page size and clamps at 0, so going back from the first page reloads it.
        paginacion_oInicio = paginacion_oInicio - paginacion_oFin
        If paginacion_oInicio < 0 Then
            paginacion_oInicio = 0
        End If

        dataSet_Productos_Ordenado.Clear()
        dataAdapter_Productos_Ordenado.Fill(dataSet_Productos_Ordenado, paginacion_oInicio, paginacion_oFin, "TablaListaProductos")
    End Sub


    ''' <summary>
    ''' Builds a single WHERE clause. Starting with 1=1 lets every filled criterion be appended with
    ''' AND, and an empty box adds nothing. Main criteria have apostrophes removed, while the
    ''' remote-console, plate and login filters further down double them instead.
    ''' </summary>
    Private Sub Buscar()
        Dim criterioEmpresa As String = ""
        Dim criterioTelefono As String = ""
        Dim criterioCIF As String = ""
        Dim criterioEmail As String = ""
        Dim criterioContacto As String = ""
        Dim criterioDireccion As String = ""
        Dim criterioPoblacion As String = ""
        Dim criterioProvincia As String = ""
        Dim criterioPais As String = ""

        criterioEmpresa = txtNombre.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioTelefono = txtTelefono.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioCIF = txtCIF.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioEmail = txtEmail.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioContacto = txtContacto.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioDireccion = txtDireccion.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioPoblacion = txtPoblacion.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioProvincia = txtProvincia.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error
        criterioPais = txtPais.Text.Replace("'", "") 'elimino caracter que puesto en la sentencia sql produce error

        Dim cSql As String = "SELECT * FROM Clientes WHERE 1=1"

        If (criterioEmpresa.Length > 0) Then
            cSql = cSql & " AND (nombre LIKE '%" & criterioEmpresa & "%' OR nombre_usuario LIKE '%" & criterioEmpresa & "%')"
        End If
        If (criterioTelefono.Length > 0) Then
            cSql = cSql & " AND (telefono LIKE '%" & criterioTelefono & "%' OR telefono LIKE '%" & criterioTelefono & "%')"
        End If
        If (criterioCIF.Length > 0) Then
            cSql = cSql & " AND cif LIKE '%" & criterioCIF & "%'"
        End If
        If (criterioEmail.Length > 0) Then
            cSql = cSql & " AND (email LIKE '%" & criterioEmail & "%' OR email LIKE '%" & criterioEmail & "%')"
        End If
        If (criterioContacto.Length > 0) Then
            cSql = cSql & " AND pers_contacto LIKE '%" & criterioContacto & "%'"
        End If
        If (criterioDireccion.Length > 0) Then
            cSql = cSql & " AND (direccion LIKE '%" & criterioDireccion & "%' OR direccion LIKE '%" & criterioDireccion & "%')"
        End If
        If (criterioPoblacion.Length > 0) Then
            cSql = cSql & " AND (poblacion LIKE '%" & criterioPoblacion & "%' OR poblacion LIKE '%" & criterioPoblacion & "%')"
        End If
        If (criterioProvincia.Length > 0) Then
            cSql = cSql & " AND (provincia LIKE '%" & criterioProvincia & "%' OR provincia LIKE '%" & criterioProvincia & "%')"
        End If
        If (criterioPais.Length > 0) Then
            cSql = cSql & " AND (pais LIKE '%" & criterioPais & "%' OR pais LIKE '%" & criterioPais & "%')"
        End If

        Dim dt As System.Data.DataTable

        'Campos de búsqueda en la consola remota
        If PermitirPincharConsolaRemota Then
            ' Walks datos_pc rows matching the given disk, processor and licence to their price
            ' codes, then through PreciosProductosCEC to PC ids, and through CEC to client ids.
            ' This limits results to clients owning such a PC.
            If (((txtLicencia.Text.Length > 0) Or (txtDisco.Text.Length > 0) Or (txtProcesador.Text.Length > 0))) Then

                Dim str_precios As String = "SELECT idcliente FROM CEC WHERE idpc IN (SELECT id_pc FROM PreciosProductosCEC WHERE id_producto IN (SELECT codigo_precio FROM datos_pc WHERE 1=1"
                If txtDisco.Text.Length > 0 Then
                    str_precios = str_precios & " AND disco = '" & txtDisco.Text.Replace("'", "''") & "'"
                End If
                If txtProcesador.Text.Length > 0 Then
                    str_precios = str_precios & " AND procesador = '" & txtProcesador.Text.Replace("'", "''") & "'"
                End If
                If txtLicencia.Text.Length > 0 Then
                    str_precios = str_precios & " AND licencia = '" & txtLicencia.Text.Replace("'", "''") & "'"
                End If

                str_precios = str_precios & "))"

                cSql = cSql & " AND id_cliente IN (" & str_precios & ")"
            End If


        End If

        ' A non-negative idCliente on the connection limits results to that client, and further to
        ' one store when tienda is also set.
        If bdIncidencias.idCliente > -1 Then
            cSql = cSql & " AND id_cliente =" & bdIncidencias.idCliente

            If bdIncidencias.tienda > -1 Then
                cSql = cSql & " AND tienda=" & bdIncidencias.tienda
            End If
        End If


        If txtMatricula.Text.Length > 0 Then
            Dim str As String

            ' The pattern has a leading % only, so it matches plates that end with the typed text.
            str = "SELECT ClienteID FROM Vehiculos WHERE Matricula LIKE '%" & txtMatricula.Text.Replace("'", "''") & "'"
            cSql = cSql & " AND id_cliente IN (" & str & ")"
        End If


        dt = bdIncidencias.ConsultaBD_DataTable(cSql)

        ' Offered only when the remote search is allowed, nothing was found, and the licence has
        ' at least 4 characters or disk or processor at least 3.
        If (PermitirPincharConsolaRemota And dt.Rows.Count = 0 And ((txtLicencia.Text.Length > 3) Or (txtDisco.Text.Length > 2) Or (txtProcesador.Text.Length > 2))) Then 'cuando no hay resultados nos preguntamos si buscamos en el pc
            GenerarBusquedaEnConsolaRemota()
        End If

        ' The query result replaces whatever table was bound to the grid, including the paged
        ' initial list.
        gridClientes.DataSource = dt
        lblNoHayDatos.Visible = False
        If (gridClientes.RowCount = 0) Then
            lblNoHayDatos.Visible = True
        End If

    End Sub

    Private Sub GenerarBusquedaEnConsolaRemota()

        Dim res As MsgBoxResult

        res = MsgBox("La búsqueda ha finalizado sin resultados" & vbCrLf & vbCrLf &
                                "Se puede realizar una nueva búsqueda utilizando los criterios introducidos en la Mosca de la consola remota." & vbCrLf & vbCrLf &
                                "¿Deseamos realizar esta búsqueda?",
                    vbYesNo, "Búsqueda en consola remota")

        If (res = vbYes) Then
            ' Opens the viewer without waiting on it, passing the raw text of the three remote
            ' console boxes.
            Dim NEWFORM As New VisorAzure.frmVisor(bdIncidencias, txtLicencia.Text, txtDisco.Text, txtProcesador.Text)
            NEWFORM.Show()
        End If

    End Sub

    'localizo el cliente enlazado según el codigo_cli seleccionado
    Private Sub gridClientes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridClientes.CellClick
        ' Header clicks arrive with RowIndex -1, and the range check turns any out-of-range index
        ' into -1 so nothing is selected.
        Dim iFil As Long = e.RowIndex

        'Ha resultado seleccionada la fila iFil
        If (iFil < 0 Or iFil >= gridClientes.Rows.Count) Then
            iFil = -1
        End If

        If (iFil > -1) Then
            gridClientes.ClearSelection()
            gridClientes.CurrentCell = gridClientes.Rows(iFil).Cells("telefono")
            gridClientes.Refresh()

            ' codigo_cli is read from the current row that was just set. Setting DialogResult to
            ' OK then closes a modally shown form.
            codigoSeleccionado = CLng(gridClientes.CurrentRow.Cells("codigo_cli").Value)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub


    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click

        ' Name, phone, CIF, email, contact, plate and address need at least 2 characters, while
        ' town, province, country, disk, processor and licence need only 1. If no box meets its
        ' limit, no query runs and focus returns to the name box.
        If ((txtNombre.Text.Length > 1) Or (txtTelefono.Text.Length > 1) Or (txtCIF.Text.Length > 1) Or (txtEmail.Text.Length > 1) Or (txtContacto.Text.Length > 1) Or (txtMatricula.Text.Length > 1) Or (txtDireccion.Text.Length > 1) Or (txtPoblacion.Text.Length > 0) Or (txtProvincia.Text.Length > 0) Or (txtPais.Text.Length > 0) Or ((txtDisco.Text.Length > 0) Or (txtProcesador.Text.Length > 0) Or (txtLicencia.Text.Length > 0))) Then
            ' Tamaño mínimo de cadena: 2
            Buscar()
        Else
            MsgBox("Debe introducir alguna característica para buscar", MsgBoxStyle.Information, "Información")
            txtNombre.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Only the main criteria are cleared, and the disk, processor and licence boxes keep their
    ''' text.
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
        txtMatricula.Text = ""
    End Sub


    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNombre.GotFocus, txtTelefono.GotFocus, txtCIF.GotFocus, txtEmail.GotFocus, txtContacto.GotFocus, txtDireccion.GotFocus, txtPoblacion.GotFocus, txtProvincia.GotFocus, txtPais.GotFocus, txtMatricula.GotFocus, txtProcesador.GotFocus, txtDisco.GotFocus 'Pinta de color el cuadro de texto que se ha pulsado
        sender.BackColor = Color.Yellow
    End Sub


    ''' <summary>
    ''' cmdBuscar_Click is called directly with Nothing as its event arguments, which it never
    ''' reads, so Enter follows the same minimum-length checks as the button.
    ''' </summary>
    Private Sub txtNombre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNombre.KeyPress, txtTelefono.KeyPress, txtCIF.KeyPress, txtEmail.KeyPress, txtContacto.KeyPress, txtDireccion.KeyPress, txtPoblacion.KeyPress, txtProvincia.KeyPress, txtPais.KeyPress, txtMatricula.KeyPress 'Si pulsar enter lo toma como si se hubiera pulsado el botón buscar
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            cmdBuscar_Click(cmdBuscar, Nothing)
        End If
    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtNombre.LostFocus, txtTelefono.LostFocus, txtCIF.LostFocus, txtEmail.LostFocus, txtContacto.LostFocus, txtDireccion.LostFocus, txtPoblacion.LostFocus, txtProvincia.LostFocus, txtPais.LostFocus, txtMatricula.LostFocus, txtProcesador.LostFocus, txtDisco.LostFocus 'Pinta de color blanco el cuadro de texto que se había coloreado.
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Each tick switches between black and dark red, so the label blinks at the timer's interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        'Hace parpadear lblSelProd para llamar la atención sobre la selección.
        If (lblSelProd.ForeColor = Color.Black) Then
            lblSelProd.ForeColor = Color.DarkRed
        Else
            lblSelProd.ForeColor = Color.Black
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button4.Click
        NuevoCliente = True

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Enter in the disk box starts a search only when the disk or processor box has text.
    ''' </summary>
    Private Sub txtDisco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDisco.KeyPress

        If ((txtDisco.Text.Length > 0) Or (txtProcesador.Text.Length > 0)) Then 'sólo puedo buscar en consola remota cuando tengo relleno alguno de sus parámetros
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                cmdBuscar_Click(cmdBuscar, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs when the form is first shown and puts the cursor in the plate box.
    ''' </summary>
    Private Sub GenerarNuevoEmail(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.txtMatricula.Focus()
    End Sub
End Class
End Namespace
