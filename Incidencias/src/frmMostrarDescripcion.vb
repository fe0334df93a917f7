''' <summary>
''' Shows one incidence row from a grid in a dialog and lets the user change its state. The
''' constructor copies the row's cells into labels and keeps the row, which Button1_Click later
''' reads to call frmCambiaEstadoIncidencia. The dialog closes with OK after a state change, or with
''' Cancel from the exit button.
''' </summary>
Public Class frmMostrarDescripcion
    Dim FilaActual As DataGridViewRow

    Sub New(_filaGrid As DataGridViewRow)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Me.Text = "Detalles de la incidencia"
        ' The same permisosUsuario.view flag also picks which branch of Button1_Click runs.
        If permisosUsuario.view Then
            Me.Text = "Incidence detail"
        End If
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        FilaActual = _filaGrid
        ' Cells are read by column name, so the grid must have each named column or the lookup
        ' throws.
        lblId.Text = "# de Incidencia: " & _filaGrid.Cells("Id").Value
        lblPrograma.Text = _filaGrid.Cells("Programa").Value

        lblNomCliente.Text = _filaGrid.Cells("Cliente").Value
        lblEmail.Text = _filaGrid.Cells("Email").Value
        txtDescripcion.Text = _filaGrid.Cells("Descripcion").Value
        lblFecha.Text = _filaGrid.Cells("Fecha").Value
        lblNotificado.Text = _filaGrid.Cells("Notificado").Value
        lblEstado.Text = _filaGrid.Cells("Estado").Value

        If permisosUsuario.clienteSC And conexionBDLocal.idCliente = 55 Then lblPrograma.Visible = True

        If UCase(conexionBDLocal.conexion.ConnectionString).Contains("DEMOUNO") Or permisosUsuario.clienteSC And conexionBDLocal.idCliente = 60 Then
        ElseIf UCase(conexionBDLocal.conexion.ConnectionString).Contains("DEMODOS") Then
        End If

        Dim colores As New Redimensionar.Colorear(conexionBDLocal.conexion, "", "")
        colores.ColorearFormulario(Me)

    End Sub
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim descripcion As String
        If permisosUsuario.view Then

            Dim frm As New frmCambiaEstadoIncidencia(FilaActual.Cells("Id").Value, FilaActual.Cells("Cliente").Value, FilaActual.Cells("Descripcion").Value)
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The client, user code, date in Formatofecha and short time are joined line by
                ' line and written to the local incidencias record matching this id.
                descripcion = "El cliente " & FilaActual.Cells("Cliente").Value & vbCrLf
                descripcion = descripcion & "Usuario: " & usuario_logeado.codigo & vbCrLf
                descripcion = descripcion & "el día " & DateTime.Now.ToString(Formatofecha) & vbCrLf
                descripcion = descripcion & "a las " & DateTime.Now.ToShortTimeString & vbCrLf

                Dim i As Integer = conexionBDLocal.Update_BD_Local("incidencias", descripcion, "id=" & CLng(FilaActual.Cells("Id").Value))
                ' The message appears only when the update returns exactly 1, but the label and
                ' dialog result change either way.
                If i = 1 Then MsgBox(traduce_mensajes.cambioSatisfactorio, , TituloMensaje)
                lblEstado.Text = "Modificado"
                Button1.Visible = True
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Else

            ' Only the id is passed here, and the new state is read back from frm.estado.
            Dim frm As New frmCambiaEstadoIncidencia(FilaActual.Cells("Id").Value)
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblEstado.Text = frm.estado
                DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub
End Class
