Imports Ventas

''' <summary>045: the document editor (frmFactura) making an invoice, a quote turned into an invoice and a credit note.</summary>
Public Class FacturaPruebas

    ''' <summary>
    ''' With a positive numVenta the existing document is loaded through one Instance overload;
    ''' zero, the default, and any negative value start a blank document of the given tipo through
    ''' the other. Show is called before returning so that the form's Load handling has already run
    ''' when a test reads its controls.
    ''' </summary>
    Private Shared Function Abrir(bd As BaseDatosPrueba, tipo As String, Optional numVenta As Long = 0) As frmFactura
        Dim con As New ConexionBD.ConexionBD(bd.Conexion)
        Dim ut As New Utilidades.Utilidades1(bd.Conexion, "", "", "", "")
        Dim emp As New PermisosEmpleado.PermisosEmpleado(1, "Ana")
        Dim f As frmFactura = If(numVenta > 0, frmFactura.Instance(numVenta, con, ut, emp, tipo), frmFactura.Instance(con, ut, emp, tipo, 0))
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Every editor test reads these figures: customer code 7, product '10' at 20 with 21% VAT and
    ''' 5 in stock, and service 3 at 30 with 21% VAT. The stock of 5 is the baseline against which
    ''' each test checks whether a document moved stock.
    ''' </summary>
    Private Shared Sub Catalogo(bd As BaseDatosPrueba)
        bd.Ejecutar("INSERT INTO Clientes (codigo_cli, nombre, cif) VALUES (7, 'Talleres Sur', 'B12345678')")
        bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Stock) VALUES ('10', 'Filtro', 20, 21, 5)")
        bd.Ejecutar("INSERT INTO Tienda_serv (Codigo, Descripcion, Precio, Tipo_IVA) VALUES (3, 'Mano de obra', 30, 21)")
    End Sub

    ''' <summary>
    ''' The current cell is set to the row's first visible cell because a DataGridView refuses a
    ''' hidden cell as current. That cell's column index is then used for the click, so the grid's
    ''' own cell-click handling adds the line. First throws if the row has no visible cell.
    ''' </summary>
    Private Shared Sub Elegir(grid As DataGridView, fila As Integer)
        grid.CurrentCell = grid.Rows(fila).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        CierreDialogos.PulsarCelda(grid, fila, grid.CurrentCell.ColumnIndex)
    End Sub

    <Fact>
    Public Sub FacturaConLineasDescuentoIrpfYRecargoSeGuardaConSuNumero()
        ' The customer is picked by search, a product and a service are added, a 10% discount is
        ' applied, and 15% IRPF and a 5.2% surcharge are set before saving. Every figure asserted
        ' below follows from the catalogue prices.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Catalogo(bd)
            ' With document 41 already present, the saved invoice gets the next number, 42. The
            ' other tests follow the same rule: quote 5 leads to 6, invoice 8 to 9, and an empty
            ' table to 1.
            bd.Ejecutar("INSERT INTO ventas (numVenta, tipo) VALUES (41, 'FACTURA')")
            Dim f As frmFactura = Abrir(bd, "FACTURA")
            Try
                ' Typing "Sur" filters lbClientes down to the seeded customer, and clicking the
                ' list is what assigns it to the document, as the codCliente of 7 checked below
                ' shows.
                Ctl(Of TextBox)(f, "txtBuscaCliente").Text = "Sur"
                Dim clientes As ListBox = Ctl(Of ListBox)(f, "lbClientes")
                clientes.SelectedIndex = 0
                CierreDialogos.Pulsar(clientes)
                Elegir(Ctl(Of DataGridView)(f, "gridProductos"), 0)
                Elegir(Ctl(Of DataGridView)(f, "gridServicios"), 0)
                Ctl(Of TextBox)(f, "txtDescuentoPorcentaje").Text = "10"
                ' The discount percentage takes effect only when cmdAplicarDescuento is clicked,
                ' not when the text is typed.
                Ctl(Of Button)(f, "cmdAplicarDescuento").PerformClick()
                Ctl(Of RadioButton)(f, "chkIRPF").Checked = True
                Ctl(Of TextBox)(f, "txtIrpf").Text = "15"
                Ctl(Of RadioButton)(f, "chkREquiv").Checked = True
                ' The surcharge is entered with a comma as the decimal separator and is read as
                ' 5.2%, giving 45 × 5.2% = 2.34.
                Ctl(Of TextBox)(f, "txtREquiv").Text = "5,2"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()

                ' Base (20 + 30) less 10% = 45; VAT 21% = 9.45; IRPF 15% = 6.75; surcharge 5.2% = 2.34.
                Assert.Equal("FACTURA", bd.Valor("SELECT tipo FROM ventas WHERE numVenta = 42"))
                Assert.Equal(7L, CLng(bd.Valor("SELECT codCliente FROM ventas WHERE numVenta = 42")))
                Assert.Equal(45.0, CDbl(bd.Valor("SELECT baseImponible FROM ventas WHERE numVenta = 42")), 2)
                Assert.Equal(9.45, CDbl(bd.Valor("SELECT cuotaIva FROM ventas WHERE numVenta = 42")), 2)
                Assert.Equal(6.75, CDbl(bd.Valor("SELECT irpf FROM ventas WHERE numVenta = 42")), 2)
                Assert.Equal(2.34, CDbl(bd.Valor("SELECT recargo FROM ventas WHERE numVenta = 42")), 2)
                ' The total adds VAT and the surcharge to the base and takes off the withholding:
                ' 45 + 9.45 − 6.75 + 2.34 = 50.04.
                Assert.Equal(50.04, CDbl(bd.Valor("SELECT total FROM ventas WHERE numVenta = 42")), 2)
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM DetallesVentas WHERE numVenta = 42")))
                ' The discount is also applied to each line's own amount, so the product line is
                ' stored as 20 less 10% = 18, not 20.
                Assert.Equal(18.0, CDbl(bd.Valor("SELECT importe FROM DetallesVentas WHERE numVenta = 42 AND tipo = 'P'")), 2)
                ' The product sold leaves the stock.
                Assert.Equal(4.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo = '10'")), 2)
                ' The new number is shown in lblNumPresupuesto even though the document is an
                ' invoice.
                Assert.Equal("42", Ctl(Of Label)(f, "lblNumPresupuesto").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Seeds a document with one product line: 2 units of '10' at 20, amount 40, VAT 8.4 at 21%,
    ''' total 48.4. The rows go straight into the tables, so the stock stays at 5 until the editor
    ''' moves it.
    ''' </summary>
    Private Shared Sub Documento(bd As BaseDatosPrueba, numero As Long, tipo As String)
        bd.Ejecutar("INSERT INTO ventas (numVenta, tipo, fecha, codCliente, nomCliente, total, baseImponible, cuotaIva, estado) " &
                    "VALUES (" & numero & ", '" & tipo & "', '2024-03-01', 7, 'Talleres Sur', 48.4, 40, 8.4, 'PENDIENTE')")
        bd.Ejecutar("INSERT INTO DetallesVentas (numVenta, codigo, referencia, descripcion, precio, cantidad, importe, impuesto, tipoIva, descuento, tipo) " &
                    "VALUES (" & numero & ", '10', '10', 'Filtro', 20, 2, 40, 8.4, 21, 0, 'P')")
    End Sub

    <Fact>
    Public Sub PresupuestoPasaAFacturaConSusLineas()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Catalogo(bd)
            Documento(bd, 5, "PRESUPUESTO")
            ' Dialogs shown from here on are answered OK, and the conversion to invoice below runs
            ' under that answer.
            dialogos.Respuesta = DialogResult.OK
            Dim f As frmFactura = Abrir(bd, "PRESUPUESTO", 5)
            Try
                ' Opening with number 5 loads the quote's single line into gridDetalles.
                Assert.Equal(1, Ctl(Of DataGridView)(f, "gridDetalles").Rows.Count)
                ' Converting creates invoice 6 with numOrigen 5. It copies the total and the
                ' 2-unit line, and marks the quote FACTURADO.
                Ctl(Of Button)(f, "cmdPasarAFactura").PerformClick()
                Assert.Equal("FACTURA", bd.Valor("SELECT tipo FROM ventas WHERE numVenta = 6"))
                Assert.Equal(5L, CLng(bd.Valor("SELECT numOrigen FROM ventas WHERE numVenta = 6")))
                Assert.Equal(48.4, CDbl(bd.Valor("SELECT total FROM ventas WHERE numVenta = 6")), 2)
                Assert.Equal("FACTURADO", bd.Valor("SELECT estado FROM ventas WHERE numVenta = 5"))
                Assert.Equal(2.0, CDbl(bd.Valor("SELECT cantidad FROM DetallesVentas WHERE numVenta = 6")), 2)
                ' The new invoice moves the stock that the quote left alone: 5 − 2 = 3.
                Assert.Equal(3.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo = '10'")), 2)
                ' After the conversion the editor shows the invoice's number, not the quote's.
                Assert.Equal("6", Ctl(Of Label)(f, "lblNumPresupuesto").Text)
                ' An invoiced quote is not invoiced twice.
                Assert.False(Ventas.Principal.convertirPresupuesto_Factura(New ConexionBD.ConexionBD(bd.Conexion), 5, 7, "FACTURA"))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AbonoDeUnaFacturaEsUnDocumentoNegativoQueLaNombra()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Catalogo(bd)
            Documento(bd, 8, "FACTURA")
            Dim f As frmFactura = Abrir(bd, "FACTURA", 8)
            Try
                ' cmdAbono makes a new document, 9, with numOrigen 8. Its total and quantities are
                ' negated: 48.4 becomes −48.4 and 2 becomes −2.
                Ctl(Of Button)(f, "cmdAbono").PerformClick()
                Assert.Equal("ABONO", bd.Valor("SELECT tipo FROM ventas WHERE numVenta = 9"))
                Assert.Equal(8L, CLng(bd.Valor("SELECT numOrigen FROM ventas WHERE numVenta = 9")))
                Assert.Equal(-48.4, CDbl(bd.Valor("SELECT total FROM ventas WHERE numVenta = 9")), 2)
                Assert.Equal(-2.0, CDbl(bd.Valor("SELECT cantidad FROM DetallesVentas WHERE numVenta = 9")), 2)
                ' The invoice stays as it was, and so does the stock.
                Assert.Equal(48.4, CDbl(bd.Valor("SELECT total FROM ventas WHERE numVenta = 8")), 2)
                Assert.Equal(5.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo = '10'")), 2)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElAvisoDePagoMuestraGuardarEnLaFacturaYEnLaOrden()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Catalogo(bd)
            Documento(bd, 8, "FACTURA")
            Dim f As frmFactura = Abrir(bd, "FACTURA", 8)
            ' The work order is opened with the same arguments as in the work-order tests, so both
            ' editors are checked in the same state.
            Dim orden As frmOrdenTrabajo = frmOrdenTrabajo.Instance(New ConexionBD.ConexionBD(bd.Conexion), New Utilidades.Utilidades1(bd.Conexion, "", "", "", ""),
                                                                    New PermisosEmpleado.PermisosEmpleado(1, "Ana"), "Ordenes Trabajo", 7, -1)
            orden.Show()
            Try
                For Each pantalla As Form In New Form() {f, orden}
                    Dim guardar As Button = Ctl(Of Button)(pantalla, "cmdGuardar")
                    Dim aviso As Label = Ctl(Of Label)(pantalla, "lblInfoPago")
                    ' cmdGuardar is hidden first, so the assertion below proves that making
                    ' lblInfoPago visible is what shows it again.
                    guardar.Visible = False
                    Assert.False(aviso.Visible)
                    aviso.Visible = True
                    ' The form's Name is the failure message, so a failure says which of the two
                    ' screens broke the rule.
                    Assert.True(guardar.Visible, pantalla.Name)
                Next
            Finally
                orden.Close()
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinLineasOSinDescripcionNoSeGuardaYUnPresupuestoNoSeAbona()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Catalogo(bd)
            Dim f As frmFactura = Abrir(bd, "PRESUPUESTO")
            Try
                ' A quote with no lines is refused, and this refusal raises the first of the two
                ' notices counted below.
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                ' A free line with no text is refused too.
                Ctl(Of Button)(f, "cmdLibre").PerformClick()
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM ventas")))
                ' There is one notice for each refused save, and still no ventas row.
                Assert.Equal(2, dialogos.Vistos.Count)

                ' Once the free line has a description and a product is added, the save goes
                ' through as document 1, with its two lines, because ventas was empty.
                Ctl(Of DataGridView)(f, "gridDetalles").Rows(0).Cells("descripcion").Value = "Revisión"
                Elegir(Ctl(Of DataGridView)(f, "gridProductos"), 0)
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(2L, CLng(bd.Valor("SELECT COUNT(*) FROM DetallesVentas WHERE numVenta = 1")))
                Assert.Equal("PRESUPUESTO", bd.Valor("SELECT tipo FROM ventas WHERE numVenta = 1"))
                ' A quote is not credited, and its lines leave the stock alone.
                Ctl(Of Button)(f, "cmdAbono").PerformClick()
                ' The count is still 1, so cmdAbono made nothing from a quote.
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM ventas")))
                Assert.Equal(5.0, CDbl(bd.Valor("SELECT Stock FROM Producto WHERE Codigo = '10'")), 2)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnaDescripcionBorradaSeAvisaYConApostrofoSeGuarda()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Catalogo(bd)
            Dim f As frmFactura = Abrir(bd, "PRESUPUESTO")
            Try
                Ctl(Of Button)(f, "cmdLibre").PerformClick()
                Dim descripcion As DataGridViewCell = Ctl(Of DataGridView)(f, "gridDetalles").Rows(0).Cells("descripcion")
                ' A description cleared in the grid holds DBNull.
                descripcion.Value = DBNull.Value
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM ventas")))
                Assert.Equal(1, dialogos.Vistos.Count)
                ' The apostrophe checks that the text reaches DetallesVentas unchanged and the
                ' save does not fail.
                descripcion.Value = "Cambio d'aceite"
                Ctl(Of Button)(f, "cmdGuardar").PerformClick()
                Assert.Equal("Cambio d'aceite", bd.Valor("SELECT descripcion FROM DetallesVentas WHERE numVenta = 1"))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

End Class
