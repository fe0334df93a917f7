Imports Ventas

''' <summary>045: a workshop work order (frmOrdenTrabajo) as 041's menu opens it.</summary>
Public Class OrdenTrabajoPruebas

    <Fact>
    Public Sub OrdenConUnaPiezaYUnServicioSeGuardaComoAlbaran()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Clientes (codigo_cli, nombre) VALUES (7, 'Talleres Sur')")
            bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Stock) VALUES ('10', 'Filtro', 20, 21, 5)")
            bd.Ejecutar("INSERT INTO Tienda_serv (Codigo, Descripcion, Precio, Tipo_IVA) VALUES (3, 'Mano de obra', 30, 21)")
            Dim con As New ConexionBD.ConexionBD(bd.Conexion)
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "", "", "", "")
            ' Opening with customer code 7 fills lblNomCliente without any search.
            Dim f As frmOrdenTrabajo = frmOrdenTrabajo.Instance(con, ut, New PermisosEmpleado.PermisosEmpleado(1, "Ana"), "Ordenes Trabajo", 7, -1)
            f.Show()
            Try
                Assert.Equal("Talleres Sur", Ctl(Of Label)(f, "lblNomCliente").Text)
                ' A single click on row 0 of each grid adds that item as a line.
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridProductos"), 0)
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridServicios"), 0)
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()

                ' The first delivery note gets id 1, and its detail rows carry that id in
                ' nv_det_id.
                Assert.Equal(7L, CLng(bd.Valor("SELECT nv_cliente FROM Albaranes WHERE nv_id = 1")))
                Assert.Equal(60.5, CDbl(bd.Valor("SELECT nv_total FROM Albaranes WHERE nv_id = 1")), 2)
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM Albaranes_Det WHERE nv_det_id = 1")))
                Assert.Equal(6.3, CDbl(bd.Valor("SELECT nv_det_impuesto FROM Albaranes_Det WHERE nv_det_desc = 'Mano de obra'")), 2)
                ' A delivery note takes the part it carries out of the stock.
                Assert.Equal(4.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo = '10'")), 2)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ClienteTecleadoYRetencionYRecargoDeLaOrden()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            bd.Ejecutar("INSERT INTO Clientes (codigo_cli, nombre) VALUES (7, 'Talleres Sur')")
            bd.Ejecutar("INSERT INTO Clientes (codigo_cli, nombre) VALUES (8, 'Bar Central')")
            bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Stock) VALUES ('10', 'Filtro', 20, 21, 5)")
            bd.Ejecutar("INSERT INTO Tienda_serv (Codigo, Descripcion, Precio, Tipo_IVA) VALUES (3, 'Mano de obra', 30, 0)")
            ' No customer has code 0, so the customer comes from the search below.
            Dim f As frmOrdenTrabajo = frmOrdenTrabajo.Instance(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(1, "Ana"), "Ordenes Trabajo", 0, -1)
            f.Show()
            Try
                Dim busca As TextBox = Ctl(Of TextBox)(f, "txtBuscaCliente")
                busca.Text = "sur"
                ' The lowercase "sur" still finds the seeded name and leaves out the second
                ' customer.
                Assert.Equal(1, Ctl(Of ListBox)(f, "lbClientes").Items.Count)
                ' Enter takes the customer the search leaves.
                GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(busca, {New KeyPressEventArgs(ChrW(Keys.Enter))})
                Assert.Equal("Talleres Sur", Ctl(Of Label)(f, "lblNomCliente").Text)

                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridProductos"), 0)
                CierreDialogos.PulsarCelda(Ctl(Of DataGridView)(f, "gridServicios"), 0)
                ' The withholding takes the whole base (20 + 30); the surcharge only the lines with VAT.
                Ctl(Of RadioButton)(f, "chkIRPF").Checked = True
                Ctl(Of TextBox)(f, "txtIrpf").Text = "15"
                ' The withholding label updates as the text changes, with no save: 50 × 15% = 7.5.
                Assert.Equal(7.5, CDbl(Ctl(Of Label)(f, "lblValIRPF").Text), 2)
                Ctl(Of RadioButton)(f, "chkREquiv").Checked = True
                Ctl(Of TextBox)(f, "txtREquiv").Text = "5.2"
                ' Only the product carries VAT, so the surcharge is 20 × 5.2% = 1.04. Here the dot
                ' form "5.2" is used.
                Assert.Equal(1.04, CDbl(Ctl(Of Label)(f, "lblValREquiv").Text), 2)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

End Class
