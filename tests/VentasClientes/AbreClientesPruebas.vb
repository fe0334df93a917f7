Imports Ventas_Clientes

''' <summary>047: the bridge that sales use to create, show and search customers (modal dialogs, driven while they are open).</summary>
Public Class AbreClientesPruebas

    ''' <summary>
    ''' The only existing customer has code 4. The dialog handler types a name and saves while
    ''' frmClientes is open. CrearCliente must then return 5, the code of the new row, and the query
    ''' checks that row's name.
    ''' </summary>
    <Fact>
    Public Sub CrearClienteDevuelveElCodigoDelClienteGuardado()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre) VALUES (4, 'Ana')")
            Dim codigo As Long
            Using dialogos As New CierreDialogos()
                dialogos.Al(Of Clientes.frmClientes)(Sub(f)
                                                         Ctl(Of TextBox)(f, "txtNombre").Text = "Taller Sur"
                                                         Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                                                     End Sub)
                ' CrearCliente opens the dialog driven above and returns only after it has been
                ' saved and left.
                codigo = New AbreClientes().CrearCliente(Conexion(bd), Util(bd), Nothing)
            End Using
            ' The expected 5 is the next code after the single existing customer, 4.
            Assert.Equal(5L, codigo)
            Assert.Equal("Taller Sur", bd.Valor("SELECT nombre FROM clientes WHERE codigo_cli = 5"))
        End Using
    End Sub

    ''' <summary>
    ''' The first search filters by the phone prefix "976", finds customer 7 and picks the first
    ''' cell, so the call returns 7 and clears nuevo. The second search presses Button3 without
    ''' picking a row, which returns 0 and sets nuevo back to True.
    ''' </summary>
    <Fact>
    Public Sub BuscarClienteDevuelveElElegidoOPideUnoNuevo()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre, telefono) VALUES (7, 'Bar Central', '976000000')")
            ' nuevo starts as True so that the False read afterwards shows BuscarCliente wrote to
            ' the variable passed to it.
            Dim nuevo As Boolean = True
            Using dialogos As New CierreDialogos()
                dialogos.Al(Of Clientes.frmBuscarClientes)(Sub(f)
                                                               Ctl(Of TextBox)(f, "txtTelefono").Text = "976"
                                                               Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                                                               CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridClientes"), 0, 0)
                                                           End Sub)
                Assert.Equal(7L, New AbreClientes().BuscarCliente(Conexion(bd), Util(bd), nuevo))
            End Using
            Assert.False(nuevo)

            Using dialogos As New CierreDialogos()
                ' Button3 leaves without choosing a customer; the 0 returned and the True in nuevo
                ' are the case where the caller is asked for a new customer.
                dialogos.Al(Of Clientes.frmBuscarClientes)(Sub(f) Ctl(Of Button)(f, "Button3").PerformClick())
                Assert.Equal(0L, New AbreClientes().BuscarCliente(Conexion(bd), Util(bd), nuevo))
            End Using
            Assert.True(nuevo)
        End Using
    End Sub

    ''' <summary>
    ''' Customer 6 has one vehicle. The card handler reads the name shown, opens the vehicles screen
    ''' and then leaves with cmdSalir, while the vehicles handler counts the grid rows and closes
    ''' that screen.
    ''' </summary>
    <Fact>
    Public Sub FichaDeTallerMuestraElClienteYSusVehiculos()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre) VALUES (6, 'Transportes Ebro')")
            bd.Ejecutar("INSERT INTO vehiculos (codigo, matricula, cliente) VALUES (1, '4444DDD', 6)")
            Dim nombre As String = Nothing
            ' matriculas starts at -1, so if the vehicles handler never ran, the value left over
            ' fails the check for 1.
            Dim matriculas As Integer = -1
            Dim codigo As Long
            Using dialogos As New CierreDialogos()
                ' The vehicles open modally from the card; once they are closed the card is left.
                dialogos.Al(Of Clientes.frmClientesTalleres)(Sub(f)
                                                                 nombre = Ctl(Of TextBox)(f, "txtNombre").Text
                                                                 Ctl(Of Button)(f, "cmdVehiculos").PerformClick()
                                                                 Ctl(Of Button)(f, "cmdSalir").PerformClick()
                                                             End Sub)
                dialogos.Al(Of Vehiculos.frmPrincipal)(Sub(v)
                                                           matriculas = Ctl(Of DataGridView)(v, "gridVehiculos").Rows.Count
                                                           v.Close()
                                                       End Sub)
                ' Customer 6 is shown with an empty last argument; the card is left through
                ' cmdSalir, so there is no saved code to return.
                codigo = New AbreClientes().MostrarClienteTalleres(Conexion(bd), Util(bd), Nothing, 6, "")
            End Using
            Assert.Equal("Transportes Ebro", nombre)
            Assert.Equal(1, matriculas)
            Assert.Equal(0L, codigo) ' closed without saving
        End Using
    End Sub

    ' The workshop's search (frmBuscarClientesTalleres) looks the name up also in the user name, and the
    ' contact in pers_contacto, within the shop's customers (id_cliente); the one chosen is its Código, as the
    ' card saves it.
    <Fact>
    Public Sub BuscarClienteTalleresPorNombreDeUsuarioYContacto()
        ' "barce" is not in either customer's name, but it is in customer 7's user name, so the
        ' first search finds one row. With the name cleared, "marta" matches only customer 9's
        ' contact despite the different letter case, giving one row. Clicking that row returns 9.
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, Código, nombre, nombre_usuario, pers_contacto, telefono) VALUES (7, 7, 'Bar Central', 'barcen', 'Pedro Gil', '976000000')")
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, Código, nombre, nombre_usuario, pers_contacto, telefono) VALUES (9, 9, 'Hotel Sol', 'hsol', 'Marta Ruiz', '976111111')")
            Dim nuevo As Boolean = True
            Dim hallados As New List(Of Integer)
            Using dialogos As New CierreDialogos()
                dialogos.Al(Of Clientes.frmBuscarClientesTalleres)(
                    Sub(f)
                        Dim grid = Ctl(Of DataGridView)(f, "gridClientes")
                        Ctl(Of TextBox)(f, "txtNombre").Text = "barce"
                        Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                        hallados.Add(grid.Rows.Count)
                        ' The name box is emptied so that the second count depends on the contact
                        ' text alone.
                        Ctl(Of TextBox)(f, "txtNombre").Text = ""
                        Ctl(Of TextBox)(f, "txtContacto").Text = "marta"
                        Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                        hallados.Add(grid.Rows.Count)
                        CierreDialogos.PulsarCelda(grid, 0, 0)
                    End Sub)
                Assert.Equal(9L, New AbreClientes().BuscarClienteTalleres(Conexion(bd), Util(bd), nuevo))
            End Using
            ' Each of the two searches must leave exactly one row in the grid.
            Assert.Equal({1, 1}, hallados.ToArray())
            Assert.False(nuevo)
        End Using
    End Sub
End Class
