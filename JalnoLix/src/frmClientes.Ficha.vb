Imports System.Data.OleDb

Namespace Global.Clientes
' The customer card: show, create, change and step through customers (table clientes), and the members
' that the other pieces of frmClientes read under their own names.
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

    ' The pieces read the card's database, helper and employee under these names.
    Private conBD As ConexionBD.ConexionBD

    Private ReadOnly Property frmppal As ConexionBD.ConexionBD
        Get
            Return bd
        End Get
    End Property

    Private ReadOnly Property BD_Remota As Utilidades.Utilidades1
        Get
            Return ut
        End Get
    End Property

    Private ReadOnly Property regUsuarios As PermisosEmpleado.PermisosEmpleado
        Get
            Return empleadoAcceso
        End Get
    End Property

    ''' <summary>True when the card was opened to create a customer.</summary>
    Private ReadOnly Property esNuevo As Boolean
        Get
            Return bNuevo
        End Get
    End Property

    Private tipoLic As String = ""
    ''' <summary>True once a customer is on screen: from then on an edit marks the card as changed.</summary>
    Private enModoCambios As Boolean
    Private botonAResaltar As Button
    Private ScrollMensaje_Izquierda As Boolean
    Private ClientesUnificados As Boolean

    Private Sub frmClientes_Load(sender As Object, e As EventArgs) Handles Me.Load
        conBD = bd
        conn = bd
        util = ut
        Utiles = ut
        permisos = empleadoAcceso
        miPermiso = empleadoAcceso
        PermisosFrm = empleadoAcceso
        bNuevo = codigo <= 0
        mostrarRegistro()
    End Sub

    Private Sub frmClientes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

