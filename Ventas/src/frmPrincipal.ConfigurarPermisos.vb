' Sets up the sales main form's document panels according to the current employee's permissions
' and places them over a shared layout area. Each frame's visibility comes from its permission
' code, and its colour, position and size are copied from Panel6 and then shrunk and shifted by
' tamañoBorde. Several frames are positioned from the already adjusted coordinates of earlier
' ones, so the order of the blocks matters. The form also adapts the receipt buttons' captions to
' the fiscal-reporting mode and business type. It opens the returns history, and opens the
' delivery-note frame only after a button-level permission check.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports ImpresionVentas
Imports FacturacionElectronicaPV
Imports Comprobaciones
Imports FormasPago
Imports Caja
Imports Aseguradoras


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Dim inicializado As Boolean
    ''' <summary>
    ''' Shared database connection, passed to sinUsuarioActivo and to the returns history form; it
    ''' must be assigned before ConfigurarPermisos or the button handlers run.
    ''' </summary>
    Dim conn As ConexionBD.ConexionBD
    ''' <summary>
    ''' The same field is referred to as Utl further down, since Visual Basic names are
    ''' case-insensitive.
    ''' </summary>
    Dim utl As Utilidades.Utilidades1

    Private Sub ConfigurarPermisos()

        '### PRESUPUESTOS ###
        frPresupuestos.Visible = CBool(permiso(codigosPermiso.CONSULTAR_PRESUPUESTOS))
        ' Panel6 acts as a template: each frame copies its colour, position and size, then gives
        ' up tamañoBorde on each dimension. For example, with Panel6 at (10,20) sized 300x200 and
        ' tamañoBorde 5, the frame ends at (15,25) sized 295x195.
        frPresupuestos.BackColor = Panel6.BackColor
        frPresupuestos.Location = Panel6.Location
        frPresupuestos.Size = Panel6.Size
        ' Width and Height are reduced before Left and Top are moved, so the frame shifts inward
        ' without growing past Panel6's right and bottom edges.
        frPresupuestos.Width = frPresupuestos.Width - Me.tamañoBorde
        frPresupuestos.Height = frPresupuestos.Height - Me.tamañoBorde
        frPresupuestos.Left = frPresupuestos.Left + Me.tamañoBorde
        frPresupuestos.Top = frPresupuestos.Top + Me.tamañoBorde

        '### FACTURAS ###
        frFacturas.Visible = CBool(permiso(codigosPermiso.CONSULTAR_FACTURAS))
        frFacturas.BackColor = Panel6.BackColor
        frFacturas.Location = Panel6.Location
        frFacturas.Size = Panel6.Size
        frFacturas.Width = frFacturas.Width - Me.tamañoBorde
        frFacturas.Height = frFacturas.Height - Me.tamañoBorde
        frFacturas.Left = frFacturas.Left + Me.tamañoBorde
        frFacturas.Top = frFacturas.Top + Me.tamañoBorde

        '### ALBARANES ###
        frAlbaranes.Visible = CBool(permiso(codigosPermiso.CONSULTAR_ALBARANES))
        frAlbaranes.BackColor = Panel6.BackColor
        frAlbaranes.Location = Panel6.Location
        frAlbaranes.Size = Panel6.Size
        frAlbaranes.Width = frAlbaranes.Width - Me.tamañoBorde
        frAlbaranes.Height = frAlbaranes.Height - Me.tamañoBorde
        frAlbaranes.Left = frAlbaranes.Left + Me.tamañoBorde
        frAlbaranes.Top = frAlbaranes.Top + Me.tamañoBorde

        '### BOLETAS ###
        frBoletas.Visible = CBool(permiso(codigosPermiso.CONSULTAR_BOLETAS))
        frBoletas.BackColor = Panel6.BackColor
        frBoletas.Location = Panel6.Location
        frBoletas.Size = Panel6.Size
        frBoletas.Width = frBoletas.Width - Me.tamañoBorde
        frBoletas.Height = frBoletas.Height - Me.tamañoBorde
        frBoletas.Left = frBoletas.Left + Me.tamañoBorde
        frBoletas.Top = frBoletas.Top + Me.tamañoBorde

        '### DEVOLUCIONES ###
        frDevoluciones.Visible = CBool(permiso(codigosPermiso.CONSULTAR_ABONOS))
        frDevoluciones.BackColor = Panel6.BackColor
        ' Built from frames that are already offset, so the border shift stacks up. With the
        ' example above, frPresupuestos.Left 15 and frFacturas.Top 25 give (20,30) after the extra
        ' tamañoBorde. The frames it depends on must be set up first.
        frDevoluciones.Location = New Point(frPresupuestos.Left, frFacturas.Top)
        frDevoluciones.Size = Panel6.Size
        frDevoluciones.Width = frDevoluciones.Width - Me.tamañoBorde
        frDevoluciones.Height = frDevoluciones.Height - Me.tamañoBorde
        frDevoluciones.Left = frDevoluciones.Left + Me.tamañoBorde
        frDevoluciones.Top = frDevoluciones.Top + Me.tamañoBorde

        '### DEVOLUCIONES DE ALBARAN ###
        frDevolucionAlbaranes.Visible = CBool(permiso(codigosPermiso.CONSULTAR_DEVOLUCIONES_ALBARAN))
        frDevolucionAlbaranes.BackColor = Panel6.BackColor
        ' Depends on frDevoluciones being positioned first. Each frame in this chain adds one more
        ' tamañoBorde to the horizontal offset.
        frDevolucionAlbaranes.Location = New Point(frDevoluciones.Left, frPresupuestos.Top)
        frDevolucionAlbaranes.Size = Panel6.Size
        frDevolucionAlbaranes.Width = frDevolucionAlbaranes.Width - Me.tamañoBorde
        frDevolucionAlbaranes.Height = frDevolucionAlbaranes.Height - Me.tamañoBorde
        frDevolucionAlbaranes.Left = frDevolucionAlbaranes.Left + Me.tamañoBorde
        frDevolucionAlbaranes.Top = frDevolucionAlbaranes.Top + Me.tamañoBorde

        '### COBRO DE FACTURAS (Y ALBARANES SIN FACTURA) ####
        frCobroFacturas.Visible = CBool(permiso(codigosPermiso.COBRAR_FACTURAS))
        frCobroFacturas.BackColor = Panel6.BackColor
        ' Takes its column from frDevoluciones and its row from frAlbaranes, so both blocks must
        ' come before this one.
        frCobroFacturas.Location = New Point(frDevoluciones.Left, frAlbaranes.Top)
        frCobroFacturas.Size = Panel6.Size
        frCobroFacturas.Width = frCobroFacturas.Width - Me.tamañoBorde
        frCobroFacturas.Height = frCobroFacturas.Height - Me.tamañoBorde
        frCobroFacturas.Left = frCobroFacturas.Left + Me.tamañoBorde
        frCobroFacturas.Top = frCobroFacturas.Top + Me.tamañoBorde

        '### COBRO DE ALBARANES SIN FACTURA ###
        frCobroAlbaranes.Visible = CBool(permiso(codigosPermiso.COBRAR_ALBARANES))
        frCobroAlbaranes.BackColor = Panel6.BackColor
        ' Chained from frDevolucionAlbaranes; moving that block below this one would place this
        ' frame from stale coordinates.
        frCobroAlbaranes.Location = New Point(frDevolucionAlbaranes.Left, frFacturas.Top)
        frCobroAlbaranes.Size = Panel6.Size
        frCobroAlbaranes.Width = frCobroAlbaranes.Width - Me.tamañoBorde
        frCobroAlbaranes.Height = frCobroAlbaranes.Height - Me.tamañoBorde
        frCobroAlbaranes.Left = frCobroAlbaranes.Left + Me.tamañoBorde
        frCobroAlbaranes.Top = frCobroAlbaranes.Top + Me.tamañoBorde

        '### REMESAS ####
        frRemesas.Visible = CBool(permiso(codigosPermiso.CONSULTAR_REMESAS))
        frRemesas.BackColor = Panel6.BackColor
        ' The last link of the chain that starts at frPresupuestos through frDevoluciones and
        ' frCobroFacturas.
        frRemesas.Location = New Point(frCobroFacturas.Left, frFacturas.Top)
        frRemesas.Size = Panel6.Size
        frRemesas.Width = frRemesas.Width - Me.tamañoBorde
        frRemesas.Height = frRemesas.Height - Me.tamañoBorde
        frRemesas.Left = frRemesas.Left + Me.tamañoBorde
        frRemesas.Top = frRemesas.Top + Me.tamañoBorde

        '### REMESAS DE ALBARANES ####
        frRemesasAlbaranes.Visible = CBool(permiso(codigosPermiso.CONSULTAR_REMESAS_ALBARANES))
        frRemesasAlbaranes.BackColor = Panel6.BackColor
        ' Chained from frCobroAlbaranes, which must already be positioned.
        frRemesasAlbaranes.Location = New Point(frCobroAlbaranes.Left, frFacturas.Top)
        frRemesasAlbaranes.Size = Panel6.Size
        frRemesasAlbaranes.Width = frRemesasAlbaranes.Width - Me.tamañoBorde
        frRemesasAlbaranes.Height = frRemesasAlbaranes.Height - Me.tamañoBorde
        frRemesasAlbaranes.Left = frRemesasAlbaranes.Left + Me.tamañoBorde
        frRemesasAlbaranes.Top = frRemesasAlbaranes.Top + Me.tamañoBorde

        '### REIMPRIMIR ####
        frReimprimir.Visible = CBool(permiso(codigosPermiso.REIMPRIMIR_FACTURAS))
        frReimprimir.BackColor = Panel6.BackColor
        frReimprimir.Location = Panel6.Location
        frReimprimir.Size = Panel6.Size
        frReimprimir.Width = frReimprimir.Width - Me.tamañoBorde
        frReimprimir.Height = frReimprimir.Height - Me.tamañoBorde
        frReimprimir.Left = frReimprimir.Left + Me.tamañoBorde
        frReimprimir.Top = frReimprimir.Top + Me.tamañoBorde

        '### BOLETAS ###
        '### LA ENTRADA DE BOLETAS ES VISIBLE SI LOS PERMISOS DE VER BOLETAS O DE VENTAS SIN USUARIO ESTÁN ACTIVOS ###

        Dim mostrarBoleta As Boolean = permiso(codigosPermiso.CONSULTAR_BOLETAS) Or sinUsuarioActivo(conn)
        ' Or does not short-circuit, so sinUsuarioActivo(conn) is evaluated even when the receipts
        ' permission is granted. This is why conn must already be valid here.
        cmdBoletas.Visible = mostrarBoleta

        '### SE CAMBIA EL TEXTO DE LAS BOLETAS PARA QUE SE MUESTREN COMO FACTURAS SIMPLIFICADAS 
        'SI ESTÁ ACTIVADO EL VERIFACTU Y SU OPCIÓN PARA QUE MODIFIQUE LAS BOLETAS A FACTURAS SIMPLIFICADAS
        If VeriFactuActivado Or TicketbaiActivado Then
            ' Both sides of the Or sit inside the VeriFactu/Ticketbai check. Hospitality needs
            ' cambiarBoletasFacSimp equal to -1, while the clothing-store environment always gets
            ' the new captions.
            If (EntornoTrabajo = EntornosTrabajo.Hosteleria AndAlso cambiarBoletasFacSimp = -1) Or
                EntornoTrabajo = EntornosTrabajo.TiendaRopa Then

                ' Captions come from translation codes. When the conditions fail, the buttons keep
                ' the text they already had.
                cmdBoletas.Text = Traduccion.GetTränslatiön(59603)
                cmdDevBoletas.Text = Traduccion.GetTränslatiön(131026)
                cmdHistoricoBoletas.Text = Traduccion.GetTränslatiön(131085)
                cmdNuevaBoleta.Text = Traduccion.GetTränslatiön(59618)

            End If

        End If

        '### ALINEADO DEL BOTON DE ENTRADA A CLIENTES
        If cmdBoletas.Visible = True Then cmdClientes.Width = (cmdBoletas.Left + cmdBoletas.Width) - cmdClientes.Left

        ' Runs after the visibility decision above, so the reprint-receipts button is shown
        ' exactly when the receipts entry button is.
        cmdReimpresionBoletas.Visible = cmdBoletas.Visible

    End Sub

    Private Sub cmdHistoricoDevoluciones_Click(sender As Object, e As EventArgs) Handles cmdHistoricoDevoluciones.Click

        ' The form is obtained through its Instance method, not New, and receives the connection,
        ' utilities, current employee and a translated title. Show opens it without blocking the
        ' main form.
        Dim frm As frmHistoricoDevoluciones = frmHistoricoDevoluciones.Instance(conn, Utl, Principal.EmpleadoActual, Traduccion.GetTränslatiön(7096))
        frm.Show()

    End Sub

    Private Sub cmdAlbaranes_Click(sender As Object, e As EventArgs) Handles cmdAlbaranes.Click

        ' The button name is read late-bound from sender. The frame is only ever made visible
        ' here, never hidden, and only when ComprobarPermisoBoton returns True.
        If ComprobarPermisoBoton(sender.name) Then frAlbaranes.Visible = True

    End Sub

End Class
