Imports System.Data.OleDb

''' <summary>
''' Envía al cliente un enlace por correo (EnviarCorreo.EnviarEnlace) y lo anota en el histórico
''' de envíos del cliente.
''' </summary>
Public Class frmEnvioEnlaces
    ''' <summary>
    ''' The connection and utilities are assigned before InitializeComponent because the colouring
    ''' step after it reads bd.conexion, ut.disco_num and ut.proc.
    ''' </summary>
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1
    Private empleado As PermisosEmpleado.PermisosEmpleado
    Private codCliente As Long
    Private nomCliente As String = ""

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleado As PermisosEmpleado.PermisosEmpleado, ByVal _codCliente As Long)
        bd = _bd
        ut = _ut
        empleado = _empleado
        codCliente = _codCliente
        InitializeComponent()
        Dim colores As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)
    End Sub

    Private Sub frmEnvioEnlaces_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reads the customer's name and email for codCliente. If no row matches, nomCliente stays
        ' empty and txtEmail keeps its designer text.
        Using cmd As New OleDbCommand("SELECT Nombre, Email FROM Clientes WHERE Codigo = ?", bd.conexion)
            cmd.Parameters.AddWithValue("@codigo", codCliente)
            Using dr As OleDbDataReader = cmd.ExecuteReader()
                If dr.Read Then
                    nomCliente = IIf(IsDBNull(dr("Nombre")), "", dr("Nombre"))
                    txtEmail.Text = IIf(IsDBNull(dr("Email")), "", dr("Email"))
                End If
            End Using
        End Using
        lblCliente.Text = nomCliente
    End Sub

    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        ' The email and link must be non-blank after trimming. The description and message may be
        ' empty.
        If txtEmail.Text.Trim.Length = 0 Or txtEnlace.Text.Trim.Length = 0 Then
            MsgBox("Introduzca el correo del cliente y el enlace.", MsgBoxStyle.Information, "Envío de enlaces")
            Exit Sub
        End If
        Dim envio As New EnviarCorreo(bd, ut)
        ' The link is sent first and logged second. If EnviarEnlace throws, no history entry is
        ' written and the form stays open.
        envio.EnviarEnlace(txtEmail.Text.Trim, Application.ProductName, nomCliente, empleado.nombre, 0, txtDescripcion.Text.Trim, txtEnlace.Text.Trim, txtMensaje.Text)
        ' The history entry is filed under the "Clientes" table for codCliente, with the
        ' description prefixed by "Enlace: " and the sending employee's code.
        envio.GuardarHistoricoEnvios(codCliente, "Clientes", txtEmail.Text.Trim, "Enlace: " & txtDescripcion.Text.Trim, empleado.codigo)
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
End Class