#Region "Ficha del cliente"

    Private Shared ReadOnly Campos As String() = {"nombre", "nombre_comercial", "cif", "telefono", "telefono_2", "movil", "email", "email2", "web", "contacto_cli",
        "direccion", "poblacion", "provincia", "cp", "pais", "direccion2", "poblacion2", "provincia2", "cp2", "pais2", "descuento"}

    Private Function CajasDeCampos() As Control()
        Return {txtNombre, txtNomComercial, txtCif, txtTelefono, txtTelefono2, txtMovil, txtEmail, txtEmail2, txtWeb, txtContacto,
                txtDirFact, txtPobFact, txtProvFact, txtCPFact, cbPais_Fact, txtDirEnt, txtPobEnt, txtProvEnt, txtCPEnt, cbPais_Ent, txtDescuento}
    End Function

    ''' <summary>Shows the customer whose code is codigo; with none, the card is left empty.</summary>
    Private Sub mostrarRegistro()
        enModoCambios = False
        Dim fila As DataRow = Nothing
        If codigo > 0 Then
            Dim dt As DataTable = LeerTabla("SELECT * FROM " & dbClientes & " WHERE codigo_cli = ?", codigo)
            If dt.Rows.Count > 0 Then fila = dt.Rows(0)
        End If
        Dim cajas As Control() = CajasDeCampos()
        For i As Integer = 0 To Campos.Length - 1
            cajas(i).Text = If(fila Is Nothing OrElse IsDBNull(fila(Campos(i))), "", fila(Campos(i)).ToString)
        Next
        chkVip.Checked = fila IsNot Nothing AndAlso Marcado(fila("vip"))
        chkClienteMuerto.Checked = fila IsNot Nothing AndAlso Marcado(fila("cliente_muerto"))
        chkNoAtender.Checked = fila IsNot Nothing AndAlso Marcado(fila("no_atender"))
        bModificado = False
        cmdGuardar.BackColor = cmdSalir.BackColor
        enModoCambios = True
    End Sub

    Private Shared Function Marcado(v As Object) As Boolean
        Return Not IsDBNull(v) AndAlso CLng(v) <> 0
    End Function

    ''' <summary>Marks the card as changed: the save button stands out until it is saved or cancelled.</summary>
    Private Sub ModoCambios()
        bModificado = True
        cmdGuardar.BackColor = Color.Yellow
    End Sub

    Private Sub CampoCambiado(sender As Object, e As EventArgs) Handles txtNombre.TextChanged, txtNomComercial.TextChanged, txtCif.TextChanged,
        txtEmail.TextChanged, txtMovil.TextChanged, txtDescuento.TextChanged, txtDirFact.TextChanged, txtPobFact.TextChanged, txtProvFact.TextChanged,
        txtCPFact.TextChanged, txtDirEnt.TextChanged, txtPobEnt.TextChanged, txtProvEnt.TextChanged, txtCPEnt.TextChanged,
        chkVip.CheckedChanged, chkClienteMuerto.CheckedChanged, chkNoAtender.CheckedChanged
        If enModoCambios Then ModoCambios()
    End Sub

    Private Sub CampoEntra(sender As Object, e As EventArgs) Handles txtNombre.GotFocus, txtNomComercial.GotFocus, txtCif.GotFocus, txtEmail.GotFocus,
        txtMovil.GotFocus, txtDescuento.GotFocus, txtDirFact.GotFocus, txtPobFact.GotFocus, txtProvFact.GotFocus, txtCPFact.GotFocus,
        txtDirEnt.GotFocus, txtPobEnt.GotFocus, txtProvEnt.GotFocus, txtCPEnt.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub CampoSale(sender As Object, e As EventArgs) Handles txtNombre.LostFocus, txtNomComercial.LostFocus, txtCif.LostFocus, txtEmail.LostFocus,
        txtMovil.LostFocus, txtDescuento.LostFocus, txtDirFact.LostFocus, txtPobFact.LostFocus, txtProvFact.LostFocus, txtCPFact.LostFocus,
        txtDirEnt.LostFocus, txtPobEnt.LostFocus, txtProvEnt.LostFocus, txtCPEnt.LostFocus
        sender.BackColor = Color.White
    End Sub

    ''' <summary>The discount takes digits and one decimal separator only.</summary>
    Private Sub txtDescuento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescuento.KeyPress
        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Exit Sub
        If (e.KeyChar = ","c Or e.KeyChar = "."c) AndAlso txtDescuento.Text.IndexOfAny({","c, "."c}) < 0 Then Exit Sub
        e.Handled = True
    End Sub

    Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        codigo = -1
        bNuevo = True
        mostrarRegistro()
        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Saves the card: a new customer gets the next code. A card opened as a dialog closes with OK,
    ''' and codigo then holds the customer's code.
    ''' </summary>
    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If txtNombre.Text.Trim.Length = 0 Then
            MsgBox("Se debe indicar el nombre del cliente", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Clientes")
            txtNombre.Focus()
            Exit Sub
        End If
        Dim valores As New List(Of Object)
        For Each c As Control In CajasDeCampos()
            valores.Add(c.Text)
        Next
        valores(Campos.Length - 1) = If(IsNumeric(txtDescuento.Text), CDbl(txtDescuento.Text), 0)
        valores.Add(If(chkVip.Checked, 1, 0))
        valores.Add(If(chkClienteMuerto.Checked, 1, 0))
        valores.Add(If(chkNoAtender.Checked, 1, 0))
        Dim nombres As New List(Of String)(Campos)
        nombres.AddRange({"vip", "cliente_muerto", "no_atender"})

        If codigo <= 0 Then
            Dim max As Object = LeerTabla("SELECT MAX(codigo_cli) FROM " & dbClientes).Rows(0)(0)
            codigo = If(IsDBNull(max), 0, CLng(max)) + 1
            ' The delete and the workshop search read the code as Código and the shop's client as id_cliente.
            nombres.AddRange({"codigo_cli", "Código", "idCliente", "id_cliente", "tienda"})
            valores.AddRange({codigo, codigo, bd.idCliente, bd.idCliente, bd.tienda})
            Ejecutar("INSERT INTO " & dbClientes & " (" & String.Join(", ", nombres) & ") VALUES (" & String.Join(", ", nombres.Select(Function(n) "?")) & ")", valores.ToArray)
        Else
            valores.Add(codigo)
            Ejecutar("UPDATE " & dbClientes & " SET " & String.Join(", ", nombres.Select(Function(n) n & " = ?")) & " WHERE codigo_cli = ?", valores.ToArray)
        End If
        bNuevo = False
        mostrarRegistro()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        mostrarRegistro()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub

    ''' <summary>The knowledge base's questions and answers (010), opened for the customer on the card.</summary>
    Private Sub btnRespuestas_Click(sender As Object, e As EventArgs) Handles btnRespuestas.Click
        Dim respuestas As New GestionConocimiento.frmPrincipal(bd, ut, empleadoAcceso, codigo)
        respuestas.Show()
    End Sub

    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim buscar As New frmBuscarClientes(bd, ut)
        If buscar.ShowDialog = DialogResult.OK Then
            codigo = buscar.codigoSeleccionado
            bNuevo = False
            mostrarRegistro()
        ElseIf buscar.NuevoCliente Then
            cmdNuevo_Click(cmdNuevo, Nothing)
        End If
    End Sub

    ''' <summary>The arrows step to the next (Button1) or the previous (Button2) customer by code.</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PulsarFlecha(True, False)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        PulsarFlecha(False, False)
    End Sub

    ''' <summary>
    ''' Shows the next customer (or the previous one). After a deletion (trasBorrar) the card shows the
    ''' customer that follows, else the one before, else none; an arrow with no customer that way stays.
    ''' </summary>
    Private Sub PulsarFlecha(Optional siguiente As Boolean = True, Optional trasBorrar As Boolean = True)
        Dim haciaDelante As String = "SELECT MIN(codigo_cli) FROM " & dbClientes & " WHERE codigo_cli > ?"
        Dim haciaAtras As String = "SELECT MAX(codigo_cli) FROM " & dbClientes & " WHERE codigo_cli < ?"
        Dim otro As Object = LeerTabla(If(siguiente, haciaDelante, haciaAtras), codigo).Rows(0)(0)
        If IsDBNull(otro) AndAlso trasBorrar Then otro = LeerTabla(haciaAtras, codigo).Rows(0)(0)
        If IsDBNull(otro) Then
            If Not trasBorrar Then Exit Sub
            codigo = -1
        Else
            codigo = CLng(otro)
        End If
        bNuevo = False
        mostrarRegistro()
    End Sub

    ''' <summary>The delivery address panel or the invoice address panel.</summary>
    Private Sub cmdDirEnt_Click(sender As Object, e As EventArgs) Handles cmdDirEnt.Click
        frDirEnt.Visible = True
        frDirFact.Visible = False
    End Sub

    Private Sub cmdDirFact_Click(sender As Object, e As EventArgs) Handles cmdDirFact.Click
        frDirFact.Visible = True
        frDirEnt.Visible = False
    End Sub

