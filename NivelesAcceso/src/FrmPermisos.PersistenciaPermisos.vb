' Handles the permissions panel of frmPermisos: it positions the panels and help buttons, and
' opens a video link or a local manual file. It also saves the employee's permissions from the
' trvPermisos tree to the database and reloads them back into the tree. Both directions walk the
' tree the same way: a node that is checked, or that matches a stored permission, stands for its
' whole branch, so its children are not visited. Saving and loading both need _employee and
' _database to be set first.
Imports EmbeddedResources

Partial Public Class frmPermisos
    Inherits System.Windows.Forms.Form

    Private Sub ApplyLayout()

        frSelEmpleado.Visible = (EmbeddedDataReader.ReadInt32(2556) <> 0)
        frPermisos.Visible = (EmbeddedDataReader.ReadInt32(2560) <> 0)

        'formamos el formulario de seleccion de empleado a troden
        frSelEmpleado.Left = EmbeddedDataReader.ReadInt32(2564)
        frSelEmpleado.Top = fr_cabecera.Top + fr_cabecera.Height + EmbeddedDataReader.ReadInt32(2568)

        'el formulario de selecciones usuario conj vista lista será el mismo que el de permisos
        frPermisos.Location = frSelEmpleado.Location
        ' The permissions panel and the password panel copy the position and size of the employee
        ' panel, so ApplyLayout assumes the employee panel is placed first.
        frPermisos.Size = frSelEmpleado.Size

        'formateamos el cambio de contraseña
        frCambioContraseñas.Location = frSelEmpleado.Location
        frCambioContraseñas.Size = frSelEmpleado.Size
        ' This runs after Size is set, so the password panel keeps the employee panel's width but
        ' fills the client height below the header.
        frCambioContraseñas.Height = ClientSize.Height - fr_cabecera.Height


        ' The two help buttons share one position, and the checks below decide which of them is
        ' shown for the current _databaseKind.
        Me.cmdYoutube.Location = Me.cmdAyuda.Location

        If CompilerServices.Operators.CompareString(_databaseKind, StringResourceReader.GetString(2563), EmbeddedDataReader.ReadInt32(2572) <> 0) = EmbeddedDataReader.ReadInt32(2576) Then
            Me.cmdAyuda.Visible = (EmbeddedDataReader.ReadInt32(2580) <> 0)
            Me.cmdYoutube.Visible = (EmbeddedDataReader.ReadInt32(2584) <> 0)
        End If
        ' Both checks always run, so if both comparisons match, this second block sets the final
        ' visibility.
        If CompilerServices.Operators.CompareString(_databaseKind, StringResourceReader.GetString(2592), EmbeddedDataReader.ReadInt32(2588) <> 0) = EmbeddedDataReader.ReadInt32(2592) Then
            Me.cmdAyuda.Visible = (EmbeddedDataReader.ReadInt32(2596) <> 0)
            Me.cmdYoutube.Visible = (EmbeddedDataReader.ReadInt32(2600) <> 0)
        End If

    End Sub

    Private Sub OpenHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYoutube.Click

        Process.Start(StringResourceReader.GetString(5873))


    End Sub

    Private Sub OpenManualClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAyuda.Click

        ' The manual's path is the startup folder joined with a fixed file name. The file is
        ' opened only if it exists there; otherwise the message shows the folder that was
        ' searched.
        If IO.File.Exists(Application.StartupPath & StringResourceReader.GetString(5960)) Then
            Process.Start(Application.StartupPath & StringResourceReader.GetString(5960))

        Else
            MsgBox(StringResourceReader.GetString(6021) & Application.StartupPath & StringResourceReader.GetString(2925), CType(EmbeddedDataReader.ReadInt32(2604), MsgBoxStyle), SharedObjectHolder.SharedObject)
        End If

    End Sub


    Private Sub ApplyChangesClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAplicarCambios.Click
        ' This statement runs before SavePermissions, so new rows are written only after it has
        ' been sent for the current employee code.
        _database.GrabacionBD(StringResourceReader.GetString(6130) & _employee.codigo)   'antes de cargar las opciones del asignador borramos los antiguos permisos.
        SavePermissions()
        cmdAplicarCambios.Visible = (EmbeddedDataReader.ReadInt32(2608) <> 0)
        lblCambios.Visible = (EmbeddedDataReader.ReadInt32(2612) <> 0)
    End Sub


    Private Sub SavePermissions()

        'recorre los nodos superiores
        For Each nodep As TreeNode In trvPermisos.Nodes
            ' A checked top-level node is stored as one permission for its whole branch, and its
            ' children are not visited.
            If nodep.Checked Then
                Select Case 1
                    Case 1 : RecordPermission(nodep.Tag, _employee.codigo)
                End Select
            Else
                ' An unchecked node is handed to the recursive walk, which checks it again and
                ' then goes down into its children.
                SaveNodePermissions(nodep)
            End If
        Next


    End Sub

    Private Sub SaveNodePermissions(ByVal nodo As TreeNode)

        ' The recursion stops at the first checked node on each path, so only the highest checked
        ' node of a branch is stored.
        If nodo.Checked Then
            RecordPermission(nodo.Tag, _employee.codigo)
        ElseIf nodo.Nodes.Count > EmbeddedDataReader.ReadInt32(2616) Then
            For Each nodeHijo As TreeNode In nodo.Nodes
                SaveNodePermissions(nodeHijo)
            Next
        End If

    End Sub

    ''' <summary>
    ''' The node's Tag is passed in as Permisos, so every tree node reached here must carry a
    ''' Permisos object.
    ''' </summary>
    Private Sub RecordPermission(ByVal permiso As Permisos, ByVal codigoEmpleado As Long)

        If PanelLoader.UseLocalImages Then


            ' In this form the statement also includes _database.idCliente; otherwise both forms
            ' join the employee code, dll, formulario and boton the same way.
            _database.GrabacionBD(StringResourceReader.GetString(6239) & codigoEmpleado & StringResourceReader.GetString(6411) & permiso.dll & StringResourceReader.GetString(6416) & permiso.formulario & StringResourceReader.GetString(6416) & permiso.boton & StringResourceReader.GetString(3782) & _database.idCliente & StringResourceReader.GetString(3787))
        Else
            _database.GrabacionBD(StringResourceReader.GetString(6423) & codigoEmpleado & StringResourceReader.GetString(6411) & permiso.dll & StringResourceReader.GetString(6416) & permiso.formulario & StringResourceReader.GetString(6416) & permiso.boton & StringResourceReader.GetString(3922))
        End If

    End Sub

    Private Sub LoadPermissions() 'recorremos el tree nom seleccionando todos aquellos permisos que posee el usuario

        Dim lstAsignaciones As List(Of Permisos)
        lstAsignaciones = GetEmployeePermissions()

        For Each nodePP As TreeNode In trvPermisos.Nodes
            ' List.Contains compares items with Equals, so a match depends on how Permisos defines
            ' equality against the node's Tag.
            If lstAsignaciones.Contains(nodePP.Tag) Then
                Select Case 1
                    ' The stored integer is converted to Boolean: any nonzero value checks the
                    ' node.
                    Case 1 : nodePP.Checked = EmbeddedDataReader.ReadInt32(2708)
                End Select
            Else
                If nodePP.Nodes.Count > EmbeddedDataReader.ReadInt32(2712) Then
                    LoadNodePermissions(nodePP, lstAsignaciones)
                End If
            End If
        Next

        cmdCambiarContraseña.Visible = (EmbeddedDataReader.ReadInt32(2716) <> 0)
        Button2.Visible = (EmbeddedDataReader.ReadInt32(2720) <> 0)

    End Sub

    ''' <summary>
    ''' Each node that matches a stored permission is checked and its subtree is left as is;
    ''' unmatched nodes are searched further down.
    ''' </summary>
    Private Sub LoadNodePermissions(ByVal nodo As TreeNode, ByVal LstAsignaciones As List(Of Permisos))

        For Each nodePH As TreeNode In nodo.Nodes
            If LstAsignaciones.Contains(nodePH.Tag) Then
                Select Case 1
                    Case 1 : nodePH.Checked = EmbeddedDataReader.ReadInt32(2724)
                End Select
            Else
                If nodePH.Nodes.Count > EmbeddedDataReader.ReadInt32(2728) Then
                    LoadNodePermissions(nodePH, LstAsignaciones)
                End If
            End If
        Next

    End Sub

    Private Function GetEmployeePermissions() As List(Of Permisos)

        Dim LstAsignaciones As New List(Of Permisos)

        Dim strSQL As String = StringResourceReader.GetString(6573) & _employee.codigo
        ' The reader is closed in the Finally block, so it is released even if reading a row or
        ' building a Permisos fails.
        Dim rs As OleDb.OleDbDataReader = _database.ConsultaBD(strSQL)
        Try
            While rs.Read()
                Dim permiso As Permisos
                ' Each row gives three columns, read by name, which become a Permisos in the order
                ' the constructor takes them.
                permiso = New Permisos(rs(StringResourceReader.GetString(6686)), rs(StringResourceReader.GetString(6693)), rs(StringResourceReader.GetString(6702)))
                LstAsignaciones.Add(permiso)
            End While
        Finally
            rs.Close()
        End Try

        Return LstAsignaciones

    End Function

End Class
