Partial Class frmVentasDia
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.cmdAceptarFecha = New System.Windows.Forms.Button()
        Me.cmdFactura = New System.Windows.Forms.Button()
        Me.cmdAlbaranes = New System.Windows.Forms.Button()
        Me.cmdPresupuesto = New System.Windows.Forms.Button()
        Me.cmdTickets = New System.Windows.Forms.Button()
        Me.gridVentas = New System.Windows.Forms.DataGridView()
        Me.chartEstadisticas = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFacturas = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAlbaranes = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPresupuestos = New System.Windows.Forms.TextBox()
        Me.lblTickets = New System.Windows.Forms.Label()
        Me.txtTickets = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.TextBox()
        Me.txt_totalpago = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lb_tarjetaa = New System.Windows.Forms.Label()
        Me.txt_tarjetaa = New System.Windows.Forms.TextBox()
        Me.lb_tarjetab = New System.Windows.Forms.Label()
        Me.txt_tarjetab = New System.Windows.Forms.TextBox()
        Me.lb_tarjetac = New System.Windows.Forms.Label()
        Me.txt_tarjetac = New System.Windows.Forms.TextBox()
        Me.lb_tarjetad = New System.Windows.Forms.Label()
        Me.txt_tarjetad = New System.Windows.Forms.TextBox()
        Me.lb_bankia = New System.Windows.Forms.Label()
        Me.txt_bankia = New System.Windows.Forms.TextBox()
        Me.lb_santander = New System.Windows.Forms.Label()
        Me.txt_santander = New System.Windows.Forms.TextBox()
        Me.lb_recibo = New System.Windows.Forms.Label()
        Me.txt_recibo = New System.Windows.Forms.TextBox()
        Me.lb_paypal = New System.Windows.Forms.Label()
        Me.txt_paypal = New System.Windows.Forms.TextBox()
        Me.numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HoraVenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datoscliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pasar_Factura = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chartEstadisticas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 50)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        '
        'lblTitulo
        '
        Me.lblTitulo.Location = New System.Drawing.Point(10, 8)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(600, 34)
        Me.lblTitulo.Text = "Ventas del día"
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(0, 590)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 50)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'cmdYoutube
        '
        Me.cmdYoutube.Location = New System.Drawing.Point(4, 3)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(45, 45)
        Me.cmdYoutube.Visible = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.Location = New System.Drawing.Point(55, 3)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(104, 45)
        Me.cmdAyuda.Text = "Ayuda"
        '
        'cmdSalir
        '
        Me.cmdSalir.Location = New System.Drawing.Point(164, 3)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(104, 45)
        Me.cmdSalir.Text = "Salir"
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(0, 50)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1000, 540)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 60)
        Me.GroupBox1.Text = "Fechas"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 20)
        Me.Label2.Text = "Desde"
        '
        'dtpDesde
        '
        Me.dtpDesde.Location = New System.Drawing.Point(60, 22)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(160, 25)
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(230, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 20)
        Me.Label4.Text = "Hasta"
        '
        'dtpHasta
        '
        Me.dtpHasta.Location = New System.Drawing.Point(280, 22)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(160, 25)
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'cmdAceptarFecha
        '
        Me.cmdAceptarFecha.Location = New System.Drawing.Point(450, 18)
        Me.cmdAceptarFecha.Name = "cmdAceptarFecha"
        Me.cmdAceptarFecha.Size = New System.Drawing.Size(100, 32)
        Me.cmdAceptarFecha.Text = "Aceptar"
        '
        'cmdFactura
        '
        Me.cmdFactura.Location = New System.Drawing.Point(580, 15)
        Me.cmdFactura.Name = "cmdFactura"
        Me.cmdFactura.Size = New System.Drawing.Size(95, 45)
        Me.cmdFactura.Text = "Facturas"
        '
        'cmdAlbaranes
        '
        Me.cmdAlbaranes.Location = New System.Drawing.Point(680, 15)
        Me.cmdAlbaranes.Name = "cmdAlbaranes"
        Me.cmdAlbaranes.Size = New System.Drawing.Size(95, 45)
        Me.cmdAlbaranes.Text = "Albaranes"
        '
        'cmdPresupuesto
        '
        Me.cmdPresupuesto.Location = New System.Drawing.Point(780, 15)
        Me.cmdPresupuesto.Name = "cmdPresupuesto"
        Me.cmdPresupuesto.Size = New System.Drawing.Size(100, 45)
        Me.cmdPresupuesto.Text = "Presupuestos"
        '
        'cmdTickets
        '
        Me.cmdTickets.Location = New System.Drawing.Point(885, 15)
        Me.cmdTickets.Name = "cmdTickets"
        Me.cmdTickets.Size = New System.Drawing.Size(95, 45)
        Me.cmdTickets.Text = "Tickets"
        '
        'gridVentas
        '
        Me.gridVentas.Location = New System.Drawing.Point(10, 75)
        Me.gridVentas.Name = "gridVentas"
        Me.gridVentas.Size = New System.Drawing.Size(620, 330)
        Me.gridVentas.AllowUserToAddRows = False
        Me.gridVentas.AutoGenerateColumns = False
        Me.gridVentas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'chartEstadisticas
        '
        Me.chartEstadisticas.Location = New System.Drawing.Point(640, 75)
        Me.chartEstadisticas.Name = "chartEstadisticas"
        Me.chartEstadisticas.Size = New System.Drawing.Size(340, 330)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 418)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.Text = "Facturas"
        '
        'txtFacturas
        '
        Me.txtFacturas.Location = New System.Drawing.Point(100, 415)
        Me.txtFacturas.Name = "txtFacturas"
        Me.txtFacturas.Size = New System.Drawing.Size(90, 25)
        Me.txtFacturas.ReadOnly = True
        Me.txtFacturas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(205, 418)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.Text = "Albaranes"
        '
        'txtAlbaranes
        '
        Me.txtAlbaranes.Location = New System.Drawing.Point(295, 415)
        Me.txtAlbaranes.Name = "txtAlbaranes"
        Me.txtAlbaranes.Size = New System.Drawing.Size(90, 25)
        Me.txtAlbaranes.ReadOnly = True
        Me.txtAlbaranes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(400, 418)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "Presupuestos"
        '
        'txtPresupuestos
        '
        Me.txtPresupuestos.Location = New System.Drawing.Point(490, 415)
        Me.txtPresupuestos.Name = "txtPresupuestos"
        Me.txtPresupuestos.Size = New System.Drawing.Size(90, 25)
        Me.txtPresupuestos.ReadOnly = True
        Me.txtPresupuestos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTickets
        '
        Me.lblTickets.Location = New System.Drawing.Point(595, 418)
        Me.lblTickets.Name = "lblTickets"
        Me.lblTickets.Size = New System.Drawing.Size(90, 20)
        Me.lblTickets.Text = "Tickets"
        '
        'txtTickets
        '
        Me.txtTickets.Location = New System.Drawing.Point(685, 415)
        Me.txtTickets.Name = "txtTickets"
        Me.txtTickets.Size = New System.Drawing.Size(90, 25)
        Me.txtTickets.ReadOnly = True
        Me.txtTickets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(790, 418)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 20)
        Me.Label13.Text = "Total"
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(880, 415)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(90, 25)
        Me.lblTotal.ReadOnly = True
        Me.lblTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_totalpago
        '
        Me.txt_totalpago.Location = New System.Drawing.Point(10, 455)
        Me.txt_totalpago.Name = "txt_totalpago"
        Me.txt_totalpago.Size = New System.Drawing.Size(150, 20)
        Me.txt_totalpago.Text = "Pagos"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 480)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 18)
        Me.Label12.Text = "Efectivo"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 500)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 25)
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_tarjetaa
        '
        Me.lb_tarjetaa.Location = New System.Drawing.Point(118, 480)
        Me.lb_tarjetaa.Name = "lb_tarjetaa"
        Me.lb_tarjetaa.Size = New System.Drawing.Size(100, 18)
        Me.lb_tarjetaa.Text = "Tarjeta A"
        '
        'txt_tarjetaa
        '
        Me.txt_tarjetaa.Location = New System.Drawing.Point(118, 500)
        Me.txt_tarjetaa.Name = "txt_tarjetaa"
        Me.txt_tarjetaa.Size = New System.Drawing.Size(100, 25)
        Me.txt_tarjetaa.ReadOnly = True
        Me.txt_tarjetaa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_tarjetab
        '
        Me.lb_tarjetab.Location = New System.Drawing.Point(226, 480)
        Me.lb_tarjetab.Name = "lb_tarjetab"
        Me.lb_tarjetab.Size = New System.Drawing.Size(100, 18)
        Me.lb_tarjetab.Text = "Tarjeta B"
        '
        'txt_tarjetab
        '
        Me.txt_tarjetab.Location = New System.Drawing.Point(226, 500)
        Me.txt_tarjetab.Name = "txt_tarjetab"
        Me.txt_tarjetab.Size = New System.Drawing.Size(100, 25)
        Me.txt_tarjetab.ReadOnly = True
        Me.txt_tarjetab.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_tarjetac
        '
        Me.lb_tarjetac.Location = New System.Drawing.Point(334, 480)
        Me.lb_tarjetac.Name = "lb_tarjetac"
        Me.lb_tarjetac.Size = New System.Drawing.Size(100, 18)
        Me.lb_tarjetac.Text = "Tarjeta C"
        '
        'txt_tarjetac
        '
        Me.txt_tarjetac.Location = New System.Drawing.Point(334, 500)
        Me.txt_tarjetac.Name = "txt_tarjetac"
        Me.txt_tarjetac.Size = New System.Drawing.Size(100, 25)
        Me.txt_tarjetac.ReadOnly = True
        Me.txt_tarjetac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_tarjetad
        '
        Me.lb_tarjetad.Location = New System.Drawing.Point(442, 480)
        Me.lb_tarjetad.Name = "lb_tarjetad"
        Me.lb_tarjetad.Size = New System.Drawing.Size(100, 18)
        Me.lb_tarjetad.Text = "Tarjeta D"
        '
        'txt_tarjetad
        '
        Me.txt_tarjetad.Location = New System.Drawing.Point(442, 500)
        Me.txt_tarjetad.Name = "txt_tarjetad"
        Me.txt_tarjetad.Size = New System.Drawing.Size(100, 25)
        Me.txt_tarjetad.ReadOnly = True
        Me.txt_tarjetad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_bankia
        '
        Me.lb_bankia.Location = New System.Drawing.Point(550, 480)
        Me.lb_bankia.Name = "lb_bankia"
        Me.lb_bankia.Size = New System.Drawing.Size(100, 18)
        Me.lb_bankia.Text = "Bankia"
        '
        'txt_bankia
        '
        Me.txt_bankia.Location = New System.Drawing.Point(550, 500)
        Me.txt_bankia.Name = "txt_bankia"
        Me.txt_bankia.Size = New System.Drawing.Size(100, 25)
        Me.txt_bankia.ReadOnly = True
        Me.txt_bankia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_santander
        '
        Me.lb_santander.Location = New System.Drawing.Point(658, 480)
        Me.lb_santander.Name = "lb_santander"
        Me.lb_santander.Size = New System.Drawing.Size(100, 18)
        Me.lb_santander.Text = "Santander"
        '
        'txt_santander
        '
        Me.txt_santander.Location = New System.Drawing.Point(658, 500)
        Me.txt_santander.Name = "txt_santander"
        Me.txt_santander.Size = New System.Drawing.Size(100, 25)
        Me.txt_santander.ReadOnly = True
        Me.txt_santander.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_recibo
        '
        Me.lb_recibo.Location = New System.Drawing.Point(766, 480)
        Me.lb_recibo.Name = "lb_recibo"
        Me.lb_recibo.Size = New System.Drawing.Size(100, 18)
        Me.lb_recibo.Text = "Recibo"
        '
        'txt_recibo
        '
        Me.txt_recibo.Location = New System.Drawing.Point(766, 500)
        Me.txt_recibo.Name = "txt_recibo"
        Me.txt_recibo.Size = New System.Drawing.Size(100, 25)
        Me.txt_recibo.ReadOnly = True
        Me.txt_recibo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb_paypal
        '
        Me.lb_paypal.Location = New System.Drawing.Point(874, 480)
        Me.lb_paypal.Name = "lb_paypal"
        Me.lb_paypal.Size = New System.Drawing.Size(100, 18)
        Me.lb_paypal.Text = "PayPal"
        '
        'txt_paypal
        '
        Me.txt_paypal.Location = New System.Drawing.Point(874, 500)
        Me.txt_paypal.Name = "txt_paypal"
        Me.txt_paypal.Size = New System.Drawing.Size(100, 25)
        Me.txt_paypal.ReadOnly = True
        Me.txt_paypal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numero.HeaderText = "Nº"
        Me.numero.Name = "numero"
        Me.numero.Width = 40
        Me.numero.ReadOnly = True
        Me.numVenta.HeaderText = "Número"
        Me.numVenta.Name = "numVenta"
        Me.numVenta.Width = 70
        Me.numVenta.ReadOnly = True
        Me.numVenta.DataPropertyName = "numVenta"
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.Width = 80
        Me.fecha.ReadOnly = True
        Me.fecha.DataPropertyName = "fecha"
        Me.HoraVenta.HeaderText = "Hora"
        Me.HoraVenta.Name = "HoraVenta"
        Me.HoraVenta.Width = 60
        Me.HoraVenta.ReadOnly = True
        Me.HoraVenta.DataPropertyName = "HoraVenta"
        Me.datoscliente.HeaderText = "Cliente"
        Me.datoscliente.Name = "datoscliente"
        Me.datoscliente.Width = 150
        Me.datoscliente.ReadOnly = True
        Me.datoscliente.DataPropertyName = "datoscliente"
        Me.cliente.HeaderText = "Cód. cliente"
        Me.cliente.Name = "cliente"
        Me.cliente.Width = 60
        Me.cliente.ReadOnly = True
        Me.cliente.DataPropertyName = "cliente"
        Me.total.HeaderText = "Total"
        Me.total.Name = "total"
        Me.total.Width = 80
        Me.total.ReadOnly = True
        Me.total.DataPropertyName = "total"
        Me.Observacion.HeaderText = "Observación"
        Me.Observacion.Name = "Observacion"
        Me.Observacion.Width = 120
        Me.Observacion.ReadOnly = True
        Me.Observacion.DataPropertyName = "Observacion"
        Me.estado.HeaderText = "Estado"
        Me.estado.Name = "estado"
        Me.estado.Width = 80
        Me.estado.ReadOnly = True
        Me.estado.DataPropertyName = "estado"
        Me.Empleado.HeaderText = "Empleado"
        Me.Empleado.Name = "Empleado"
        Me.Empleado.Width = 100
        Me.Empleado.ReadOnly = True
        Me.Empleado.DataPropertyName = "Empleado"
        Me.Pasar_Factura.HeaderText = "Pasar a factura"
        Me.Pasar_Factura.Name = "Pasar_Factura"
        Me.Pasar_Factura.Width = 70
        Me.gridVentas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numero, Me.numVenta, Me.fecha, Me.HoraVenta, Me.datoscliente, Me.cliente, Me.total, Me.Observacion, Me.estado, Me.Empleado, Me.Pasar_Factura})
        ChartArea1.Name = "ChartArea1"
        Me.chartEstadisticas.ChartAreas.Add(ChartArea1)
        Series1.ChartArea = "ChartArea1"
        Series1.Color = System.Drawing.Color.SteelBlue
        Series1.Name = "VENTAS"
        Me.chartEstadisticas.Series.Add(Series1)
        Me.Panel3.Controls.Add(Me.txt_paypal)
        Me.Panel3.Controls.Add(Me.lb_paypal)
        Me.Panel3.Controls.Add(Me.txt_recibo)
        Me.Panel3.Controls.Add(Me.lb_recibo)
        Me.Panel3.Controls.Add(Me.txt_santander)
        Me.Panel3.Controls.Add(Me.lb_santander)
        Me.Panel3.Controls.Add(Me.txt_bankia)
        Me.Panel3.Controls.Add(Me.lb_bankia)
        Me.Panel3.Controls.Add(Me.txt_tarjetad)
        Me.Panel3.Controls.Add(Me.lb_tarjetad)
        Me.Panel3.Controls.Add(Me.txt_tarjetac)
        Me.Panel3.Controls.Add(Me.lb_tarjetac)
        Me.Panel3.Controls.Add(Me.txt_tarjetab)
        Me.Panel3.Controls.Add(Me.lb_tarjetab)
        Me.Panel3.Controls.Add(Me.txt_tarjetaa)
        Me.Panel3.Controls.Add(Me.lb_tarjetaa)
        Me.Panel3.Controls.Add(Me.TextBox1)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.txt_totalpago)
        Me.Panel3.Controls.Add(Me.lblTotal)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.txtTickets)
        Me.Panel3.Controls.Add(Me.lblTickets)
        Me.Panel3.Controls.Add(Me.txtPresupuestos)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.txtAlbaranes)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtFacturas)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.chartEstadisticas)
        Me.Panel3.Controls.Add(Me.gridVentas)
        Me.Panel3.Controls.Add(Me.cmdTickets)
        Me.Panel3.Controls.Add(Me.cmdPresupuesto)
        Me.Panel3.Controls.Add(Me.cmdAlbaranes)
        Me.Panel3.Controls.Add(Me.cmdFactura)
        Me.GroupBox1.Controls.Add(Me.cmdAceptarFecha)
        Me.GroupBox1.Controls.Add(Me.dtpHasta)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtpDesde)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmVentasDia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ventas del día"
        CType(Me.gridVentas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartEstadisticas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
