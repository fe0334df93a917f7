Imports FacturacionElectronicaPV
Imports ImpresionVentas

''' <summary>
''' 022: tickets que llegan a la impresora (el sustituto deja en un archivo lo que le llega), el
''' documento que recibe el visor de informes, los filtros de la reimpresión, la configuración del
''' cajón y el ticket regalo.
''' </summary>
Public Class ImpresionVentasPruebas
    Inherits PruebasConImpresora

    ''' <summary>Con el diseño de ticket ya guardado, Imprimir no rehace el predefinido.</summary>
    Private Function NuevaImpresion(bd As BaseDatosPrueba) As Imprimir
        bd.Ejecutar("INSERT INTO diseno_ticket (tipo, linea, texto) VALUES ('0', '0', 'CABECERA')")
        Return New Imprimir(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), 2)
    End Function

    <Fact>
    Public Sub TicketDeVentaLlegaALaImpresoraConSuCorte()
        Using bd As New BaseDatosPrueba()
            Dim imp As Imprimir = NuevaImpresion(bd)
            ' Prints to TM-T20 with 48 columns and the cut sequence given as the comma list
            ' 29,86,65,5.
            imp.ImprimirTicket("TM-T20", 48, 1500, "", "", "29,86,65,5", "")
            Dim ticket As String = Impreso("TM-T20")
            ' The column header is followed by a rule of 48 underscores, the width passed in.
            Assert.Contains("CANT.ARTICULO         P.V.P DTO." & Space(8) & " IMPORTE" & vbNewLine & New String("_"c, 48) & vbNewLine, ticket)
            ' El corte va detrás del texto, con sus cuatro códigos y un quinto vacío.
            Assert.EndsWith(Chr(29) & Chr(86) & Chr(65) & Chr(5) & Chr(0), ticket)
        End Using
    End Sub

    <Fact>
    Public Sub TicketConPrecioUnitarioCambiaLaCabeceraDeColumnas()
        Using bd As New BaseDatosPrueba()
            ' With visualizar set to 'SI', the last column header reads P.Unit instead of IMPORTE.
            bd.Ejecutar("INSERT INTO SeleccionarPUnitarioEnTicket_tb (visualizar) VALUES ('SI')")
            NuevaImpresion(bd).ImprimirTicket("TM-T20", 48, 1500, "", "", "", "")
            Assert.Contains("CANT.ARTICULO         P.V.P DTO.          P.Unit", Impreso("TM-T20"))
        End Using
    End Sub

    <Fact>
    Public Sub TicketSinPagosGrabadosLlevaSuPie()
        Using bd As New BaseDatosPrueba()
            ' The footer phrase is printed even though no payment rows exist for the ticket.
            bd.Ejecutar("INSERT INTO configImpresion (pieFrase, celdaspieFrase) VALUES ('GRACIAS POR SU VISITA', 0)")
            NuevaImpresion(bd).ImprimirTicket("TM-T20", 48, 1500, "", "", "", "")
            Assert.Contains("GRACIAS POR SU VISITA", Impreso("TM-T20"))
        End Using
    End Sub

    <Fact>
    Public Sub TicketRegaloLlevaLasLineasElegidasElMotivoYLasLineasEnBlanco()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO TempTicketRegalo (tmpregalo, motivodev) VALUES ('1', 'Cambio de talla')")
            bd.Ejecutar("INSERT INTO sistema (sis_nombreparametro, sis_textoparametroadicional) VALUES ('LINEASENBLANCOALFINAL', '3')")
            Dim lineas As New List(Of String) From {"1 x Camisa", "2 x Calcetines"}
            ' The width here is 30, so the rule under the chosen lines is 30 underscores long.
            NuevaImpresion(bd).ImprimirTicketRegalo("TM-T20", 30, 1500, lineas, "", "", False)
            Dim ticket As String = Impreso("TM-T20")
            Assert.Contains("1 x Camisa" & vbNewLine & "2 x Calcetines" & vbNewLine & New String("_"c, 30), ticket)
            ' The ticket ends with the reason followed by five line breaks, with
            ' LINEASENBLANCOALFINAL set to 3.
            Assert.EndsWith("Cambio de talla" & String.Concat(Enumerable.Repeat(vbNewLine, 5)), ticket)
        End Using
    End Sub

    <Fact>
    Public Sub PantallaDeTicketRegaloImprimeLasLineasElegidasEnLaImpresoraDelTerminal()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO diseno_ticket (tipo, linea, texto) VALUES ('0', '0', 'CABECERA')")
            ' The terminal row D1P1 is made from the two codes given to Utilidades1 below, and it
            ' names the printer the form prints to.
            bd.Ejecutar("INSERT INTO terminales (id_terminal, impresora) VALUES ('D1P1', 'TM-T20')")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim frm As New frmTicketRegalo(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut, New Size(800, 600), New Point(0, 0), 1500, False)
            frm.Show()
            ' Find with True also searches nested containers, where the grid sits.
            Dim grid As DataGridView = frm.Controls.Find("grid_TicketRegalo", True).Cast(Of DataGridView).First()
            ' A row is added by hand with a name and units, as if the user had chosen them.
            Dim fila As Integer = grid.Rows.Add()
            grid.Rows(fila).Cells("NomProducto").Value = "Camisa"
            grid.Rows(fila).Cells("unidades_item").Value = 2
            Pulsar(frm, "cmdImprimir")
            ' Each chosen line becomes "units x name".
            Assert.Equal({"2 x Camisa"}, frm.listaProductos.ToArray())
            ' This path prints with a width of 42, so the rule is 42 underscores.
            Assert.Contains("2 x Camisa" & vbCrLf & New String("_"c, 42), Impreso("TM-T20"))
        End Using
    End Sub

    ''' <summary>
    ''' La reimpresión de un ticket desde su número: la impresora y el ancho salen de la fila del
    ''' terminal, y el ticket lleva los artículos de la venta (la llamada del programa lo marca como
    ''' abono: en negativo).
    ''' </summary>
    <Fact>
    Public Sub ReimpresionDeUnTicketLoImprimeConSusArticulos()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO diseno_ticket (tipo, linea, texto) VALUES ('0', '1', 'MODAS ANA')")
            bd.Ejecutar("INSERT INTO Factura (numero, fecha, total) VALUES (1501, '2026-01-10', 51)")
            bd.Ejecutar("INSERT INTO FacturasABono (IdFactura, CantidadEntregada) VALUES (1501, 51)")
            bd.Ejecutar("INSERT INTO FacturasABono_Det (IdFactura, Linea, Denominacion, Cantidad, Precio, Impuesto, Importe) VALUES (1501, 1, 'Camisa', 2, 20, 21, 40)")
            bd.Ejecutar("INSERT INTO FacturasABono_Det (IdFactura, Linea, Denominacion, Cantidad, Precio, Impuesto, Importe) VALUES (1501, 2, 'Queso', 1, 11, 10, 11)")
            ' The printer name is in NombreEmpresa of the terminal row named D1P1, and the ticket
            ' is expected to reach that printer.
            bd.Ejecutar("INSERT INTO terminales (nombreTerminal, NombreEmpresa, numeroCliente) VALUES ('D1P1', 'TM-T20', 40)")
            ' The two decimals in these options make 40 print as FormatNumber(40, 2).
            bd.Ejecutar("INSERT INTO opciones_cobros (id_cliente, tamFactura, num_decimales) VALUES (1, 'A5', 2)")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim frm As frmReimpresion = frmReimpresion.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut, 0, "D1P1")
            frm.Show()
            Try
                frm.Controls.Find("optTicket", True).Cast(Of RadioButton).First().Checked = True
                frm.Controls.Find("txtNumero", True).First().Text = "1501"
                Pulsar(frm, "cmdImprimir")
                Dim ticket As String = Impreso("TM-T20")
                Assert.StartsWith("MODAS ANA", ticket)
                ' Quantities are printed negative for each article of the sale.
                Assert.Contains("-2 x Camisa", ticket)
                Assert.Contains("-1 x Queso", ticket)
                ' Los importes con los decimales de las opciones de la reimpresión.
                Assert.Contains("-" & FormatNumber(40, 2), ticket)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ListadoDeDescuentoLlegaAlVisorConSusDatos()
        Using bd As New BaseDatosPrueba()
            ' Building MostrarDescuento opens a frmGrafico with the report, which is then found
            ' among the open forms.
            Dim visor As New MostrarDescuento(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), "DTO10", #1/31/2026#, 10)
            Dim frm As ImpresionVentas.frmGrafico = Application.OpenForms.OfType(Of ImpresionVentas.frmGrafico).Single()
            Dim informe = frm.ReportViewer1.LocalReport
            Assert.Equal("ImpresionVentas.vencimiento_descuento.rdlcReport.rdlc", informe.ReportEmbeddedResource)
            ' The Detalles data source holds exactly one row, carrying the code, the percentage
            ' and the date passed in.
            Dim filas = CType(informe.DataSources.Single(Function(d) d.Name = "Detalles").Value, List(Of DatosListados))
            Assert.Equal("DTO10", filas.Single().Texto10)
            Assert.Equal(10.0, filas.Single().Numerico1)
            Assert.Equal(#1/31/2026#, filas.Single().Fecha1)
        End Using
    End Sub

    <Fact>
    Public Sub OrdenDeTrabajoSinLineasSeListaSinError()
        Using bd As New BaseDatosPrueba()
            Dim listado As New ImpresionVentas.GenerarListado(New ConexionBD.ConexionBD(bd.Conexion, 0, 0))
            listado.NumeroVentaImprimir = 1
            listado.CrearListadoOrdenTrabajo()
            ' Sale 1 has no lines, so the list stays empty and nothing is thrown.
            Assert.Empty(listado.listaResultado)
        End Using
    End Sub

    ''' <summary>
    ''' Returns the numbers of the grid's rows in display order, skipping the placeholder row for
    ''' new entries.
    ''' </summary>
    Private Shared Function Numeros(frm As frmReimpresion) As Integer()
        Dim grid As DataGridView = frm.Controls.Find("gridVentas", True).Cast(Of DataGridView).First()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("numero").Value)).ToArray()
    End Function

    <Fact>
    Public Sub ReimpresionMuestraLosDocumentosDelTipoYDelCliente()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Factura (numero, fecha, cliente, total, idCliente) VALUES (1, '2026-01-10', 'Ana', 10, 5)")
            bd.Ejecutar("INSERT INTO Factura (numero, fecha, cliente, total, idCliente) VALUES (2, '2026-01-11', 'Luis', 20, 6)")
            bd.Ejecutar("INSERT INTO Factura (numero, fecha, cliente, total, idCliente) VALUES (3, '2026-01-12', 'Ana', 30, 5)")
            bd.Ejecutar("INSERT INTO Boleta (numero, fecha, cliente, total, idCliente) VALUES (7, '2026-01-12', 'Eva', 5, 5)")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")

            Dim tickets As frmReimpresion = frmReimpresion.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut, 6, "D1P1")
            tickets.Show()
            ' Only the three Factura rows are listed, newest number first. The Boleta row is not
            ' among them.
            Assert.Equal({3, 2, 1}, Numeros(tickets))
            ' "Ver últimos tickets" (visible en la lista de tickets) pasa a las boletas.
            tickets.Controls.Find("cmdTickes", True).Cast(Of Button).First().PerformClick()
            Assert.Equal({7}, Numeros(tickets))
            tickets.Close()

            ' With 5 as the connection's second argument, only idCliente 5's invoices are listed,
            ' 3 and 1.
            Dim delCliente As frmReimpresion = frmReimpresion.Instance(New ConexionBD.ConexionBD(bd.Conexion, 5, 0), ut, 0, "D1P1")
            delCliente.Show()
            Assert.Equal({3, 1}, Numeros(delCliente))
        End Using
    End Sub

    <Fact>
    Public Sub ReimpresionPagadasSoloLasPagadasHoy()
        Using bd As New BaseDatosPrueba()
            ' Dates are written as yyyy-MM-dd text so that two rows fall on today.
            Dim hoy As String = Today.ToString("yyyy-MM-dd")
            ' pagada -1 marks a paid invoice (True in VB), and 0 marks an unpaid one.
            bd.Ejecutar("INSERT INTO Factura (numero, fecha, total, pagada) VALUES (1, '" & hoy & "', 10, -1)")
            bd.Ejecutar("INSERT INTO Factura (numero, fecha, total, pagada) VALUES (2, '" & hoy & "', 10, 0)")
            bd.Ejecutar("INSERT INTO Factura (numero, fecha, total, pagada) VALUES (3, '2020-01-01', 10, -1)")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim frm As frmReimpresion = frmReimpresion.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut, 0, "D1P1")
            frm.Show()
            Dim pagadas As Button = frm.Controls.Find("cmdPagadasFecha", True).Cast(Of Button).First()
            pagadas.PerformClick()
            ' The first press keeps only invoices paid today, which leaves invoice 1.
            Assert.Equal({1}, Numeros(frm))
            pagadas.PerformClick()
            ' The second press restores the full list: today's rows first, highest number first,
            ' then the older one.
            Assert.Equal({2, 1, 3}, Numeros(frm))
        End Using
    End Sub

    ''' <summary>Visible y dentro de la zona cliente del formulario.</summary>
    Private Shared Sub VisibleDentro(f As Form, ParamArray nombres As String())
        For Each nombre As String In nombres
            Dim c As Control = f.Controls.Find(nombre, True).First()
            Assert.True(c.Visible, nombre)
            ' The client area is mapped to the screen and back into the form's client coordinates,
            ' so nested controls are measured against the form itself.
            Dim zona As Rectangle = f.RectangleToClient(c.RectangleToScreen(c.ClientRectangle))
            ' The assert fails with the control's name and rectangle when it has no size or sticks
            ' out of the form.
            Assert.True(c.Width > 0 AndAlso c.Height > 0 AndAlso f.ClientRectangle.Contains(zona), nombre & " " & zona.ToString())
        Next
    End Sub

    ''' <summary>El diseño de ticket y la configuración del cajón se abren colocados, con sus textos.</summary>
    <Fact>
    Public Sub DisenoDeTicketYCajonSeAbrenConSuDisposicion()
        Using bd As New BaseDatosPrueba()
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            bd.Ejecutar("INSERT INTO datos_ticket (datos_0) VALUES ('Modas Ana')")
            Dim diseno As frm_DiseñoTicket = frm_DiseñoTicket.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut)
            diseno.Show()
            ' With nothing saved in datos_1, its label shows NIF.
            Assert.Equal({"Modas Ana", "NIF"}, {diseno.Controls.Find("lbl_datos_0", True).First().Text, diseno.Controls.Find("lbl_datos_1", True).First().Text})
            VisibleDentro(diseno, "ct_datos_0", "ct_datos_9", "ct_datos_16", "lbl_datos_0", "cmdGuardarDiseño", "cmdPredefinido", "cmd_Salir", "txtCaracteres")
            diseno.Close()

            Dim cajon As frm_ConfCajetin = frm_ConfCajetin.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut)
            cajon.Show()
            VisibleDentro(cajon, "opt_Com1", "opt_LPT1", "opt_USB", "TextBox1", "Button1", "TextBox34", "Button11", "cmd_Salir")
            Assert.Equal("COM1", cajon.Controls.Find("opt_Com1", True).First().Text)
            ' The paper-cut frame starts hidden.
            Assert.False(cajon.Controls.Find("frCortePapel", True).First().Visible)
            ' The form is closed through cmd_Salir, as a user would close it.
            CType(cajon.Controls.Find("cmd_Salir", True)(0), Button).PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub CajonGuardaPuertoYSecuenciaYLaEnviaAlPuerto()
        Using bd As New BaseDatosPrueba()
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim frm As frm_ConfCajetin = frm_ConfCajetin.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut)
            frm.Show()
            CType(frm.Controls.Find("opt_Com2", True)(0), RadioButton).Checked = True
            ' Five drawer codes go into TextBox1 to TextBox5, in order.
            Dim codigos() As String = {"27", "112", "0", "25", "250"}
            For i As Integer = 0 To 4
                frm.Controls.Find("TextBox" & (i + 1), True)(0).Text = codigos(i)
            Next
            CType(frm.Controls.Find("Button1", True)(0), Button).PerformClick()

            ' Com2 goes to datos_extra and the codes, joined by |, go to impresora. The same codes
            ' are sent as characters to COM2.
            Assert.Equal("Com2", bd.Valor("SELECT datos_extra FROM terminales WHERE id_terminal = 'D1P1'"))
            Assert.Equal("27|112|0|25|250", bd.Valor("SELECT impresora FROM terminales WHERE id_terminal = 'D1P1'"))
            Assert.Equal(Chr(27) & Chr(112) & Chr(0) & Chr(25) & Chr(250), Impreso("COM2"))

            ' Guardado de nuevo se actualiza la fila del terminal, no se añade otra.
            CType(frm.Controls.Find("opt_LPT1", True)(0), RadioButton).Checked = True
            frm.Controls.Find("TextBox16", True)(0).Text = "27"
            ' Saving again with LPT1 through Button4 updates the existing row, so the count stays
            ' at 1.
            CType(frm.Controls.Find("Button4", True)(0), Button).PerformClick()
            Assert.Equal(1, CInt(bd.Valor("SELECT COUNT(*) FROM terminales")))
            Assert.Equal("LPT1", bd.Valor("SELECT datos_extra FROM terminales WHERE id_terminal = 'D1P1'"))
            CType(frm.Controls.Find("cmd_Salir", True)(0), Button).PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub CorteAutomaticoSeGuardaEnLaConfiguracionDelTerminal()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO configtrabajo (terminal, trtipo, trpuerto, trsecuencia) VALUES ('D1P1', '', '', '')")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim frm As frm_ConfCajetin = frm_ConfCajetin.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut)
            frm.Show()
            CType(frm.Controls.Find("opt_USB", True)(0), RadioButton).Checked = True
            ' The cut codes go into TextBox34 to TextBox38, and the last one is left empty.
            Dim codigos() As String = {"29", "86", "66", "0", ""}
            For i As Integer = 0 To 4
                frm.Controls.Find("TextBox" & (34 + i), True)(0).Text = codigos(i)
            Next
            Dim establecer As Button = CType(frm.Controls.Find("Button11", True)(0), Button)
            ' The caption is set to &Establecer so that the click takes the path that saves the
            ' cut.
            establecer.Text = "&Establecer"
            establecer.PerformClick()
            Assert.Equal("Cortar", bd.Valor("SELECT trtipo FROM configtrabajo WHERE terminal = 'D1P1'"))
            Assert.Equal("USB", bd.Valor("SELECT trpuerto FROM configtrabajo WHERE terminal = 'D1P1'"))
            ' The codes are stored comma-joined, keeping the empty last one, while only the four
            ' non-empty codes reach USB.
            Assert.Equal("29,86,66,0,", bd.Valor("SELECT trsecuencia FROM configtrabajo WHERE terminal = 'D1P1'"))
            Assert.Equal(Chr(29) & Chr(86) & Chr(66) & Chr(0), Impreso("USB"))
            ' Con el corte guardado el botón pasa a quitarlo, y quitarlo deja la fila en blanco.
            Assert.Equal("Quitar Corte Automatico", establecer.Text)
            establecer.PerformClick()
            ' Removing the cut blanks trsecuencia and leaves the row in place.
            Assert.Equal("", bd.Valor("SELECT trsecuencia FROM configtrabajo WHERE terminal = 'D1P1'"))
            CType(frm.Controls.Find("cmd_Salir", True)(0), Button).PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub CajonUsbSinSecuenciaGuardadaSeAbre()
        Using bd As New BaseDatosPrueba()
            ' The terminal row has USB as its port and no saved sequence.
            bd.Ejecutar("INSERT INTO terminales (id_terminal, datos_extra) VALUES ('D1P1', 'USB')")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim frm As frm_ConfCajetin = frm_ConfCajetin.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut)
            ' The form selects USB from datos_extra without being shown, so the saved port is read
            ' when the form is built.
            Assert.True(CType(frm.Controls.Find("opt_USB", True)(0), RadioButton).Checked)
            CType(frm.Controls.Find("cmd_Salir", True)(0), Button).PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub CajonConCorteQuitadoOfreceEstablecerlo()
        Using bd As New BaseDatosPrueba()
            ' An empty trsecuencia means no cut is saved, so the button offers to set one.
            bd.Ejecutar("INSERT INTO configtrabajo (terminal, trtipo, trpuerto, trsecuencia) VALUES ('D1P1', '', '', '')")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", "")
            Dim frm As frm_ConfCajetin = frm_ConfCajetin.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), ut)
            Assert.Equal("&Establecer", frm.Controls.Find("Button11", True)(0).Text)
            CType(frm.Controls.Find("cmd_Salir", True)(0), Button).PerformClick()
        End Using
    End Sub
End Class
