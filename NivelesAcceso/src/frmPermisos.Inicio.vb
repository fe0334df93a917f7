' Sets up the permissions form: on load it colors the form, fills a touch panel with employees and
' builds the permission tree. Clicking an employee hides the selector, shows the permission area,
' appends the employee's name to the title and loads their permissions. Closing the form clears
' the shared instance field. A separate function checks whether the current user may modify
' permissions.
Imports ConexionBD
Imports System.Data.OleDb

Partial Public Class frmPermisos
    Inherits System.Windows.Forms.Form

    Private Sub CloseForm(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()

    End Sub


    Private Overloads Sub OnFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        _instance = Nothing
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.BackColor = _colorizer.ObtenerColor_Barras
        PantallaInicial()
        ' Stacks the selector below the header and the buttons below both, with a 2-pixel gap; a
        ' header of 40 and a selector of 300 give tops of 42 and 342.
        Me.frSelEmpleado.Top = Me.fr_cabecera.Height + 2
        Me.fr_botones.Top = Me.fr_cabecera.Height + Me.frSelEmpleado.Height + 2
    End Sub


    Private Function CanEditPermissions() As Boolean
        Dim PermisoPermitido As Boolean = False
        ' Doubling single quotes keeps the user name inside the SQL literal.
        Dim strSql As String = "Select Permiso_Modificar from Usuarios where Usuario='" + Replace(_userName, "'", "''") + "'"
        ' The store filter is added only when a client filter is also added.
        If _database.idCliente > 0 Then
            strSql += " AND Cliente='" & _database.idCliente
            If _database.tienda > 0 Then
                strSql += "' and Tienda='" & _database.tienda
            End If
        End If
        Dim datos As OleDbDataReader = _database.ConsultaBD(strSql)
        ' Returns False when no row is found or the value is null.
        If datos.Read Then
            If Not IsDBNull(datos("Permiso_Modificar")) Then
                If (datos("Permiso_Modificar") = "Administrador" Or datos("Permiso_Modificar") = "Modificador") Then
                    PermisoPermitido = True
                End If
            End If
        End If

        Return PermisoPermitido

    End Function



    Private Sub OnEmployeeSelected(sender As Object, objeto As Object)
        Dim o As New PanelTactil.ObjetoPanel
        o = DirectCast(objeto, PanelTactil.ObjetoPanel)
        _employee = DirectCast(o.Valor, Empleado)
        frSelEmpleado.Visible = False
        frPermisos.Visible = True

        lblTitulo.Text = lblTitulo.Text & _employee.nombre
        ' A surname of "Lopez" adds " Lo." to the title, while a one-character surname adds
        ' nothing.
        If _employee.apellidos.Length > 1 Then lblTitulo.Text = lblTitulo.Text & " " & _
            _employee.apellidos.Substring(0, 2) & "."
        LoadPermissions()
    End Sub


    Sub PantallaInicial()
        ApplyLayout()
        Dim listaEmpleados = EmbeddedResources.PanelLoader.LoadPanelObjects(_database)
        ' Every panel entry gets the same handler, so a click on any employee reaches
        ' OnEmployeeSelected.
        For Each objeto As PanelTactil.ObjetoPanel In listaEmpleados
            AddHandler objeto.ClickBoton, AddressOf OnEmployeeSelected
        Next
        panelEmpleados.MostrarLista(listaEmpleados)
        LoadPermissionTree()
    End Sub
End Class
