'lo que comparten las pantallas de pedidos: colocar controles, consultas, proveedores y numeración
Friend Module Comunes

    Friend Function Poner(Of T As Control)(ByVal padre As Control, ByVal c As T, ByVal nombre As String, ByVal x As Integer, ByVal y As Integer,
                                          ByVal ancho As Integer, ByVal alto As Integer, Optional ByVal texto As String = Nothing) As T
        c.Name = nombre
        c.Location = New Point(x, y)
        c.Size = New Size(ancho, alto)
        If texto IsNot Nothing Then c.Text = texto
        padre.Controls.Add(c)
        Return c
    End Function

    Friend Function Columna(Of T As DataGridViewColumn)(ByVal c As T, ByVal nombre As String, ByVal propiedad As String, ByVal titulo As String,
                                                       Optional ByVal visible As Boolean = True) As T
        c.Name = nombre
        c.DataPropertyName = propiedad
        c.HeaderText = titulo
        c.Visible = visible
        Return c
    End Function

    'rejilla de solo lectura con sus columnas
    Friend Sub Rejilla(ByVal grid As DataGridView, ByVal ParamArray columnas() As DataGridViewColumn)
        grid.AutoGenerateColumns = False
        grid.AllowUserToAddRows = False
        grid.AllowUserToDeleteRows = False
        grid.ReadOnly = True
        grid.RowHeadersVisible = False
        grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        grid.Columns.AddRange(columnas)
    End Sub

    'consulta con parametros sobre la conexion de la pantalla
    Friend Function Tabla(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim dt As New DataTable
        Using da As New OleDb.OleDbDataAdapter(Comando(bd, sql, valores))
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Friend Function Comando(ByVal bd As ConexionBD.ConexionBD, ByVal sql As String, ByVal ParamArray valores() As Object) As OleDb.OleDbCommand
        Dim cmd As New OleDb.OleDbCommand(sql, bd.conexion)
        For Each v As Object In valores
            cmd.Parameters.AddWithValue("?", v)
        Next
        Return cmd
    End Function

    'botones de proveedores en el panel tactil (cada uno lleva su Proveedor como valor)
    Friend Sub LlenarProveedores(ByVal bd As ConexionBD.ConexionBD, ByVal panel As PanelTactil.PanelTactil, ByVal filtro As String,
                                 ByVal alPulsar As PanelTactil.ObjetoPanel.ClickBotonEventHandler)
        Dim lista As New List(Of Object)
        For Each fila As DataRow In Tabla(bd, "SELECT codigo_prov, nombre FROM proveedores WHERE nombre LIKE ? ORDER BY nombre", "%" & filtro & "%").Rows
            Dim boton As New PanelTactil.ObjetoPanel With {.TextoBoton = CStr(fila("nombre")), .ColorMarcoBoton = Color.Silver,
                                                          .Valor = New Proveedor With {.codigo = CStr(fila("codigo_prov")), .nombre = CStr(fila("nombre"))}}
            AddHandler boton.ClickBoton, alPulsar
            lista.Add(boton)
        Next
        panel.MostrarLista(lista)
    End Sub

    'la búsqueda de proveedores (026); Nothing si no se elige ninguno
    Friend Function BuscarProveedor(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1) As Proveedor
        Using buscar As New Proveedores.frmBuscar(bd, ut)
            If buscar.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return New Proveedor With {.codigo = CStr(buscar.provSeleccionado), .nombre = buscar.nomProvSeleccionado}
        End Using
    End Function

    'la ficha de proveedores (026) para dar uno de alta; al volver, el panel muestra también los nuevos
    Friend Sub NuevoProveedor(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal panel As PanelTactil.PanelTactil,
                              ByVal alPulsar As PanelTactil.ObjetoPanel.ClickBotonEventHandler)
        Proveedores.frmPrincipal.Instance(bd, ut, OrderDispatch.OrderDispatchModule.EmployeePermissions).ShowDialog()
        LlenarProveedores(bd, panel, "", alPulsar)
    End Sub

    'colores al entrar y salir de una caja de texto
    Friend Sub Resaltar(ByVal sender As Object, ByVal e As EventArgs)
        sender.BackColor = Color.Yellow
    End Sub

    Friend Sub QuitarResalte(ByVal sender As Object, ByVal e As EventArgs)
        sender.BackColor = Color.White
    End Sub

    'abre el documento de ayuda de la pantalla (su titulo sin espacios, en minusculas, junto al programa como el de frmHistoricoRemesas)
    Friend Sub AbrirAyuda(ByVal titulo As String)
        Dim documento As String = Application.StartupPath & "\" & LCase(Replace(titulo, " ", "")) & ".pdf"
        If IO.File.Exists(documento) Then
            Process.Start(documento)
        Else
            MsgBox("No existe el archivo de ayuda: " & documento, MsgBoxStyle.Exclamation, "Aviso")
        End If
    End Sub

    'número del siguiente pedido o entrada (el contador de Configuracion, como el de la entrada de pedidos)
    Friend Function SiguientePedido(ByVal bd As ConexionBD.ConexionBD) As Long
        Dim actual As Object = Comando(bd, "SELECT cod_pedido FROM Configuracion").ExecuteScalar()
        If actual Is Nothing OrElse IsDBNull(actual) Then
            Comando(bd, "INSERT INTO Configuracion (cod_pedido) VALUES (2)").ExecuteNonQuery()
            Return 1
        End If
        Comando(bd, "UPDATE Configuracion SET cod_pedido = ?", CLng(actual) + 1).ExecuteNonQuery()
        Return CLng(actual)
    End Function

    'correo del proveedor (y su persona de contacto)
    Friend Function CorreoProveedor(ByVal bd As ConexionBD.ConexionBD, ByVal codigo As String, ByRef contacto As String) As String
        Dim dt As DataTable = Tabla(bd, "SELECT emailcontacto, nomcontacto FROM proveedores WHERE codigo_prov = ?", CLng(codigo))
        contacto = ""
        If dt.Rows.Count = 0 Then Return ""
        contacto = If(IsDBNull(dt.Rows(0)("nomcontacto")), "", CStr(dt.Rows(0)("nomcontacto")))
        Return If(IsDBNull(dt.Rows(0)("emailcontacto")), "", CStr(dt.Rows(0)("emailcontacto")))
    End Function

    Friend Sub BorrarPedido(ByVal bd As ConexionBD.ConexionBD, ByVal numero As Long)
        Comando(bd, "DELETE FROM LineasPedido WHERE Cod_Pedido = ?", numero).ExecuteNonQuery()
        Comando(bd, "DELETE FROM Pedidos WHERE cod_pedido = ?", numero).ExecuteNonQuery()
    End Sub

End Module
