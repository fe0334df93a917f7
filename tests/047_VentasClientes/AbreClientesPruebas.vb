Imports Ventas_Clientes

''' <summary>047: the bridge that sales use to create, show and search customers (modal dialogs, driven while they are open).</summary>
Public Class AbreClientesPruebas

    ''' <summary>While a dialog is open, each step waits for its form to be open and then acts on it.</summary>
    Private Shared Sub Conducir(ParamArray pasos() As KeyValuePair(Of Type, Action(Of Form)))
        Dim siguiente As Integer = 0
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If siguiente >= pasos.Length Then t.Stop() : Return
                               For Each f As Form In Application.OpenForms
                                   If f.GetType() Is pasos(siguiente).Key AndAlso f.Visible Then
                                       Dim paso = pasos(siguiente).Value
                                       siguiente += 1
                                       ' After this tick returns, so that a dialog the step opens lets the next steps run.
                                       f.BeginInvoke(Sub() paso(f))
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Paso(Of T As Form)(accion As Action(Of T)) As KeyValuePair(Of Type, Action(Of Form))
        Return New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) accion(CType(f, T)))
    End Function

    <Fact>
    Public Sub CrearClienteDevuelveElCodigoDelClienteGuardado()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre) VALUES (4, 'Ana')")
            Conducir(Paso(Of Clientes.frmClientes)(Sub(f)
                                                     Ctrl(Of TextBox)(f, "txtNombre").Text = "Taller Sur"
                                                     Ctrl(Of Button)(f, "cmdGuardar").PerformClick()
                                                 End Sub))
            Dim codigo As Long = New AbreClientes().CrearCliente(Conexion(bd), Util(bd), Nothing)
            Assert.Equal(5L, codigo)
            Assert.Equal("Taller Sur", bd.Valor("SELECT nombre FROM clientes WHERE codigo_cli = 5"))
        End Using
    End Sub

    <Fact>
    Public Sub BuscarClienteDevuelveElElegidoOPideUnoNuevo()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre, telefono) VALUES (7, 'Bar Central', '976000000')")
            Conducir(Paso(Of Clientes.frmBuscarClientes)(Sub(f)
                                                           Ctrl(Of TextBox)(f, "txtTelefono").Text = "976"
                                                           Ctrl(Of Button)(f, "cmdBuscar").PerformClick()
                                                           ClicFila(Ctrl(Of DataGridView)(f, "gridClientes"), 0, 0)
                                                       End Sub))
            Dim nuevo As Boolean = True
            Assert.Equal(7L, New AbreClientes().BuscarCliente(Conexion(bd), Util(bd), nuevo))
            Assert.False(nuevo)

            Conducir(Paso(Of Clientes.frmBuscarClientes)(Sub(f) Ctrl(Of Button)(f, "Button3").PerformClick()))
            Assert.Equal(0L, New AbreClientes().BuscarCliente(Conexion(bd), Util(bd), nuevo))
            Assert.True(nuevo)
        End Using
    End Sub

    <Fact>
    Public Sub FichaDeTallerMuestraElClienteYSusVehiculos()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO clientes (codigo_cli, nombre) VALUES (6, 'Transportes Ebro')")
            bd.Ejecutar("INSERT INTO vehiculos (codigo, matricula, cliente) VALUES (1, '4444DDD', 6)")
            Dim nombre As String = Nothing
            Dim matriculas As Integer = -1
            Conducir(Paso(Of Clientes.frmClientesTalleres)(Sub(f)
                                                             nombre = Ctrl(Of TextBox)(f, "txtNombre").Text
                                                             Ctrl(Of Button)(f, "cmdVehiculos").PerformClick()
                                                         End Sub),
                     Paso(Of Vehiculos.frmPrincipal)(Sub(v)
                                                       matriculas = Ctrl(Of DataGridView)(v, "gridVehiculos").Rows.Count
                                                       v.Close()
                                                   End Sub),
                     Paso(Of Clientes.frmClientesTalleres)(Sub(f) Ctrl(Of Button)(f, "cmdSalir").PerformClick()))
            Dim codigo As Long = New AbreClientes().MostrarClienteTalleres(Conexion(bd), Util(bd), Nothing, 6, "")
            Assert.Equal("Transportes Ebro", nombre)
            Assert.Equal(1, matriculas)
            Assert.Equal(0L, codigo) ' closed without saving
        End Using
    End Sub
End Class
