''' <summary>031: a customer's vehicles (list, pick, add, change).</summary>
Public Class VehiculosPruebas

    ''' <summary>
    ''' Seeds one brand, model 7 belonging to brand 1, and code 1 for each vehicle, fuel and gearbox
    ''' type. These are the values that Rellenar selects.
    ''' </summary>
    Private Shared Sub Catalogos(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO FYA_SECCIONES (codigo_secc, nombre) VALUES (1, 'Seat')")
        bd.Ejecutar("INSERT INTO modelos (codigo, nombre, codigoMarca) VALUES (7, 'Ibiza', 1)")
        bd.Ejecutar("INSERT INTO TiposVehiculo (codigo, nombre) VALUES (1, 'Turismo')")
        bd.Ejecutar("INSERT INTO TiposCombustible (codigo, nombre) VALUES (1, 'Diésel')")
        bd.Ejecutar("INSERT INTO TiposCambio (codigo, nombre) VALUES (1, 'Manual')")
    End Sub

    ''' <summary>
    ''' Opens the vehicle screen for a given customer. The nuevo flag says whether it opens for a
    ''' new vehicle, and the form is shown before it is returned.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba, cliente As Integer, nuevo As Boolean) As Vehiculos.frmPrincipal
        Dim f = Vehiculos.frmPrincipal.Instance(Conexion(bd), Util(bd), cliente, nuevo)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' The brand is set before the model, and the seeded model 7 belongs to that brand 1.
    ''' </summary>
    Private Shared Sub Rellenar(f As Form, matricula As String)
        Ctl(Of TextBox)(f, "txtMatricula").Text = matricula
        Ctl(Of ComboBox)(f, "cbMarca").SelectedValue = 1
        Ctl(Of ComboBox)(f, "cbModelos").SelectedValue = 7
        Ctl(Of ComboBox)(f, "cbTipoVehiculo").SelectedValue = 1
        Ctl(Of ComboBox)(f, "cbTipoCombustible").SelectedValue = 1
        Ctl(Of ComboBox)(f, "cbTipoCambio").SelectedValue = 1
        Ctl(Of TextBox)(f, "txtKilometros").Text = "120000"
    End Sub

    ''' <summary>
    ''' Vehicle 1 belongs to customer 3, so customer 5 starts with an empty list. The vehicle saved
    ''' for customer 5 must get code 2, one past the highest existing code, and keep its model and
    ''' kilometres.
    ''' </summary>
    <Fact>
    Public Sub NuevoVehiculoDeUnClienteSeGuardaConCodigoPropio()
        Using bd As New BaseDatosPrueba()
            Catalogos(bd)
            bd.Ejecutar("INSERT INTO vehiculos (codigo, matricula, marca, modelo, cliente) VALUES (1, '0000AAA', 1, 7, 3)")
            Dim f = Abrir(bd, 5, True)
            Try
                Assert.Equal(0, Ctl(Of DataGridView)(f, "gridVehiculos").Rows.Count)
                Rellenar(f, "1234BCD")
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
            Finally
                ' The form is closed before the rows are read, so the checks run against what the
                ' save left in the database.
                f.Close()
            End Try
            ' Codes are unique over all customers' vehicles.
            Assert.Equal("1234BCD", bd.Valor("SELECT matricula FROM vehiculos WHERE codigo = 2"))
            Assert.Equal(5L, CLng(bd.Valor("SELECT cliente FROM vehiculos WHERE codigo = 2")))
            Assert.Equal(7L, CLng(bd.Valor("SELECT modelo FROM vehiculos WHERE codigo = 2")))
            Assert.Equal(120000L, CLng(bd.Valor("SELECT kilometros FROM vehiculos WHERE codigo = 2")))
        End Using
    End Sub

    ''' <summary>
    ''' Customer 5 owns vehicles 1 and 2, while vehicle 3 belongs to customer 6 and must not be
    ''' listed. On opening, the first vehicle's plate, engine and model name are shown. Clicking row
    ''' 1 selects code 2, and saving a new engine must change only that vehicle, leaving 3 rows in
    ''' the table.
    ''' </summary>
    <Fact>
    Public Sub ElegirUnVehiculoLoMuestraYCambiarloLoActualiza()
        Using bd As New BaseDatosPrueba()
            Catalogos(bd)
            bd.Ejecutar("INSERT INTO vehiculos (codigo, matricula, marca, modelo, tipovehiculo, tipocombustible, tipocambio, motor, cliente) VALUES (1, '1111AAA', 1, 7, 1, 1, 1, '1.9 TDI', 5)")
            bd.Ejecutar("INSERT INTO vehiculos (codigo, matricula, marca, modelo, tipovehiculo, tipocombustible, tipocambio, cliente) VALUES (2, '2222BBB', 1, 7, 1, 1, 1, 5)")
            bd.Ejecutar("INSERT INTO vehiculos (codigo, matricula, cliente) VALUES (3, '3333CCC', 6)")
            Dim f = Abrir(bd, 5, False)
            Try
                Dim grid = Ctl(Of DataGridView)(f, "gridVehiculos")
                Assert.Equal(2, grid.Rows.Count)
                Assert.Equal("1111AAA", Ctl(Of TextBox)(f, "txtMatricula").Text)
                Assert.Equal("1.9 TDI", Ctl(Of TextBox)(f, "txtMotor").Text)
                Assert.Equal("Ibiza", Ctl(Of ComboBox)(f, "cbModelos").Text)

                ' The click goes to the plate column of row 1, which is vehicle 2222BBB.
                CierreDialogos.PulsarCelda(grid, 1, grid.Columns("colVeh_matricula").Index)
                Assert.Equal(2L, f.codigo)
                Ctl(Of TextBox)(f, "txtMotor").Text = "2.0"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
            Finally
                f.Close()
            End Try
            Assert.Equal("2.0", bd.Valor("SELECT motor FROM vehiculos WHERE codigo = 2"))
            Assert.Equal("1.9 TDI", bd.Valor("SELECT motor FROM vehiculos WHERE codigo = 1"))
            Assert.Equal(3L, CLng(bd.Valor("SELECT COUNT(*) FROM vehiculos")))
        End Using
    End Sub
End Class