#End Region

#Region "Paneles"

    Private Sub CerrarVentanasEmergentes()
        ColorPasado()
    End Sub

    Private Sub OcultarEmergentes()
        ColorPasado()
        frEliminar.Visible = False
    End Sub

    ''' <summary>As in frmClientesDistribucion: the pressed button keeps its size.</summary>
    Public Sub CambiarTamañoBoton(ByRef boton As Button)

    End Sub

    Private Sub ActualizarListaConAnteriores()
        If frListaClientes.Visible Then ListarClientes()
    End Sub

    ''' <summary>The button bar sits at the foot of the visible area, across the whole card.</summary>
    Private Sub moverElementos()
        frBotonera.Width = Me.ClientSize.Width
        frBotonera.Top = Me.ClientSize.Height - frBotonera.Height - Me.AutoScrollPosition.Y
    End Sub

    Private Sub muestroLogo()
        muestro_logo_instalacion()
    End Sub

    Private Function Objetos(control As Object) As String
        Return control.GetType().Name
    End Function

    Private Function CortarTexto(texto As Object) As String
        Dim s As String = If(texto Is Nothing OrElse IsDBNull(texto), "", texto.ToString)
        Return If(s.Length > 30, s.Substring(0, 30), s)
    End Function

    ''' <summary>
    ''' Whether the employee may use the control: not when one of their restrictions names it (in
    ''' Clientes, on this form); then the denial notice is shown.
    ''' </summary>
    Private Function ControlPermitido(nombreControl As String) As Boolean
        If empleadoAcceso Is Nothing OrElse empleadoAcceso.ListaRestricciones Is Nothing Then Return True
        If empleadoAcceso.ListaRestricciones.Contains(New PermisosEmpleado.Permisos("Clientes", Me.Name, nombreControl)) Then
            Dim f As New Avisos.frmPermisoDenegado(False)
            f.ShowDialog()
            Return False
        End If
        Return True
    End Function

#End Region

#Region "Notas, envíos, registros y pagos del cliente"

    Private Sub CargarNotasCliente()
        gridObservaciones.DataSource = LeerTabla("SELECT * FROM Notas_Clientes WHERE Cliente = ?", codigo)
    End Sub

    ''' <summary>Who a sent document went to, from the record of the sending.</summary>
    Private Function BDRemota_LeerCampoFich(idEmail As Object) As String
        Dim dt As DataTable = LeerTabla("SELECT Para FROM Fichero WHERE IDEmail = ?", idEmail)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return dt.Rows(0)(0).ToString
    End Function

    ''' <summary>The customer's installations, newest first, in the grid that replaces the cloud registrations.</summary>
    Private Sub cmdActualizarRegistrosNuevo_Click(sender As Object, e As EventArgs) Handles cmdActualizarRegistrosNuevo.Click
        gridAzureNuevo.DataSource = LeerTabla("SELECT * FROM RegInstalaciones WHERE codCliente = ? ORDER BY Cod DESC", codigo)
        gridAzureNuevo.Location = gridAzure.Location
        gridAzureNuevo.Visible = True
        gridAzure.Visible = False
    End Sub

    Private Function Comprobar_Pago_De_Albaran_Facturado(numAlbaran As Long) As Boolean
        Return CLng(LeerTabla("SELECT COUNT(*) FROM Pagos_Clientes WHERE Num_Albaran = ?", numAlbaran).Rows(0)(0)) > 0
    End Function

    ''' <summary>The delivery notes behind a payment of an invoice.</summary>
    Private Sub Cargar_GridRegistroAlbaranes(conexion As ConexionBD.ConexionBD, origen As String, numAlbaran As Long, grid As DataGridView)
        grid.DataSource = LeerTabla("SELECT * FROM albaranes WHERE numalbaran = ?", numAlbaran)
    End Sub

    ''' <summary>The payments of an invoice of a customer (FacturasClientes) or of a supplier (FacturasProveedores).</summary>
    Private Sub Cargar_Grid_Pagos(numFactura As String, origen As String)
        Dim tabla As String = If(origen = "FacturasProveedores", "Pagos_Proveedor", "Pagos_Clientes")
        gridPagos.DataSource = LeerTabla("SELECT * FROM " & tabla & " WHERE Num_Factura = ?", numFactura)
        lblNumFacturaCobro.Text = numFactura
        OrigenTablaRegistros = origen
    End Sub

#End Region

    Private Function LeerTabla(sql As String, ParamArray valores() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New OleDbCommand(sql, bd.conexion)
            For Each v As Object In valores
                cmd.Parameters.AddWithValue("?", v)
            Next
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    Private Sub Ejecutar(sql As String, ParamArray valores() As Object)
        Using cmd As New OleDbCommand(sql, bd.conexion)
            For Each v As Object In valores
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
End Namespace
