Imports Caja

''' <summary>
''' 019: la caja abierta desde su Instance, con la base de prueba; el cobro, el ticket que llega a la
''' impresora (el sustituto lo deja en un archivo), las ventas aparcadas y las opciones de la caja.
''' </summary>
Public Class CajaPruebas
    Inherits PruebasConImpresora

    ''' <summary>Una camisa que se vende por unidades, un queso a peso, efectivo, la impresora de la caja y una clienta.</summary>
    Private Shared Sub Preparar(bd As BaseDatosPrueba, Optional modo As String = "Cod:")
        ' The shirt's code has 14 digits and the cheese's 7, which the tests use to reach the
        ' long-code and short-code paths of txtCod. Por_Unidades 1 is the unit article and 0 the
        ' weighed one.
        bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Por_Unidades, Bien_Servicio, Activo) VALUES ('84123456789012', 'Camisa', 20, 21, 1, 0, -1)")
        bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Por_Unidades, Bien_Servicio, Activo) VALUES ('2000001', 'Queso', 12, 10, 0, 0, -1)")
        bd.Ejecutar("INSERT INTO FormasPago (IdFormaPago, FormaPago, Activo, IdFormaPagoPadre, AccionEspecial) VALUES (1, 'Efectivo', -1, 0, 0)")
        ' The terminal row names the printer TM-T20, whose printed output the tests read back with
        ' Impreso.
        bd.Ejecutar("INSERT INTO terminales (id_terminal, impresora) VALUES ('D1P1', 'TM-T20')")
        bd.Ejecutar("INSERT INTO diseno_ticket (tipo, linea, texto) VALUES ('0', '0', 'CABECERA')")
        bd.Ejecutar("INSERT INTO Clientes (Codigo, Nombre) VALUES (5, 'Ana Ruiz')")
        ' modo becomes the till's screen mode. The default Cod: gives the code-entry screen, and
        ' Tactil gives the touch panel with article buttons.
        bd.Ejecutar("INSERT INTO C_ConfiguracionCampos (sTabla, sNombreCampo, sValorCampo) VALUES ('ModoPantallaCaja', 'ModoPantallaCaja', '" & modo & "')")
        ' PideCantidad set to S makes a found article wait for a quantity instead of being added
        ' at once.
        bd.Ejecutar("INSERT INTO C_ConfiguracionCampos (sTabla, sNombreCampo, sValorCampo) VALUES ('PideCantidad', 'PideCantidad', 'S')")
    End Sub

    Private Shared Function AbrirCaja(bd As BaseDatosPrueba) As frm_Caja
        ' The name given to the permission object is the one the invoice's Trabajador column is
        ' expected to hold after a sale.
        Dim f As frm_Caja = frm_Caja.Instance(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(1, "Luis"), -1, "", True)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Las líneas de la venta abierta tal como Venta.VentaItem las guarda: su tabla y sus columnas son
    ''' valores ocultos del programa, así que la prueba las escribe.
    ''' </summary>
    Private Shared Sub Lineas(bd As BaseDatosPrueba, venta As Long, ParamArray lineas As Object())
        For i As Integer = 0 To lineas.Length - 1 Step 4
            Dim cantidad As Double = CDbl(lineas(i + 2)), precio As Double = CDbl(lineas(i + 3))
            ' InvariantCulture keeps a dot as the decimal separator, so a price such as 12.5 stays
            ' one SQL number whatever the thread culture. Impuesto is always written as 0.
            bd.Ejecutar(String.Format(Globalization.CultureInfo.InvariantCulture,
                        "INSERT INTO FacturasTemp_Det (NumFactura, Linea, Codigo, Denominaacion, Cantidad, Precio, Impuesto, Importe) VALUES ({0}, {1}, '{2}', '{3}', {4}, {5}, 0, {6})",
                        venta, i \ 4 + 1, lineas(i), lineas(i + 1), cantidad, precio, cantidad * precio))
        Next
    End Sub

    ''' <summary>Cobra la venta abierta: efectivo, lo entregado, y terminar; devuelve el cambio que mostró.</summary>
    Private Shared Function Cobrar(dialogos As CierreDialogos, f As frm_Caja, entrega As String) As Double
        ' NaN stays if the payment dialog never opens, so the caller's comparison fails rather
        ' than passing on a default zero.
        Dim cambio As Double = Double.NaN
        ' Al registers this handler for frmCobrar, and it has to be in place before Terminar is
        ' pressed on the till. The handler picks cash, types the amount, reads the change and
        ' finishes.
        dialogos.Al(Of frmCobrar)(Sub(c)
                                      CierreDialogos.Pulsar(BotonDe(Ctl(Of Control)(c, "panelFormasPago"), "Efectivo"))
                                      Ctl(Of TextBox)(c, "txtEntrega").Text = entrega
                                      ' The change is read after the amount is typed and before
                                      ' finishing, while the dialog still shows it.
                                      cambio = CDbl(Ctl(Of TextBox)(c, "txtCambio").Text)
                                      Ctl(Of Button)(c, "cmdTerminarVenta").PerformClick()
                                  End Sub)
        Ctl(Of Button)(f, "cmdTerminarVenta").PerformClick()
        Return cambio
    End Function

    <Fact>
    Public Sub VentaCompletaConDescuentoYCambioGrabaLaFacturaYMandaElTicket()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
            ' El código leído (más de 13 cifras) busca el artículo y, con cantidad pedida, espera la cantidad.
            Dim cod As TextBox = Ctl(Of TextBox)(f, "txtCod")
            cod.Text = "84123456789012"
            Lanzar(cod, "KeyPress", New KeyPressEventArgs(Chr(13)))
            Assert.Equal("Camisa", Ctl(Of Label)(f, "lblNomProd").Text)
            ' With a quantity asked for, the found article waits in txtCantidad's Tag as a
            ' SaleLine, not yet in the sale.
            Assert.Equal("84123456789012", CType(Ctl(Of TextBox)(f, "txtCantidad").Tag, Lookup.AppState.SaleLine).codigo)

            ' Opening the till already created the open sale's header, and its number is in
            ' NumVentaActual.
            Dim venta As Long = Lookup.AppState.NumVentaActual
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM VentasCabecera WHERE NumPedido = " & venta)))
            ' Three shirts at 20 are written straight into the temp detail table, 60 in all.
            Lineas(bd, venta, "84123456789012", "Camisa", 3, 20)
            ' Un 10 % de descuento sobre los 60 queda como línea negativa.
            dialogos.Al(Of frmImporteDinDep)(Sub(d)
                                                Ctl(Of TextBox)(d, "txtImporte").Text = "10"
                                                Ctl(Of Button)(d, "cmdAceptar").PerformClick()
                                            End Sub)
            Ctl(Of Button)(f, "cmdDescuentoXPorcentaje").PerformClick()
            Assert.Equal(54.0, CDbl(Ctl(Of TextBox)(f, "CajaText_Pago").Text))
            Assert.Equal(-6.0, CDbl(bd.Valor("SELECT Importe FROM FacturasTemp_Det WHERE Linea = 2")))

            ' Paying 100 in cash against 54 gives 46 in change.
            Dim cambio As Double = Cobrar(dialogos, f, "100")
            Assert.Equal(46.0, cambio)

            ' The first sale becomes invoice 1. The stored CantidadEntregada is the 54 total, not
            ' the 100 handed over, and the detail keeps the 3 shirts.
            Assert.Equal(54.0, CDbl(bd.Valor("SELECT CantidadEntregada FROM FacturasABono WHERE IdFactura = 1")))
            Assert.Equal("Efectivo", bd.Valor("SELECT Forma_Pago FROM FacturasABono WHERE IdFactura = 1"))
            Assert.Equal("Luis", bd.Valor("SELECT Trabajador FROM FacturasABono WHERE IdFactura = 1"))
            Assert.Equal(54.0, CDbl(bd.Valor("SELECT SUM(Importe) FROM FacturasABono_Det WHERE IdFactura = 1")))
            Assert.Equal(3.0, CDbl(bd.Valor("SELECT Cantidad FROM FacturasABono_Det WHERE IdFactura = 1 AND Codigo = '84123456789012'")))
            ' Finishing the sale empties the temp detail lines, and the printer output carries the
            ' CANT.ARTICULO heading.
            Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasTemp_Det")))
            Assert.Contains("CANT.ARTICULO", Impreso("TM-T20"))
            ' La caja enseña la última venta y deja abierta otra, vacía.
            Assert.Equal(46.0, CDbl(Ctl(Of TextBox)(f, "txtCambio").Text))
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM VentasCabecera WHERE clientes = '0'")))
            Assert.Equal(0.0, CDbl(Ctl(Of TextBox)(f, "CajaText_Pago").Text))
            ' No message box was shown during the whole sale.
            Assert.Empty(dialogos.Vistos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' El ticket de la venta cobrada: las líneas de cabecera del diseño, cada artículo, el total con
    ''' la base de cada tipo, lo entregado en efectivo y la frase del pie. Solo las ventas de número mayor que 1487
    ''' listan sus artículos, así que ya hay una factura anterior.
    ''' </summary>
    <Fact>
    Public Sub TicketDeLaVentaCobradaLlevaCabeceraArticulosTotalYPago()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            ' Invoice 1500 already exists, so the new sale is numbered 1501, which the ticket
            ' header line shows.
            bd.Ejecutar("INSERT INTO FacturasABono (IdFactura) VALUES (1500)")
            bd.Ejecutar("INSERT INTO diseno_ticket (tipo, linea, texto) VALUES ('0', '1', 'MODAS ANA')")
            bd.Ejecutar("INSERT INTO diseno_ticket (tipo, linea, texto) VALUES ('0', '8', 'TICKET Nº [numVenta]')")
            bd.Ejecutar("INSERT INTO configImpresion (pieFrase, celdaspieFrase) VALUES ('GRACIAS POR SU VISITA', 0)")
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                ' Two shirts at 20 and one cheese at 11 total 51. The cheese is priced 11 here,
                ' not its catalogue 12, because the lines are written directly. Cash 100 then
                ' leaves 49 in change.
                Lineas(bd, Lookup.AppState.NumVentaActual, "84123456789012", "Camisa", 2, 20, "2000001", "Queso", 1, 11)
                ' Impuesto is set after insertion because Lineas writes 0. Giving 21 % to the
                ' shirt and 10 % to the cheese makes one base per rate.
                bd.Ejecutar("UPDATE FacturasTemp_Det SET Impuesto = 21 WHERE Linea = 1")
                bd.Ejecutar("UPDATE FacturasTemp_Det SET Impuesto = 10 WHERE Linea = 2")
                Assert.Equal(49.0, Cobrar(dialogos, f, "100"))
                Dim ticket As String = Impreso("TM-T20")
                Assert.StartsWith("MODAS ANA" & vbCrLf & vbCrLf & "TICKET Nº1501" & vbCrLf, ticket)
                ' Each article line is quantity and name padded to 32 columns, then the amount
                ' right-aligned in 8.
                Assert.Contains("2 x Camisa".PadRight(32) & FormatNumber(40, 2).PadLeft(8) & vbCrLf &
                                "1 x Queso".PadRight(32) & FormatNumber(11, 2).PadLeft(8) & vbCrLf, ticket)
                ' El total (la cuota de cada tipo lleva la base) y la base de cada tipo.
                Assert.Contains("TOTAL IVA:" & Space(26) & "51" & vbCrLf, ticket)
                ' The 21 % line shows the base of the 40 in shirts: 40 / 1.21 = 33.06.
                ' Regex.Escape keeps the formatted number's separator from acting as a pattern
                ' character.
                Assert.Matches("IVA 21%: +" & Text.RegularExpressions.Regex.Escape(FormatNumber(33.06, 2)), ticket)
                Assert.Contains("PAGADO EN EFECTIVO:" & FormatNumber(100, 2), ticket)
                Assert.Contains("GRACIAS POR SU VISITA", ticket)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VentaCanceladaEnElCobroNoGrabaNadaYSigueAbierta()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
            Dim venta As Long = Lookup.AppState.NumVentaActual
            Lineas(bd, venta, "84123456789012", "Camisa", 1, 20)
            ' Salir in the payment dialog cancels the payment. No invoice is written, the line
            ' stays in the temp table, the same sale stays open and nothing is printed.
            dialogos.Al(Of frmCobrar)(Sub(c) Ctl(Of Button)(c, "cmdSalirCobrar").PerformClick())
            Ctl(Of Button)(f, "cmdTerminarVenta").PerformClick()
            Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasABono")))
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasTemp_Det WHERE NumFactura = " & venta)))
            Assert.Equal(venta, Lookup.AppState.NumVentaActual)
            Assert.Equal("", Impreso("TM-T20"))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ArticuloAPesoDelPanelTactilAbreLaVentaAPeso()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd, "Tactil")
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                ' In Tactil mode the article buttons sit in PanelItems. Pressing the cheese, which
                ' is sold by weight, opens the weight panel filled with its code, price 12 and
                ' name.
                CierreDialogos.Pulsar(BotonDe(Ctl(Of Control)(f, "PanelItems"), "Queso"))
                Assert.True(Ctl(Of Panel)(f, "frVentaPeso").Visible)
                Assert.Equal("2000001", Ctl(Of TextBox)(f, "txtCod").Text)
                Assert.Equal(12.0, CDbl(Ctl(Of TextBox)(f, "txtPrecio").Text))
                Assert.Equal("Queso", Ctl(Of Label)(f, "lblNomProd").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NombreSinArticuloOfreceVenderloComoProductoLibre()
        ' Respuesta is set to Yes, so any question shown during the test is answered Yes.
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos() With {.Respuesta = DialogResult.Yes}
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim cod As TextBox = Ctl(Of TextBox)(f, "txtCod")
                ' Con 13 letras o menos Intro no busca nada.
                cod.Text = "Camisa lino"
                Lanzar(cod, "KeyPress", New KeyPressEventArgs(Chr(13)))
                Assert.False(Ctl(Of Panel)(f, "frProductoLibre").Visible)
                ' Fourteen characters pass the length limit. With no article of that name, the
                ' free-product panel opens with the text as its description.
                cod.Text = "Camisa de lino"
                Lanzar(cod, "KeyPress", New KeyPressEventArgs(Chr(13)))
                Assert.True(Ctl(Of Panel)(f, "frProductoLibre").Visible)
                Assert.Equal("Camisa de lino", Ctl(Of TextBox)(f, "txtDescripcionProdLibre").Text)
                ' El total del producto libre: cantidad por precio, con el impuesto incluido en el precio.
                Ctl(Of TextBox)(f, "txtPrecioUnitarioProdLibre").Text = "10"
                Ctl(Of TextBox)(f, "txtCantidadProdLibre").Text = "3"
                Assert.Equal(30.0, CDbl(Ctl(Of TextBox)(f, "txtTotalProdLibre").Text))
                ' With IncludesTax off, a 21 % rate is added on top: 30 × 1.21 = 36.3. The flag is
                ' shared state, so the Finally sets it back to True for the other tests.
                Lookup.AppState.IncludesTax = False
                Ctl(Of TextBox)(f, "txtImpuestoProdLibre").Text = "21"
                Assert.Equal(36.3, CDbl(Ctl(Of TextBox)(f, "txtTotalProdLibre").Text), 6)
            Finally
                Lookup.AppState.IncludesTax = True
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CodigoDeTreceCifrasOMenosSeBuscaConIntro()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim cod As TextBox = Ctl(Of TextBox)(f, "txtCod")
                ' A seven-digit code is looked up directly on Enter and shows the cheese's name.
                cod.Text = "2000001"
                Lanzar(cod, "KeyPress", New KeyPressEventArgs(Chr(13)))
                Assert.Equal("Queso", Ctl(Of Label)(f, "lblNomProd").Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NombreConUnSoloArticuloSeAvisaComoCodigoNoExistente()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            ' This article's name starts with the typed text. The search finds it and reports it
            ' through the not-existing label, with no dialog and no free-product panel.
            bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Por_Unidades, Bien_Servicio, Activo) VALUES ('3000001', 'Camiseta verde azul', 15, 21, 1, 0, -1)")
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim cod As TextBox = Ctl(Of TextBox)(f, "txtCod")
                cod.Text = "Camiseta verde"
                Lanzar(cod, "KeyPress", New KeyPressEventArgs(Chr(13)))
                Assert.True(Ctl(Of Label)(f, "lblCodNoExistente").Visible)
                Assert.False(Ctl(Of Panel)(f, "frProductoLibre").Visible)
                Assert.Empty(dialogos.Vistos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VentaAparcadaConSuClienteSeRecuperaDeLasVentasActivas()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim venta As Long = Lookup.AppState.NumVentaActual
                Lineas(bd, venta, "84123456789012", "Camisa", 2, 20)
                ' The customer search dialog is answered by setting code 5 and OK, without
                ' touching its grid.
                dialogos.Al(Of Clientes.frmBuscarClientes)(Sub(b)
                                                              b.codigoSeleccionado = 5
                                                              b.DialogResult = DialogResult.OK
                                                          End Sub)
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Assert.Equal("Ana Ruiz", Ctl(Of TextBox)(f, "txtnomCliente").Text)

                ' Nueva venta parks the open sale in ventas with customer 5, total 40 (2 × 20) and
                ' cerrada 0. It then starts a new sale with a new number and no customer.
                Ctl(Of Button)(f, "cmdNuevaVenta").PerformClick()
                Assert.Equal(40.0, CDbl(bd.Valor("SELECT total FROM ventas WHERE codVenta = " & venta & " AND codCliente = 5 AND cerrada = 0")))
                Assert.NotEqual(venta, Lookup.AppState.NumVentaActual)
                Assert.Equal("", Ctl(Of TextBox)(f, "txtnomCliente").Text)

                ' The active-sales dialog labels each parked sale with customer code and name.
                ' Pressing that button restores the parked sale's number, customer, single line
                ' and total of 40.
                dialogos.Al(Of frmVentasActivas)(Sub(v) CierreDialogos.Pulsar(BotonDe(Ctl(Of Control)(v, "panelVentasActivas"), "5--Ana Ruiz")))
                Ctl(Of Button)(f, "cmd_VentasActivas").PerformClick()
                Assert.Equal(venta, Lookup.AppState.NumVentaActual)
                Assert.Equal("Ana Ruiz", Ctl(Of TextBox)(f, "txtnomCliente").Text)
                Assert.Equal(1, Ctl(Of DataGridView)(f, "grid_Detalles").Rows.Count)
                Assert.Equal(40.0, CDbl(Ctl(Of TextBox)(f, "CajaText_Pago").Text))
                ' Recovering the sale removes its row from ventas.
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM ventas")))
                ' La venta vacía que estaba abierta no queda guardada.
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM VentasCabecera")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaAgendaSeAbreConElClienteDeLaVenta()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                dialogos.Al(Of Clientes.frmBuscarClientes)(Sub(b)
                                                              b.codigoSeleccionado = 5
                                                              b.DialogResult = DialogResult.OK
                                                          End Sub)
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Ctl(Of Button)(f, "cmd_Agenda").PerformClick()
                ' Single also checks that exactly one agenda form is open. The test closes it
                ' itself before the till is closed.
                Dim agenda As Agenda.frm_General = Application.OpenForms.OfType(Of Agenda.frm_General)().Single()
                Assert.Equal("Ana Ruiz", Ctl(Of TextBox)(agenda, "txtCliente").Text)
                agenda.Close()
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CobroInsuficienteQuedaADeberConLoEntregado()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim venta As Long = Lookup.AppState.NumVentaActual
                Lineas(bd, venta, "84123456789012", "Camisa", 3, 20)
                dialogos.Al(Of Clientes.frmBuscarClientes)(Sub(b)
                                                              b.codigoSeleccionado = 5
                                                              b.DialogResult = DialogResult.OK
                                                          End Sub)
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Dim cliente As New Lookup.AppState.CustomerRecord With {.Codigo = 5, .Nombre = "Ana Ruiz"}
                ' The payment form is built directly with the sale number and a total of 60 (3 ×
                ' 20), so its controls are tested apart from the till's button.
                Dim cobro As New frmCobrar(Point.Empty, f.Size, venta, 60, cliente, New Lookup.AppState.CajaInfo With {.nombre = "Luis"}, Date.Today)
                cobro.Show()
                ' Sin forma de pago, lo entregado no deja terminar.
                Ctl(Of TextBox)(cobro, "txtEntrega").Text = "20"
                Assert.False(Ctl(Of Button)(cobro, "cmdTerminarVenta").Visible)
                CierreDialogos.Pulsar(BotonDe(Ctl(Of Control)(cobro, "panelFormasPago"), "Efectivo"))
                ' With cash chosen, 20 against 60 shows -40 change and makes the debt button
                ' visible.
                Assert.Equal(-40.0, CDbl(Ctl(Of TextBox)(cobro, "txtCambio").Text))
                Assert.True(Ctl(Of Button)(cobro, "cmdDeuda").Visible)
                dialogos.Al(Of frmInfoDeuda)(Sub(d) Ctl(Of Button)(d, "cmdAceptar").PerformClick())
                ' Deuda, confirmed in frmInfoDeuda, closes the payment with OK. It writes an
                ' invoice with 20 paid, a history row with total 60 for customer 5, and the
                ' customer's name in Facturas_Clientes.
                Ctl(Of Button)(cobro, "cmdDeuda").PerformClick()
                Assert.Equal(DialogResult.OK, cobro.DialogResult)
                Assert.Equal(-1L, CLng(bd.Valor("SELECT AbonoVenta FROM FacturasABono")))
                Assert.Equal(20.0, CDbl(bd.Valor("SELECT ImportePagado FROM FacturasABono")))
                Assert.Equal(20.0, CDbl(bd.Valor("SELECT ImportePagado FROM hco_operaciones_facturas")))
                Assert.Equal(60.0, CDbl(bd.Valor("SELECT Total FROM hco_operaciones_facturas WHERE Cliente = '5'")))
                Assert.Equal("Ana Ruiz", bd.Valor("SELECT Nombre FROM Facturas_Clientes"))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CambioDeEmpleadoPideLaClaveDelElegido()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            ' A second employee with a password of her own, listed by name on the employee panel.
            bd.Ejecutar("INSERT INTO Empleado (Nombre, Apellido1, Contraseña) VALUES ('Marta', 'Gil', '1234')")
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                ' elegir presses the chosen employee's button, types the given password and
                ' confirms with Button1.
                Dim elegir = Sub(c As frmPedirClave, clave As String)
                                 CierreDialogos.Pulsar(BotonDe(Ctl(Of Control)(c, "panelEmpleados"), "Marta"))
                                 Ctl(Of TextBox)(c, "txtClaveEmpleado").Text = clave
                                 Ctl(Of Button)(c, "Button1").PerformClick()
                             End Sub
                dialogos.Al(Of frmPedirClave)(Sub(c) elegir(c, "1234"))
                Ctl(Of Button)(f, "cmd_CambioEmpleado").PerformClick()
                ' The right password puts the chosen employee's first name and surname in the
                ' till's employee label.
                Assert.Equal("Marta Gil", Ctl(Of Label)(f, "lbl_Empleado").Text)

                ' Tres claves mal y la pantalla se cierra sin dar el empleado.
                Dim pantalla As New frmPedirClave(Point.Empty, f.Size, False)
                pantalla.Show()
                ' Three wrong passwords, entered on a screen built directly rather than from the
                ' till. By the end the closer has seen two dialogs in all. The screen then closes
                ' with No, and its Valor is still the default user.
                For i As Integer = 1 To 3
                    elegir(pantalla, "0000")
                Next
                Assert.Equal(2, dialogos.Vistos.Count)
                Assert.Equal(DialogResult.No, pantalla.DialogResult)
                Assert.Same(Lookup.AppState.UsuarioPredeterminado, pantalla.Valor)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OpcionesDeLaCajaGuardanLaCajaInicialYLasOpciones()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            ' The close-number table is per terminal, named after D1P1. The saldocaja row is
            ' expected to pair its 3 with cierrecaja's 7.
            bd.Ejecutar("CREATE TABLE numcierre_D1P1 (numcierre INTEGER)")
            bd.Ejecutar("INSERT INTO numcierre_D1P1 (numcierre) VALUES (3)")
            bd.Ejecutar("INSERT INTO cierrecaja (num_cierre) VALUES (7)")
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                ' The options form receives the employee object kept in the Tag of the till's
                ' employee label.
                Dim opciones As New frmOpcionesCaja(Point.Empty, f.Size, Ctl(Of Label)(f, "lbl_Empleado").Tag)
                opciones.Show()
                Assert.True(Ctl(Of CheckBox)(opciones, "chkPideCantidad").Checked)
                dialogos.Al(Of ConteoCierreCaja.frmCajaInicial)(Sub(c)
                                                                    Dim caja As TextBox = Ctl(Of TextBox)(c, "txtCajaInicial")
                                                                    caja.Text = "150"
                                                                    ' Enter in the starting-cash box accepts 150, which
                                                                    ' is stored as the saldo.
                                                                    Lanzar(caja, "KeyPress", New KeyPressEventArgs(Chr(13)))
                                                                End Sub)
                Ctl(Of Button)(opciones, "cmdCajaInicial").PerformClick()
                Assert.Equal(150.0, CDbl(bd.Valor("SELECT saldo FROM saldocaja WHERE numcierre = 3 AND num_cierre = 7")))

                ' Each check box writes through at once. Clearing PideCantidad sets it false in
                ' AppState and N in the configuration table, and checking Balanza leaves a Balanza
                ' row with S.
                Ctl(Of CheckBox)(opciones, "chkPideCantidad").Checked = False
                Assert.False(Lookup.AppState.PideCantidad)
                Assert.Equal("N", bd.Valor("SELECT sValorCampo FROM C_ConfiguracionCampos WHERE sTabla = 'PideCantidad'"))
                Ctl(Of CheckBox)(opciones, "chkBalanza").Checked = True
                Assert.Equal("S", bd.Valor("SELECT sValorCampo FROM C_ConfiguracionCampos WHERE sTabla = 'Balanza'"))
                opciones.Close()
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TipoDeDocumentoSegunElDeslizador()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            ' One devolucion row with a tax rate and a sale type, both of which the slider
            ' rewrites.
            bd.Ejecutar("INSERT INTO devolucion (tiva, id_tipoventa) VALUES ('21', '2')")
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim deslizador As TrackBar = Ctl(Of TrackBar)(f, "slTipoVenta")
                ' Setting Value alone does not raise Scroll, so mover raises it as a drag would.
                Dim mover = Sub(valor As Integer)
                                deslizador.Value = valor
                                Lanzar(deslizador, "Scroll", EventArgs.Empty)
                            End Sub
                ' Position 0 sets the default sale type to cod_presupuesto, writes 0 as
                ' devolucion's type, clears its tax rate to null and hides the gift-card button.
                ' Position 3 gives cod_boleta and shows that button.
                mover(0)
                Assert.Equal(Lookup.AppState.cod_presupuesto, Lookup.AppState.DefaultSaleType)
                Assert.Equal("0", bd.Valor("SELECT id_tipoventa FROM devolucion"))
                Assert.Equal(DBNull.Value, bd.Valor("SELECT tiva FROM devolucion"))
                Assert.False(Ctl(Of Button)(f, "cmdTarjetaRegalo").Visible)
                mover(3)
                Assert.Equal(Lookup.AppState.cod_boleta, Lookup.AppState.DefaultSaleType)
                Assert.True(Ctl(Of Button)(f, "cmdTarjetaRegalo").Visible)

            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LasObservacionesLargasDelClienteSeGuardanEnLineasDe255()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                dialogos.Al(Of Clientes.frmBuscarClientes)(Sub(b)
                                                              b.codigoSeleccionado = 5
                                                              b.DialogResult = DialogResult.OK
                                                          End Sub)
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Ctl(Of Button)(f, "cmd_Observaciones").PerformClick()
                Ctl(Of Button)(f, "cmdNuevaObservacion").PerformClick()
                ' 600 characters are split into rows of at most 255: 255 + 255 + 90. They are
                ' numbered 1 to 3 under customer code 5 and listed as three grid rows.
                Ctl(Of TextBox)(f, "txtobs").Text = New String("a"c, 300) & New String("b"c, 300)
                Ctl(Of Button)(f, "cmdAceptarMod").PerformClick()
                Assert.Equal({255L, 255L, 90L}, Enumerable.Range(1, 3).Select(Function(n) CLng(bd.Valor("SELECT LENGTH(texto) FROM observaciones WHERE id_observacion = '5' AND linea = " & n))).ToArray())
                Assert.Equal(3, Ctl(Of DataGridView)(f, "lb_Observaciones").Rows.Count)
                Assert.False(Ctl(Of Panel)(f, "frModObs").Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BorrarLineasDeLaVentaAbierta()
        Using bd As New BaseDatosPrueba()
            ' No form here. Venta is called directly on the temp detail lines of sales 4 and 9.
            Dim conexion As ConexionBD.ConexionBD = PruebasCatalogo.Conexion(bd)
            Lineas(bd, 4, "1", "Uno", 1, 5, "2", "Dos", 1, 6)
            Lineas(bd, 9, "1", "Otra venta", 1, 7)
            Dim venta As New Venta
            ' With arguments 4, 2, 2, the second line of sale 4 goes and the row read back is
            ' still the first one.
            venta.BorrarDetalle_Factura_Temp(conexion, 4, 2, 2)
            Assert.Equal("Uno", bd.Valor("SELECT Denominaacion FROM FacturasTemp_Det WHERE NumFactura = 4"))
            ' Como lo llaman las ventas (045): código 0 y línea vacía borran toda la venta.
            venta.BorrarDetalle_Factura_Temp(conexion, 4, 0, "", 0)
            Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasTemp_Det WHERE NumFactura = 4")))
            ' Sale 9 keeps its line, so the delete of a whole sale is limited to its own sale
            ' number.
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasTemp_Det WHERE NumFactura = 9")))
        End Using
    End Sub

    ''' <summary>Las existencias, el precio y el precio sin IVA de un artículo por su código, también con letras o un apóstrofo.</summary>
    <Fact>
    Public Sub DatosDelArticuloPorCodigoConLetrasOApostrofo()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' The Articulos table is created here because Preparar is not called. The code with an
            ' apostrophe is written doubled in the SQL literal.
            bd.Ejecutar("CREATE TABLE Articulos (Codigo TEXT, Stock_Total DOUBLE, Precio DOUBLE, PrecioSinIva DOUBLE)")
            bd.Ejecutar("INSERT INTO Articulos VALUES ('CAM-01', 7, 24.2, 20)")
            bd.Ejecutar("INSERT INTO Articulos VALUES ('O''NEILL', 3, 12.1, 10)")
            Dim conexion As ConexionBD.ConexionBD = PruebasCatalogo.Conexion(bd), venta As New Venta
            ' Invocar calls the lookups by name. GetStockByCode is expected to give Stock_Total,
            ' GetAmountByCode Precio and GetTotalByCode PrecioSinIva. The code with an apostrophe
            ' checks that the lookup still finds its row.
            Assert.Equal(7.0, CDbl(Invocar(venta, "GetStockByCode", conexion, "CAM-01")))
            Assert.Equal(24.2, CDbl(Invocar(venta, "GetAmountByCode", conexion, "CAM-01")))
            Assert.Equal(20.0, CDbl(Invocar(venta, "GetTotalByCode", conexion, "CAM-01")))
            Assert.Equal(10.0, CDbl(Invocar(venta, "GetTotalByCode", conexion, "O'NEILL")))
        End Using
    End Sub

End Class
