Imports System.Data.OleDb

''' <summary>
''' La agenda (botón Agenda de los menús de inicio): las citas de un día, una por fila con su hora, el
''' empleado que la atiende (de los que se muestran en la agenda), el cliente y el asunto. Se añaden y
''' se borran aquí; se guardan en la tabla Agendas.
''' </summary>
Partial Public Class frm_General

    ''' <summary>
    ''' Shared connection handed in by the caller; every query and command in this form runs on it,
    ''' and nothing here opens or closes it.
    ''' </summary>
    Private _bd As ConexionBD.ConexionBD
    Private _ut As Utilidades.Utilidades1
    Private Shared _instancia As frm_General

    ''' <summary>Una agenda abierta a la vez; pedirla otra vez trae la abierta al frente.</summary>
    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal cliente As String) As frm_General
        Get
            ' A closed form is disposed, so it is rebuilt then; when an open one is reused, the
            ' bd, ut and cliente passed in are ignored and it keeps its original client.
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then
                _instancia = New frm_General(bd, ut, cliente)
            Else
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

    ''' <summary>Con un cliente, las citas nuevas son para él.</summary>
    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal cliente As String)
        _bd = bd
        _ut = ut
        InitializeComponent()
        txtCliente.Text = cliente
        ' When no Utilidades1 object is given, empty strings stand in for its disco_num and proc
        ' arguments.
        Dim colorear As New Redimensionar.Colorear(_bd.conexion, If(_ut Is Nothing, "", _ut.disco_num), If(_ut Is Nothing, "", _ut.proc))
        colorear.ColorearFormulario(Me)
    End Sub

    Private Sub frm_General_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim empleados As New DataTable
        ' Only active employees flagged for the agenda are offered; the Codigo of the chosen one
        ' is later stored as CODIGO_EMPLEADO.
        Using da As New OleDbDataAdapter("SELECT Codigo, nombre FROM Empleados WHERE MOSTRAR_AGENDA = True AND ACTIVO = True ORDER BY nombre", _bd.conexion)
            da.Fill(empleados)
        End Using
        cbEmpleado.DisplayMember = "nombre"
        cbEmpleado.ValueMember = "Codigo"
        ' Display and value members are set before DataSource so the combo binds once with both
        ' already known.
        cbEmpleado.DataSource = empleados
        dtpFecha.Value = Date.Today
        CargarCitas()
    End Sub

    Private Sub frm_General_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared reference makes the next Instance call build a new form.
        _instancia = Nothing
    End Sub

    ''' <summary>Las citas del día elegido, por hora.</summary>
    Public Sub CargarCitas()
        Dim citas As New DataTable
        ' The LEFT JOIN keeps appointments whose employee is missing or NULL, with an empty
        ' EMPLEADO cell.
        Using cmd As New OleDbCommand("SELECT Agendas.ID, Agendas.HORA, Empleados.nombre AS EMPLEADO, Agendas.CLIENTE, Agendas.ASUNTO FROM Agendas LEFT JOIN Empleados ON Agendas.CODIGO_EMPLEADO = Empleados.Codigo WHERE Agendas.FECHA >= ? AND Agendas.FECHA < ? ORDER BY Agendas.HORA", _bd.conexion)
            ' OleDb binds parameters by position, not by name, so they must be added in the order
            ' of the question marks; the half-open range from midnight to the next midnight also
            ' catches a FECHA that carries a time.
            cmd.Parameters.AddWithValue("@desde", dtpFecha.Value.Date)
            cmd.Parameters.AddWithValue("@hasta", dtpFecha.Value.Date.AddDays(1))
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(citas)
            End Using
        End Using
        gridCitas.DataSource = citas
        ' ID stays in the table so cmdBorrar can read it, but is not shown.
        gridCitas.Columns("ID").Visible = False
    End Sub

    Private Sub dtpFecha_ValueChanged(sender As Object, e As EventArgs) Handles dtpFecha.ValueChanged
        ' Skips loads fired before the window exists, such as when InitializeComponent sets the
        ' date.
        If _bd IsNot Nothing AndAlso IsHandleCreated Then CargarCitas()
    End Sub

    Private Sub cmdAnadir_Click(sender As Object, e As EventArgs) Handles cmdAnadir.Click
        Dim hora As Date
        ' Any text that parses as a date or time is accepted; only its time is kept, so "9:5"
        ' becomes 09:05.
        If Not Date.TryParse(txtHora.Text, hora) OrElse Trim(txtAsunto.Text) = "" Then
            MsgBox("Escriba la hora (hh:mm) y el asunto de la cita.", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Using cmd As New OleDbCommand("INSERT INTO Agendas (FECHA, HORA, CODIGO_EMPLEADO, CLIENTE, ASUNTO) VALUES (?, ?, ?, ?, ?)", _bd.conexion)
            cmd.Parameters.AddWithValue("@fecha", dtpFecha.Value.Date)
            ' HORA is saved as zero-padded 24-hour text, so ordering by it as text still sorts
            ' "09:05" before "10:00".
            cmd.Parameters.AddWithValue("@hora", hora.ToString("HH:mm"))
            ' With no employee selected the column gets NULL; CObj gives both branches of If the
            ' type Object.
            cmd.Parameters.AddWithValue("@empleado", If(cbEmpleado.SelectedValue Is Nothing, CObj(DBNull.Value), cbEmpleado.SelectedValue))
            cmd.Parameters.AddWithValue("@cliente", Trim(txtCliente.Text))
            cmd.Parameters.AddWithValue("@asunto", Trim(txtAsunto.Text))
            cmd.ExecuteNonQuery()
        End Using
        ' Client and employee are kept so several appointments can be added in a row.
        txtHora.Text = ""
        txtAsunto.Text = ""
        CargarCitas()
    End Sub

    Private Sub cmdBorrar_Click(sender As Object, e As EventArgs) Handles cmdBorrar.Click
        If gridCitas.CurrentRow Is Nothing Then Exit Sub
        Using cmd As New OleDbCommand("DELETE FROM Agendas WHERE ID = ?", _bd.conexion)
            cmd.Parameters.AddWithValue("@id", gridCitas.CurrentRow.Cells("ID").Value)
            cmd.ExecuteNonQuery()
        End Using
        CargarCitas()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub
End Class
