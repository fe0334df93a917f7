Namespace Inicio
Partial Public Class frmPrincipal
    ' El diseñador de este formulario no trae InitializeComponent: crea los controles que usa el código
    ' y los coloca por filas en sus paneles. Los botones llevan el texto de su nombre; las etiquetas, el
    ' que les pone el código al cargar. Los botones sin trabajo en el código quedan ocultos.
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        Me.Button1 = New Button() With {.Name = "Button1"}
        Me.Panel4 = New Panel() With {.Name = "Panel4"}
        Me.Label3 = New Label() With {.Name = "Label3"}
        Me.PictureBox2 = New PictureBox() With {.Name = "PictureBox2"}
        Me.Label11 = New Label() With {.Name = "Label11"}
        Me.Label13 = New Label() With {.Name = "Label13"}
        Me.Label14 = New Label() With {.Name = "Label14"}
        Me.Button2 = New Button() With {.Name = "Button2"}
        Me.Button3 = New Button() With {.Name = "Button3"}
        Me.Button4 = New Button() With {.Name = "Button4"}
        Me.cmdCompras = New Button() With {.Name = "cmdCompras"}
        Me.cmdStockFacturacion = New Button() With {.Name = "cmdStockFacturacion"}
        Me.cmdVentasFacturacion = New Button() With {.Name = "cmdVentasFacturacion"}
        Me.cmdVentas = New Button() With {.Name = "cmdVentas"}
        Me.cmdStock = New Button() With {.Name = "cmdStock"}
        Me.cmdInfoGratuita = New Button() With {.Name = "cmdInfoGratuita"}
        Me.DataGridView1 = New DataGridView() With {.Name = "DataGridView1"}
        Me.DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn5"}
        Me.DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn6"}
        Me.DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn7"}
        Me.DataGridViewTextBoxColumn8 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn8"}
        Me.Panel6 = New Panel() With {.Name = "Panel6"}
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn1"}
        Me.DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn2"}
        Me.DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn3"}
        Me.DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn() With {.Name = "DataGridViewTextBoxColumn4"}
        Me.Button5 = New Button() With {.Name = "Button5"}
        Me.cmdAyuda = New Button() With {.Name = "cmdAyuda"}
        Me.cmdTPV = New Button() With {.Name = "cmdTPV"}
        Me.Button6 = New Button() With {.Name = "Button6"}
        Me.lblIDAzure = New Label() With {.Name = "lblIDAzure"}
        Me.PromoFrame = New Panel() With {.Name = "PromoFrame"}
        Me.PictureBox5 = New PictureBox() With {.Name = "PictureBox5"}
        Me.Label16 = New Label() With {.Name = "Label16"}
        Me.lblComprados = New Label() With {.Name = "lblComprados"}
        Me.cmdComprarPromo = New Button() With {.Name = "cmdComprarPromo"}
        Me.lblHoras = New Label() With {.Name = "lblHoras"}
        Me.Label17 = New Label() With {.Name = "Label17"}
        Me.lblCodPromocion = New Label() With {.Name = "lblCodPromocion"}
        Me.Label19 = New Label() With {.Name = "Label19"}
        Me.lblDescuento = New Label() With {.Name = "lblDescuento"}
        Me.tmr_Promo_1 = New System.Windows.Forms.Timer(_components)
        Me.lblBanner = New Label() With {.Name = "lblBanner"}
        Me.TmrBanner = New System.Windows.Forms.Timer(_components)
        Me.cmdFacturaE = New Button() With {.Name = "cmdFacturaE"}
        Me.PanelGrati = New Panel() With {.Name = "PanelGrati"}
        Me.Label18 = New Label() With {.Name = "Label18"}
        Me.PictureBox3 = New PictureBox() With {.Name = "PictureBox3"}
        Me.Label20 = New Label() With {.Name = "Label20"}
        Me.Label21 = New Label() With {.Name = "Label21"}
        Me.Label22 = New Label() With {.Name = "Label22"}
        Me.bt_controlhorario = New Button() With {.Name = "bt_controlhorario"}
        Me.cmdCorreo = New Button() With {.Name = "cmdCorreo"}
        Me.cmdSMS = New Button() With {.Name = "cmdSMS"}
        Me.cmdWhatsApp = New Button() With {.Name = "cmdWhatsApp"}
        Me.cmdOrdenTrabajo = New Button() With {.Name = "cmdOrdenTrabajo"}
        Me.PicTalleres = New PictureBox() With {.Name = "PicTalleres"}
        Me.Panel1 = New Panel() With {.Name = "Panel1"}
        Me.lblTitulo = New Label() With {.Name = "lblTitulo"}
        Me.Panel2 = New Panel() With {.Name = "Panel2"}
        Me.Panel3 = New Panel() With {.Name = "Panel3"}
        Me.cmdListados = New Button() With {.Name = "cmdListados"}
        Me.cmdConfiguracion = New Button() With {.Name = "cmdConfiguracion"}
        Me.cmdGastos = New Button() With {.Name = "cmdGastos"}
        Me.cmdEstadisticas = New Button() With {.Name = "cmdEstadisticas"}
        Me.cmdMantenimiento = New Button() With {.Name = "cmdMantenimiento"}
        Me.Label4 = New Label() With {.Name = "Label4"}
        Me.cmdConectarEnRed = New Button() With {.Name = "cmdConectarEnRed"}
        Me.cmdCondicionesUso = New Button() With {.Name = "cmdCondicionesUso"}
        Me.cmdActivarLicencia = New Button() With {.Name = "cmdActivarLicencia"}
        Me.cmdTienda = New Button() With {.Name = "cmdTienda"}
        Me.cmdTipoLicencia = New Button() With {.Name = "cmdTipoLicencia"}
        Me.cmdAsistencia = New Button() With {.Name = "cmdAsistencia"}
        Me.Panel5 = New Panel() With {.Name = "Panel5"}
        Me.Label5 = New Label() With {.Name = "Label5"}
        Me.Label6 = New Label() With {.Name = "Label6"}
        Me.PictureBox1 = New PictureBox() With {.Name = "PictureBox1"}
        Me.Label7 = New Label() With {.Name = "Label7"}
        Me.Label8 = New Label() With {.Name = "Label8"}
        Me.cmdPasarBasica = New Button() With {.Name = "cmdPasarBasica"}
        Me.Button13 = New Button() With {.Name = "Button13"}
        Me.cmd_Salir = New Button() With {.Name = "cmd_Salir"}
        Me.GroupBox1 = New GroupBox() With {.Name = "GroupBox1"}
        Me.ct_FacturaPymes = New TextBox() With {.Name = "ct_FacturaPymes"}
        Me.frTipoLicencia = New Panel() With {.Name = "frTipoLicencia"}
        Me.gridTiposLicencia = New DataGridView() With {.Name = "gridTiposLicencia"}
        Me.Label10 = New Label() With {.Name = "Label10"}
        Me.Label9 = New Label() With {.Name = "Label9"}
        Me.cmdSalirTipoLicencia = New Button() With {.Name = "cmdSalirTipoLicencia"}
        Me.lblTipoLicencia = New Label() With {.Name = "lblTipoLicencia"}
        Me.Label2 = New Label() With {.Name = "Label2"}
        Me.Label12 = New Label() With {.Name = "Label12"}
        Me.cmdPasarBasicoInfo = New Button() With {.Name = "cmdPasarBasicoInfo"}
        Me.tmrResaltoTipoLicencia = New System.Windows.Forms.Timer(_components)
        Me.lblInfoLicencia = New Label() With {.Name = "lblInfoLicencia"}
        Me.lblGratuita = New Label() With {.Name = "lblGratuita"}
        Me.lblTerminal = New Label() With {.Name = "lblTerminal"}
        Me.cmdAgenda = New Button() With {.Name = "cmdAgenda"}
        Me.cmdClientes = New Button() With {.Name = "cmdClientes"}
        Me.lblNomUsuario = New Label() With {.Name = "lblNomUsuario"}
        Me.cmdNivelesAcceso = New Button() With {.Name = "cmdNivelesAcceso"}
        Me.Bandera = New PictureBox() With {.Name = "Bandera"}
        Me.frFacturacion = New Panel() With {.Name = "frFacturacion"}
        Me.Label15 = New Label() With {.Name = "Label15"}
        Me.Label1 = New Label() With {.Name = "Label1"}
        Me.cmdVentas.Text = "Ventas"
        Me.cmdTPV.Text = "TPV"
        Me.cmdClientes.Text = "Clientes"
        Me.cmdStock.Text = "Stock"
        Me.cmdStockFacturacion.Text = "Stock"
        Me.cmdConfiguracion.Text = "Configuración"
        Me.cmdMantenimiento.Text = "Mantenimiento"
        Me.cmdListados.Text = "Listados"
        Me.cmdEstadisticas.Text = "Estadísticas"
        Me.cmdGastos.Text = "Gastos"
        Me.cmdAgenda.Text = "Agenda"
        Me.cmdAsistencia.Text = "Asistencia"
        Me.cmdSMS.Text = "SMS"
        Me.cmdCorreo.Text = "Correo"
        Me.cmdWhatsApp.Text = "WhatsApp"
        Me.bt_controlhorario.Text = "Control horario"
        Me.cmdFacturaE.Text = "Factura electrónica"
        Me.cmdNivelesAcceso.Text = "Niveles de acceso"
        Me.cmdActivarLicencia.Text = "Activar licencia"
        Me.cmdCondicionesUso.Text = "Condiciones de uso"
        Me.cmdConectarEnRed.Text = "Conectar en red"
        Me.cmdTienda.Text = "Tienda"
        Me.cmdTipoLicencia.Text = "Tipo de licencia"
        Me.cmdPasarBasica.Text = "Pasar a básica"
        Me.cmdPasarBasicoInfo.Text = "Pasar a básica"
        Me.cmdInfoGratuita.Text = "Versión gratuita"
        Me.cmdAyuda.Text = "Novedades"
        Me.Button13.Text = "Acerca de"
        Me.cmd_Salir.Text = "Salir"
        Me.cmdSalirTipoLicencia.Text = "Salir"
        Me.cmdComprarPromo.Text = "Comprar"
        Me.GroupBox1.Text = "Facturas"
        Me.Button1.Visible = False
        Me.Button2.Visible = False
        Me.Button3.Visible = False
        Me.Button4.Visible = False
        Me.Button5.Visible = False
        Me.Button6.Visible = False
        Me.cmdCompras.Visible = False
        Me.cmdVentasFacturacion.Visible = False
        Me.cmdOrdenTrabajo.Visible = False
        Me.tmrResaltoTipoLicencia.Interval = 500
        Me.tmr_Promo_1.Interval = 1000
        Me.TmrBanner.Interval = 200
        Me.gridTiposLicencia.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8})
        Me.DataGridView1.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.gridTiposLicencia.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToAddRows = False
        Me.gridTiposLicencia.Size = New Size(760, 330)
        Me.DataGridView1.Size = New Size(760, 60)
        Me.Panel1.SetBounds(0, 0, 1000, 90)
        Me.Panel3.SetBounds(0, 90, 1000, 420)
        Me.Panel2.SetBounds(0, 510, 1000, 190)
        Me.frTipoLicencia.SetBounds(0, 90, 1000, 420)
        Me.frTipoLicencia.Visible = False
        Me.Panel4.Size = New Size(300, 150)
        Me.Panel6.Size = New Size(300, 150)
        Me.Panel5.Size = New Size(300, 150)
        Me.PanelGrati.Size = New Size(300, 150)
        Me.PromoFrame.Size = New Size(300, 150)
        Me.frFacturacion.Size = New Size(300, 150)
        Me.GroupBox1.Size = New Size(150, 60)
        Me.PromoFrame.Visible = False
        Me.lblBanner.Visible = False
        Colocar(Me.GroupBox1, {Me.ct_FacturaPymes})
        Colocar(Me.Panel4, {Me.Label3, Me.PictureBox2})
        Colocar(Me.Panel6, {Me.Label11, Me.Label13, Me.Label14})
        Colocar(Me.Panel5, {Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.PictureBox1, Me.PicTalleres})
        Colocar(Me.PanelGrati, {Me.Label18, Me.Label20, Me.Label21, Me.Label22, Me.PictureBox3})
        Colocar(Me.PromoFrame, {Me.PictureBox5, Me.Label16, Me.lblComprados, Me.Label17, Me.lblHoras, Me.Label19, Me.lblCodPromocion, Me.lblDescuento, Me.cmdComprarPromo})
        Colocar(Me.frFacturacion, {Me.Label15, Me.Label1})
        Colocar(Me.frTipoLicencia, {Me.Label9, Me.Label10, Me.gridTiposLicencia, Me.DataGridView1, Me.cmdSalirTipoLicencia})
        Colocar(Me.Panel1, {Me.lblTitulo, Me.Label4, Me.lblBanner, Me.lblIDAzure, Me.lblTerminal, Me.Bandera, Me.lblNomUsuario, Me.cmdNivelesAcceso, Me.cmd_Salir})
        Colocar(Me.Panel3, {Me.cmdStockFacturacion, Me.cmdVentas, Me.cmdStock, Me.cmdInfoGratuita, Me.cmdAyuda, Me.cmdTPV, Me.cmdFacturaE, Me.bt_controlhorario, Me.cmdCorreo, Me.cmdSMS, Me.cmdWhatsApp, Me.cmdListados, Me.cmdConfiguracion, Me.cmdGastos, Me.cmdEstadisticas, Me.cmdMantenimiento, Me.cmdConectarEnRed, Me.cmdCondicionesUso, Me.cmdActivarLicencia, Me.cmdTienda, Me.cmdAsistencia, Me.Button13, Me.GroupBox1, Me.cmdAgenda, Me.cmdClientes, Me.Button1, Me.Button2, Me.Button3, Me.Button4, Me.Button5, Me.Button6, Me.cmdCompras, Me.cmdVentasFacturacion, Me.cmdOrdenTrabajo})
        Colocar(Me.Panel2, {Me.lblTipoLicencia, Me.cmdTipoLicencia, Me.lblInfoLicencia, Me.lblGratuita, Me.Label2, Me.Label12, Me.cmdPasarBasica, Me.cmdPasarBasicoInfo, Me.Panel4, Me.Panel6, Me.Panel5, Me.PanelGrati, Me.PromoFrame, Me.frFacturacion})
        Me.Controls.AddRange(New Control() {Me.frTipoLicencia, Me.Panel1, Me.Panel3, Me.Panel2})
        Me.ClientSize = New Size(1000, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmPrincipal"
    End Sub

    ''' <summary>Añade los controles al contenedor y los coloca por filas, de izquierda a derecha.</summary>
    Friend Shared Sub Colocar(ByVal contenedor As Control, ByVal controles As Control())
        ' Positions start at a 6-pixel margin, and alto holds the tallest control of the current
        ' row so the next row starts below it.
        Dim x As Integer = 6, y As Integer = 6, alto As Integer = 0
        For Each c As Control In controles
            If TypeOf c Is Button Then
                ' Buttons, labels, text boxes and picture boxes get fixed sizes; other types keep
                ' the size they already have.
                c.Size = New Size(150, 60)
            ElseIf TypeOf c Is Label OrElse TypeOf c Is TextBox Then
                c.Size = New Size(150, 24)
            ElseIf TypeOf c Is PictureBox Then
                c.Size = New Size(60, 60)
            End If
            ' This wraps when the control would overflow. In a 300-wide panel a second button
            ' needs 162+150=312 pixels and so moves down. The x > 6 test stops a control wider
            ' than the container from wrapping on an empty row.
            If x + c.Width > contenedor.Width AndAlso x > 6 Then
                x = 6 : y += alto + 6 : alto = 0
            End If
            c.Location = New Point(x, y)
            x += c.Width + 6 : alto = Math.Max(alto, c.Height)
            contenedor.Controls.Add(c)
        Next
    End Sub
End Class
End Namespace
