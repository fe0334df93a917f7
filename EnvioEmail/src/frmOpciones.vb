Imports System.Data.OleDb

''' <summary>
''' La cuenta de correo saliente (servidor SMTP, usuario, contraseña y nombre del remitente) con la
''' que EnviarCorreo envía. Se guarda en configuracion_correo. Los envíos la abren con
''' desdeEnvio = True cuando la cuenta está vacía.
''' </summary>
Public Class frmOpciones
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1
    ''' <summary>
    ''' This only controls whether lblAviso is shown. Loading and saving work the same either way.
    ''' </summary>
    Private desdeEnvio As Boolean

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _desdeEnvio As Boolean)
        bd = _bd
        ut = _ut
        desdeEnvio = _desdeEnvio
        InitializeComponent()
        Dim colores As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)
    End Sub

    Private Sub frmOpciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblAviso.Visible = desdeEnvio
        ' Only the first row fills the fields. With no table result or no rows, every field stays
        ' empty.
        Dim datos As DataTable = bd.ConsultaBD_DataTable("SELECT servidor_smtp, usuario_smtp, clave_smtp, nombre_remitente FROM configuracion_correo")
        If datos IsNot Nothing AndAlso datos.Rows.Count > 0 Then
            Dim fila As DataRow = datos.Rows(0)
            txtServidor.Text = IIf(IsDBNull(fila("servidor_smtp")), "", fila("servidor_smtp"))
            txtUsuario.Text = IIf(IsDBNull(fila("usuario_smtp")), "", fila("usuario_smtp"))
            txtClave.Text = IIf(IsDBNull(fila("clave_smtp")), "", fila("clave_smtp"))
            txtRemitente.Text = IIf(IsDBNull(fila("nombre_remitente")), "", fila("nombre_remitente"))
        End If
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        ' The password is checked untrimmed, so a password of only spaces is accepted and stored
        ' as typed. The sender name is optional.
        If txtServidor.Text.Trim.Length = 0 Or txtUsuario.Text.Trim.Length = 0 Or txtClave.Text.Length = 0 Then
            MsgBox("Introduzca el servidor, el usuario y la contraseña del correo saliente.", MsgBoxStyle.Information, "Correo electrónico")
            Exit Sub
        End If
        ' Deleting every row before inserting keeps the table at one row, which is the row Load
        ' reads back. The two commands run separately, so an error in the INSERT leaves the table
        ' empty.
        Using cmd As New OleDbCommand("DELETE FROM configuracion_correo", bd.conexion)
            cmd.ExecuteNonQuery()
        End Using
        Using cmd As New OleDbCommand("INSERT INTO configuracion_correo (servidor_smtp, usuario_smtp, clave_smtp, nombre_remitente) VALUES (?, ?, ?, ?)", bd.conexion)
            cmd.Parameters.AddWithValue("@servidor", txtServidor.Text.Trim)
            cmd.Parameters.AddWithValue("@usuario", txtUsuario.Text.Trim)
            cmd.Parameters.AddWithValue("@clave", txtClave.Text)
            cmd.Parameters.AddWithValue("@remitente", txtRemitente.Text.Trim)
            cmd.ExecuteNonQuery()
        End Using
        ' Setting DialogResult closes the modal dialog and reports OK to the caller only after the
        ' row has been written.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Closes without touching configuracion_correo, so the stored account is unchanged.
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
