Imports System.IO
Imports System.Text
Imports Caja

''' <summary>
''' 019: la caja abierta desde su Instance, con la base de prueba; el cobro, el ticket que llega a la
''' impresora (el sustituto lo deja en un archivo), las ventas aparcadas y las opciones de la caja.
''' </summary>
Public Class CajaPruebas
    Implements IDisposable

    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), "impresoras_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Environment.SetEnvironmentVariable("IMPRESORAS_TICKETS", carpeta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("IMPRESORAS_TICKETS", Nothing)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
    End Sub

    Private Function Impreso(dispositivo As String) As String
        Dim archivo As String = Path.Combine(carpeta, dispositivo & ".prn")
        Return If(File.Exists(archivo), Encoding.GetEncoding(1252).GetString(File.ReadAllBytes(archivo)), "")
    End Function

    ''' <summary>Una camisa que se vende por unidades, un queso a peso, efectivo, la impresora de la caja y una clienta.</summary>
    Private Shared Sub Preparar(bd As BaseDatosPrueba, Optional modo As String = "Cod:")
        bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Por_Unidades, Bien_Servicio, Activo) VALUES ('84123456789012', 'Camisa', 20, 21, 1, 0, -1)")
        bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Por_Unidades, Bien_Servicio, Activo) VALUES ('2000001', 'Queso', 12, 10, 0, 0, -1)")
        bd.Ejecutar("INSERT INTO FormasPago (IdFormaPago, FormaPago, Activo, IdFormaPagoPadre, AccionEspecial) VALUES (1, 'Efectivo', -1, 0, 0)")
        bd.Ejecutar("INSERT INTO terminales (id_terminal, impresora) VALUES ('D1P1', 'TM-T20')")
        bd.Ejecutar("INSERT INTO diseno_ticket (tipo, linea, texto) VALUES ('0', '0', 'CABECERA')")
        bd.Ejecutar("INSERT INTO Clientes (Codigo, Nombre) VALUES (5, 'Ana Ruiz')")
        bd.Ejecutar("INSERT INTO C_ConfiguracionCampos (sTabla, sNombreCampo, sValorCampo) VALUES ('ModoPantallaCaja', 'ModoPantallaCaja', '" & modo & "')")
        bd.Ejecutar("INSERT INTO C_ConfiguracionCampos (sTabla, sNombreCampo, sValorCampo) VALUES ('PideCantidad', 'PideCantidad', 'S')")
    End Sub

    Private Shared Function AbrirCaja(bd As BaseDatosPrueba) As frm_Caja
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
            bd.Ejecutar(String.Format(Globalization.CultureInfo.InvariantCulture,
                        "INSERT INTO FacturasTemp_Det (NumFactura, Linea, Codigo, Denominaacion, Cantidad, Precio, Impuesto, Importe) VALUES ({0}, {1}, '{2}', '{3}', {4}, {5}, 0, {6})",
                        venta, i \ 4 + 1, lineas(i), lineas(i + 1), cantidad, precio, cantidad * precio))
        Next
    End Sub

    Private Shared Sub Teclear(caja As TextBox, tecla As Char)
        GetType(TextBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(caja, {New KeyPressEventArgs(tecla)})
    End Sub

    ''' <summary>Pulsa el botón del panel táctil que lleva ese texto.</summary>
    Private Shared Function BotonPanel(panel As Control, texto As String) As Button
        Return CType(panel.Controls.Find("cmdBoton", True).Single(Function(c) c.Text = texto), Button)
    End Function

    ''' <summary>Cobra la venta abierta: efectivo, lo entregado, y terminar; devuelve el cambio que mostró.</summary>
    Private Shared Function Cobrar(dialogos As CierreDialogos, f As frm_Caja, entrega As String) As Double
        Dim cambio As Double = Double.NaN
        dialogos.Al(Of frmCobrar)(Sub(c)
                                      CierreDialogos.Pulsar(BotonPanel(Ctl(Of Control)(c, "panelFormasPago"), "Efectivo"))
                                      Ctl(Of TextBox)(c, "txtEntrega").Text = entrega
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
            Teclear(cod, Chr(13))
            Assert.Equal("Camisa", Ctl(Of Label)(f, "lblNomProd").Text)
            Assert.Equal("84123456789012", CType(Ctl(Of TextBox)(f, "txtCantidad").Tag, Lookup.AppState.SaleLine).codigo)

            Dim venta As Long = Lookup.AppState.CurrentUserCode
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM VentasCabecera WHERE NumPedido = " & venta)))
            Lineas(bd, venta, "84123456789012", "Camisa", 3, 20)
            ' Un 10 % de descuento sobre los 60 queda como línea negativa.
            dialogos.Al(Of frmImporteDinDep)(Sub(d)
                                                Ctl(Of TextBox)(d, "txtImporte").Text = "10"
                                                Ctl(Of Button)(d, "cmdAceptar").PerformClick()
                                            End Sub)
            Ctl(Of Button)(f, "cmdDescuentoXPorcentaje").PerformClick()
            Assert.Equal(54.0, CDbl(Ctl(Of TextBox)(f, "CajaText_Pago").Text))
            Assert.Equal(-6.0, CDbl(bd.Valor("SELECT Importe FROM FacturasTemp_Det WHERE Linea = 2")))

            Dim cambio As Double = Cobrar(dialogos, f, "100")
            Assert.Equal(46.0, cambio)

            Assert.Equal(54.0, CDbl(bd.Valor("SELECT CantidadEntregada FROM FacturasABono WHERE IdFactura = 1")))
            Assert.Equal("Efectivo", bd.Valor("SELECT Forma_Pago FROM FacturasABono WHERE IdFactura = 1"))
            Assert.Equal("Luis", bd.Valor("SELECT Trabajador FROM FacturasABono WHERE IdFactura = 1"))
            Assert.Equal(54.0, CDbl(bd.Valor("SELECT SUM(Importe) FROM FacturasABono_Det WHERE IdFactura = 1")))
            Assert.Equal(3.0, CDbl(bd.Valor("SELECT Cantidad FROM FacturasABono_Det WHERE IdFactura = 1 AND Codigo = '84123456789012'")))
            Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasTemp_Det")))
            Assert.Contains("CANT.ARTICULO", Impreso("TM-T20"))
            ' La caja enseña la última venta y deja abierta otra, vacía.
            Assert.Equal(46.0, CDbl(Ctl(Of TextBox)(f, "txtCambio").Text))
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM VentasCabecera WHERE clientes = '0'")))
            Assert.Equal(0.0, CDbl(Ctl(Of TextBox)(f, "CajaText_Pago").Text))
            Assert.Empty(dialogos.Vistos)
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
            Dim venta As Long = Lookup.AppState.CurrentUserCode
            Lineas(bd, venta, "84123456789012", "Camisa", 1, 20)
            dialogos.Al(Of frmCobrar)(Sub(c) Ctl(Of Button)(c, "cmdSalirCobrar").PerformClick())
            Ctl(Of Button)(f, "cmdTerminarVenta").PerformClick()
            Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasABono")))
            Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM FacturasTemp_Det WHERE NumFactura = " & venta)))
            Assert.Equal(venta, Lookup.AppState.CurrentUserCode)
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
                CierreDialogos.Pulsar(BotonPanel(Ctl(Of Control)(f, "PanelItems"), "Queso"))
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
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos() With {.Respuesta = DialogResult.Yes}
            Preparar(bd)
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim cod As TextBox = Ctl(Of TextBox)(f, "txtCod")
                ' Con 13 letras o menos Intro no busca nada.
                cod.Text = "Camisa lino"
                Teclear(cod, Chr(13))
                Assert.False(Ctl(Of Panel)(f, "frProductoLibre").Visible)
                cod.Text = "Camisa de lino"
                Teclear(cod, Chr(13))
                Assert.True(Ctl(Of Panel)(f, "frProductoLibre").Visible)
                Assert.Equal("Camisa de lino", Ctl(Of TextBox)(f, "txtDescripcionProdLibre").Text)
                ' El total del producto libre: cantidad por precio, con el impuesto incluido en el precio.
                Ctl(Of TextBox)(f, "txtPrecioUnitarioProdLibre").Text = "10"
                Ctl(Of TextBox)(f, "txtCantidadProdLibre").Text = "3"
                Assert.Equal(30.0, CDbl(Ctl(Of TextBox)(f, "txtTotalProdLibre").Text))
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
    Public Sub NombreConUnSoloArticuloSeAvisaComoCodigoNoExistente()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Preparar(bd)
            bd.Ejecutar("INSERT INTO Producto (Codigo, Nombre, Precio_Venta, Porcentaje_IVA, Por_Unidades, Bien_Servicio, Activo) VALUES ('3000001', 'Camiseta verde azul', 15, 21, 1, 0, -1)")
            Dim f As frm_Caja = AbrirCaja(bd)
            Try
                Dim cod As TextBox = Ctl(Of TextBox)(f, "txtCod")
                cod.Text = "Camiseta verde"
                Teclear(cod, Chr(13))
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
                Dim venta As Long = Lookup.AppState.CurrentUserCode
                Lineas(bd, venta, "84123456789012", "Camisa", 2, 20)
                dialogos.Al(Of Clientes.frmBuscarClientes)(Sub(b)
                                                              b.codigoSeleccionado = 5
                                                              b.DialogResult = DialogResult.OK
                                                          End Sub)
                Ctl(Of Button)(f, "cmdBuscar").PerformClick()
                Assert.Equal("Ana Ruiz", Ctl(Of TextBox)(f, "txtnomCliente").Text)

                Ctl(Of Button)(f, "cmdNuevaVenta").PerformClick()
                Assert.Equal(40.0, CDbl(bd.Valor("SELECT total FROM ventas WHERE codVenta = " & venta & " AND codCliente = 5 AND cerrada = 0")))
                Assert.NotEqual(venta, Lookup.AppState.CurrentUserCode)
                Assert.Equal("", Ctl(Of TextBox)(f, "txtnomCliente").Text)

                dialogos.Al(Of frmVentasActivas)(Sub(v) CierreDialogos.Pulsar(BotonPanel(Ctl(Of Control)(v, "panelVentasActivas"), "5--Ana Ruiz")))
                Ctl(Of Button)(f, "cmd_VentasActivas").PerformClick()
                Assert.Equal(venta, Lookup.AppState.CurrentUserCode)
                Assert.Equal("Ana Ruiz", Ctl(Of TextBox)(f, "txtnomCliente").Text)
                Assert.Equal(1, Ctl(Of DataGridView)(f, "grid_Detalles").Rows.Count)
                Assert.Equal(40.0, CDbl(Ctl(Of TextBox)(f, "CajaText_Pago").Text))
                Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM ventas")))
                ' La venta vacía que estaba abierta no queda guardada.
                Assert.Equal(1L, CLng(bd.Valor("SELECT COUNT(*) FROM VentasCabecera")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

End Class
