Partial Class fmVentasAnuales
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblAnyo = New System.Windows.Forms.Label()
        Me.cbAnyo = New System.Windows.Forms.ComboBox()
        Me.cmdActualizarAño = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbMeses = New System.Windows.Forms.ComboBox()
        Me.cmdActualizarMensual = New System.Windows.Forms.Button()
        Me.lblInfoActualizar = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gridFacturas = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gridAlbaranes = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gridPresupuestos = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gridFacturasMes = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gridAlbaranesMes = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gridPresupuestosMes = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalFacturas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalAlbaranes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalPresupuestos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.gridFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAlbaranes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPresupuestos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridFacturasMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAlbaranesMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPresupuestosMes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.lblTitulo.Text = "Ventas anuales"
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(0, 650)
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
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(164, 3)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(104, 45)
        Me.cmdImprimir.Text = "Imprimir"
        '
        'cmdSalir
        '
        Me.cmdSalir.Location = New System.Drawing.Point(273, 3)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(104, 45)
        Me.cmdSalir.Text = "Salir"
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(0, 50)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1000, 600)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.AutoScroll = True
        '
        'lblAnyo
        '
        Me.lblAnyo.Location = New System.Drawing.Point(10, 12)
        Me.lblAnyo.Name = "lblAnyo"
        Me.lblAnyo.Size = New System.Drawing.Size(50, 20)
        Me.lblAnyo.Text = "Año"
        '
        'cbAnyo
        '
        Me.cbAnyo.Location = New System.Drawing.Point(60, 8)
        Me.cbAnyo.Name = "cbAnyo"
        Me.cbAnyo.Size = New System.Drawing.Size(100, 25)
        Me.cbAnyo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdActualizarAño
        '
        Me.cmdActualizarAño.Location = New System.Drawing.Point(170, 5)
        Me.cmdActualizarAño.Name = "cmdActualizarAño"
        Me.cmdActualizarAño.Size = New System.Drawing.Size(110, 30)
        Me.cmdActualizarAño.Text = "Actualizar"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(500, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 20)
        Me.Label7.Text = "Mes"
        '
        'cbMeses
        '
        Me.cbMeses.Location = New System.Drawing.Point(550, 8)
        Me.cbMeses.Name = "cbMeses"
        Me.cbMeses.Size = New System.Drawing.Size(130, 25)
        Me.cbMeses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdActualizarMensual
        '
        Me.cmdActualizarMensual.Location = New System.Drawing.Point(690, 5)
        Me.cmdActualizarMensual.Name = "cmdActualizarMensual"
        Me.cmdActualizarMensual.Size = New System.Drawing.Size(110, 30)
        Me.cmdActualizarMensual.Text = "Actualizar"
        '
        'lblInfoActualizar
        '
        Me.lblInfoActualizar.Location = New System.Drawing.Point(810, 12)
        Me.lblInfoActualizar.Name = "lblInfoActualizar"
        Me.lblInfoActualizar.Size = New System.Drawing.Size(180, 20)
        Me.lblInfoActualizar.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(300, 20)
        Me.Label3.Text = "Facturas"
        '
        'gridFacturas
        '
        Me.gridFacturas.Location = New System.Drawing.Point(10, 67)
        Me.gridFacturas.Name = "gridFacturas"
        Me.gridFacturas.Size = New System.Drawing.Size(975, 60)
        Me.gridFacturas.AllowUserToAddRows = False
        Me.gridFacturas.ReadOnly = True
        Me.gridFacturas.RowHeadersVisible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 20)
        Me.Label1.Text = "Albaranes"
        '
        'gridAlbaranes
        '
        Me.gridAlbaranes.Location = New System.Drawing.Point(10, 159)
        Me.gridAlbaranes.Name = "gridAlbaranes"
        Me.gridAlbaranes.Size = New System.Drawing.Size(975, 60)
        Me.gridAlbaranes.AllowUserToAddRows = False
        Me.gridAlbaranes.ReadOnly = True
        Me.gridAlbaranes.RowHeadersVisible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 229)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 20)
        Me.Label2.Text = "Presupuestos"
        '
        'gridPresupuestos
        '
        Me.gridPresupuestos.Location = New System.Drawing.Point(10, 251)
        Me.gridPresupuestos.Name = "gridPresupuestos"
        Me.gridPresupuestos.Size = New System.Drawing.Size(975, 60)
        Me.gridPresupuestos.AllowUserToAddRows = False
        Me.gridPresupuestos.ReadOnly = True
        Me.gridPresupuestos.RowHeadersVisible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 321)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(300, 20)
        Me.Label4.Text = "Facturas del mes"
        '
        'gridFacturasMes
        '
        Me.gridFacturasMes.Location = New System.Drawing.Point(10, 343)
        Me.gridFacturasMes.Name = "gridFacturasMes"
        Me.gridFacturasMes.Size = New System.Drawing.Size(975, 60)
        Me.gridFacturasMes.AllowUserToAddRows = False
        Me.gridFacturasMes.ReadOnly = True
        Me.gridFacturasMes.RowHeadersVisible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 413)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(300, 20)
        Me.Label6.Text = "Albaranes del mes"
        '
        'gridAlbaranesMes
        '
        Me.gridAlbaranesMes.Location = New System.Drawing.Point(10, 435)
        Me.gridAlbaranesMes.Name = "gridAlbaranesMes"
        Me.gridAlbaranesMes.Size = New System.Drawing.Size(975, 60)
        Me.gridAlbaranesMes.AllowUserToAddRows = False
        Me.gridAlbaranesMes.ReadOnly = True
        Me.gridAlbaranesMes.RowHeadersVisible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 505)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(300, 20)
        Me.Label5.Text = "Presupuestos del mes"
        '
        'gridPresupuestosMes
        '
        Me.gridPresupuestosMes.Location = New System.Drawing.Point(10, 527)
        Me.gridPresupuestosMes.Name = "gridPresupuestosMes"
        Me.gridPresupuestosMes.Size = New System.Drawing.Size(975, 60)
        Me.gridPresupuestosMes.AllowUserToAddRows = False
        Me.gridPresupuestosMes.ReadOnly = True
        Me.gridPresupuestosMes.RowHeadersVisible = False
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 72
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 72
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 72
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 72
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 72
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 72
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 72
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Width = 72
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 72
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 72
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 72
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 72
        Me.TotalFacturas.Name = "TotalFacturas"
        Me.TotalFacturas.Width = 72
        Me.gridFacturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.TotalFacturas})
        Me.M1.Name = "M1"
        Me.M1.Width = 72
        Me.M2.Name = "M2"
        Me.M2.Width = 72
        Me.M3.Name = "M3"
        Me.M3.Width = 72
        Me.M4.Name = "M4"
        Me.M4.Width = 72
        Me.M5.Name = "M5"
        Me.M5.Width = 72
        Me.M6.Name = "M6"
        Me.M6.Width = 72
        Me.M7.Name = "M7"
        Me.M7.Width = 72
        Me.M8.Name = "M8"
        Me.M8.Width = 72
        Me.M9.Name = "M9"
        Me.M9.Width = 72
        Me.M10.Name = "M10"
        Me.M10.Width = 72
        Me.M11.Name = "M11"
        Me.M11.Width = 72
        Me.M12.Name = "M12"
        Me.M12.Width = 72
        Me.TotalAlbaranes.Name = "TotalAlbaranes"
        Me.TotalAlbaranes.Width = 72
        Me.gridAlbaranes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.M1, Me.M2, Me.M3, Me.M4, Me.M5, Me.M6, Me.M7, Me.M8, Me.M9, Me.M10, Me.M11, Me.M12, Me.TotalAlbaranes})
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 72
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 72
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 72
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 72
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 72
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 72
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 72
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 72
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 72
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 72
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 72
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 72
        Me.totalPresupuestos.Name = "totalPresupuestos"
        Me.totalPresupuestos.Width = 72
        Me.gridPresupuestos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.totalPresupuestos})
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 72
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Width = 72
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 72
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Width = 72
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Width = 72
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.Width = 72
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.Width = 72
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.Width = 72
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.Width = 72
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.Width = 72
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.Width = 72
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.Width = 72
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.Width = 72
        Me.gridFacturasMes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37})
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.Width = 72
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.Width = 72
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.Width = 72
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.Width = 72
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.Width = 72
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.Width = 72
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.Width = 72
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.Width = 72
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.Width = 72
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.Width = 72
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.Width = 72
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.Width = 72
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.Width = 72
        Me.gridAlbaranesMes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63})
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.Width = 72
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.Width = 72
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.Width = 72
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.Width = 72
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.Width = 72
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.Width = 72
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.Width = 72
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Width = 72
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.Width = 72
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.Width = 72
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.Width = 72
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.Width = 72
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.Width = 72
        Me.gridPresupuestosMes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50})
        Me.Panel3.Controls.Add(Me.gridPresupuestosMes)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.gridAlbaranesMes)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.gridFacturasMes)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.gridPresupuestos)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.gridAlbaranes)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.gridFacturas)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.lblInfoActualizar)
        Me.Panel3.Controls.Add(Me.cmdActualizarMensual)
        Me.Panel3.Controls.Add(Me.cbMeses)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.cmdActualizarAño)
        Me.Panel3.Controls.Add(Me.cbAnyo)
        Me.Panel3.Controls.Add(Me.lblAnyo)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdImprimir)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "fmVentasAnuales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ventas anuales"
        CType(Me.gridFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAlbaranes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPresupuestos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridFacturasMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAlbaranesMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPresupuestosMes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
