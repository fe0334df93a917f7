Partial Public Class frmPermisos
    Inherits System.Windows.Forms.Form

    Private Function CreatePermissionNode(ByVal permiso As Permisos, ByVal descripcion As String) As TreeNode
        Dim nodo As New TreeNode
        nodo.Text = descripcion
        nodo.Tag = permiso
        Return nodo
    End Function

    ''' <summary>
    ''' Setting Checked in SetNodeCheckedRecursive raises AfterCheck again, so _marcandoNodos makes
    ''' those nested events skip cascading and only the node the user checked spreads its state
    ''' downward; the apply button still shows for every event.
    ''' </summary>
    Private Sub OnPermissionNodeChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvPermisos.AfterCheck
        If _marcandoNodos = False Then
            _marcandoNodos = True
            SetNodeCheckedRecursive(e.Node, e.Node.Checked)
            _marcandoNodos = False
        End If

        cmdAplicarCambios.Visible = True
        lblCambios.Visible = True
    End Sub

    ''' <summary>
    ''' Descendants are set before the node itself, so a node with two children that each have one
    ''' child sets five nodes in total.
    ''' </summary>
    Private Sub SetNodeCheckedRecursive(ByVal nodo As TreeNode, ByVal marcado As Boolean)
        ' Se marcan los nodos hijo del que se está cambiando a checked
        If nodo.Nodes.Count > 0 Then
            For Each hijo As TreeNode In nodo.Nodes
                SetNodeCheckedRecursive(hijo, marcado)
            Next
        End If
        nodo.Checked = marcado
    End Sub

    Private Sub OnSelectAllNodesChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Evento de marcar todos los nodos

        If _marcandoNodos = False Then
            _marcandoNodos = True
            ' The flag is set first so that the AfterCheck events raised here do not start a
            ' second cascade.
            For Each nodo As TreeNode In trvPermisos.Nodes()
                ' Si se marca el nodo, tambien se van a marcar todos los
                ' nodos hijos que hay debajo
                nodo.Checked = True
                SetNodeCheckedRecursive(nodo, True)
            Next
            _marcandoNodos = False
        End If
    End Sub

    Private Sub ShowPasswordPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCambiarContraseña.Click
        frCambioContraseñas.Visible = True
    End Sub

    Private Sub HidePasswordPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click, Button1.Click
        frCambioContraseñas.Visible = False
    End Sub

    Private Sub ConfirmPasswordChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' Nothing happens, and no message appears, unless the old password matches the stored one
        ' and the new entry matches its confirmation.
        If txtAntigua.Text = _employee.contraseña And txtNueva.Text = txtConfirmacion.Text Then
            ' Apostrophes in the new password are doubled so the value stays inside the SQL string
            ' literal.
            Me._database.Update_BD_Local("Empleados", "Contraseña='" & txtNueva.Text.Replace("'", "''") & "'", "Codigo='" & _employee.codigo & "'")
            ' The in-memory employee is updated so a later change in the same session compares
            ' against the new password.
            _employee.contraseña = txtNueva.Text

            Me.Panel4.Visible = True
            ' HidePasswordPanel also handles Button1's click, so showing it lets the user close
            ' the panel.
            Me.Button1.Visible = True
            Me.Panel6.Visible = True
        End If
    End Sub
End Class
