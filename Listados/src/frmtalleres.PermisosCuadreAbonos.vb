Imports ConexionBD
Imports Utilidades
Imports System.Drawing
Imports Comprobaciones.Comprobaciones
Imports Microsoft.Reporting.WinForms

Partial Public Class frmtalleres
  Inherits System.Windows.Forms.Form

  Private permisos As PermisosEmpleado.PermisosEmpleado
  Private bloquearMenu As Boolean
  Private utiles As Utilidades1
  Private BaseDatos As ConexionBD.ConexionBD

#Region "METODOS PRIVADOS"

  ''' <summary>
  ''' Access is allowed unless a restriction matching code 715, this form's name and the button
  ''' name is in the employee's list. A missing permission object or list allows access. On denial
  ''' the notice is shown modally before False is returned.
  ''' </summary>
  Private Function pComprobarPermisos(ByVal nombreBoton As String) As Boolean
    Dim permitir As Boolean = True
    If permisos IsNot Nothing Then
      If permisos.ListaRestricciones IsNot Nothing Then
        Dim restriccion As New PermisosEmpleado.Permisos(715, Me.Name, nombreBoton)
        ' Whether an entry matches depends on how Permisos compares its instances.
        If permisos.ListaRestricciones.Contains(restriccion) Then
          Dim aviso As New Avisos.frmPermisoDenegado(bloquearMenu)
          aviso.ShowDialog()
          permitir = False
        End If
      End If
    End If
    Return permitir
  End Function

#End Region


  ''' <summary>
  ''' The sender's Tag picks the sale type: "V" gives sales, "A" or "1" gives credit notes, and
  ''' any other tag keeps the default "V". The same Tag is also passed on as the button name for
  ''' the permission check.
  ''' </summary>
  Private Sub cmdCuadreXFormas_Click(sender As Object, e As EventArgs) Handles cmdEstadoFacturas.Click
    Dim tipoVenta As String = "V"
    Select Case sender.Tag
      Case "V"
        'ventas
        tipoVenta = "V"
      Case "A", "1"
        'abonos
        tipoVenta = "A"
    End Select
    If pComprobarPermisos(sender.Tag) Then
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, False, False)
      If fechas.ShowDialog = DialogResult.OK Then


        ' The report fields are set before Start so the worker thread reads the chosen range.
        Me.listado = New GenerarListado(Me.BaseDatos)
        Me.listado.desde = fechas.desde
        Me.listado.hasta = fechas.hasta
        Me.listado.tipoVenta = tipoVenta

        Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoFacturasXEstadoPago)
        Me.hilo.Start()

        'aquí abrimos el formulario modal indicando que está trabajando...
        FormEsperar(True)

        ' IsAlive is read before DoEvents. The loop therefore exits after the first pass that
        ' sees the thread finished, and the wait form is closed exactly once.
        Dim enProceso As Boolean = True
        'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
        Do
          enProceso = Me.hilo.IsAlive
          Application.DoEvents()
          If enProceso = False Then
            'si ha terminado el hilo...
            FormEsperar(False)
          End If
        Loop While enProceso = True

        ' This only runs once the thread has ended, so the report reads a finished result.
        impresion("Facturas por Estado de Pago", "")
      End If
    End If
  End Sub


  Private Sub cmdAbonosTalleres_Click(sender As Object, e As EventArgs) Handles cmdAbonos.Click
    If pComprobarPermisos(sender.Tag) Then
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, False, False)
      If fechas.ShowDialog = DialogResult.OK Then

        Me.listado = New GenerarListado(Me.BaseDatos)
        Me.listado.desde = fechas.desde
        Me.listado.hasta = fechas.hasta

        Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoAbonosTalleres)
        Me.hilo.Start()

        'aquí abrimos el formulario modal indicando que está trabajando...
        FormEsperar(True)

        Dim enProceso As Boolean = True
        'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
        Do
          enProceso = Me.hilo.IsAlive
          Application.DoEvents()
          If enProceso = False Then
            'si ha terminado el hilo...
            FormEsperar(False)
          End If
        Loop While enProceso = True

        impresion("Informe de detallado de Abonos", "")
      End If
    End If
  End Sub


  Private Sub cmdBeneficiosAgrupados_Click(sender As Object, e As EventArgs) Handles cmdBeneficiosXProductos.Click
    If pComprobarPermisos(sender.Tag) Then
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, False, False)
      If fechas.ShowDialog = DialogResult.OK Then
        ' The product filter is asked for only after the date range is accepted. Cancelling
        ' either dialog skips the report.
        Dim filtro As New frmFiltroProductos(Me.BaseDatos, utiles)
        If filtro.ShowDialog = DialogResult.OK Then
          Me.listado = New GenerarListado(Me.BaseDatos)

          Me.listado.codFiltroProveedor = filtro.codProveedor
          Me.listado.codFiltroSeccion = filtro.codSeccion
          Me.listado.desde = fechas.desde
          Me.listado.hasta = fechas.hasta

          Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoBeneficiosXProductos)
          Me.hilo.Start()

          'aquí abrimos el formulario modal indicando que está trabajando...
          FormEsperar(True)

          Dim enProceso As Boolean = True
          'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
          Do
            enProceso = Me.hilo.IsAlive
            Application.DoEvents()
            If enProceso = False Then
              'si ha terminado el hilo...
              FormEsperar(False)
            End If
          Loop While enProceso = True

          impresion("Informe de Facturas por seccion y proveedor", "")
        End If
      End If
    End If
  End Sub


  Private Sub cmdProductosNoVendidos_Click(sender As Object, e As EventArgs) Handles cmdProductosNoVendidos.Click
    If pComprobarPermisos(sender.Tag) Then
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, False, False)
      If fechas.ShowDialog = DialogResult.OK Then

        Me.listado = New GenerarListado(Me.BaseDatos)
        Me.listado.desde = fechas.desde
        Me.listado.hasta = fechas.hasta

        Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoProductosNoVendidos)
        Me.hilo.Start()

        'aquí abrimos el formulario modal indicando que está trabajando...
        FormEsperar(True)

        Dim enProceso As Boolean = True
        'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
        Do
          enProceso = Me.hilo.IsAlive
          Application.DoEvents()
          If enProceso = False Then
            'si ha terminado el hilo...
            FormEsperar(False)
          End If
        Loop While enProceso = True

        'como el listado está como gráfico lo abrimos en un formulario
        Dim informe As New frmGrafico_Nube
        informe.tabla = Me.listado.listaResultado
        informe.ReportViewer1.LocalReport.ReportEmbeddedResource = "Listados.informePRODUCTOSNOVENDIDOS.rdlc"
        informe.Show()

      End If
    End If
  End Sub


  Private Sub cmdHistoricoClientes_Click(sender As Object, e As EventArgs) Handles cmdHistVentasXCliente.Click
    If pComprobarPermisos(sender.Tag) Then
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, False, False)
      If fechas.ShowDialog = DialogResult.OK Then
        ' Stays -1 when "all customers" is chosen or the customer search is cancelled. In both
        ' cases the report still runs with -1.
        Dim codCli As Long = -1
        Dim historico As New frmHistoricoClientes(Me.BaseDatos, utiles)
        If historico.ShowDialog = DialogResult.OK Then
          If historico.todos = False Then
            Dim buscador As New Clientes.frmBuscarClientes(Me.BaseDatos, utiles)
            If buscador.ShowDialog = DialogResult.OK Then
              codCli = buscador.codigoSeleccionado
            End If
          End If
          Me.listado = New GenerarListado(Me.BaseDatos)
          Me.listado.desde = fechas.desde
          Me.listado.hasta = fechas.hasta
          Me.listado.codCliente = codCli

          Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoHistoricoClientes)
          Me.hilo.Start()

          'aquí abrimos el formulario modal indicando que está trabajando...
          FormEsperar(True)

          Dim enProceso As Boolean = True
          'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
          Do
            enProceso = Me.hilo.IsAlive
            Application.DoEvents()
            If enProceso = False Then
              'si ha terminado el hilo...
              FormEsperar(False)
            End If
          Loop While enProceso = True

          impresion("Informe de detallado de Facturas por Cliente", "")
        End If

      End If
    End If
  End Sub

  Private Sub cmdDiarioMovimientos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCajaDiariaGeneral.Click
    If pComprobarPermisos(sender.Tag) Then
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, False, False)
      If fechas.ShowDialog = DialogResult.OK Then


        Me.listado = New GenerarListado(Me.BaseDatos)
        Me.listado.desde = fechas.desde
        Me.listado.hasta = fechas.hasta

        Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoMovimientosDiaTalleres)
        Me.hilo.Start()

        'aquí abrimos el formulario modal indicando que está trabajando...
        FormEsperar(True)

        Dim enProceso As Boolean = True
        'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
        Do
          enProceso = Me.hilo.IsAlive
          Application.DoEvents()
          If enProceso = False Then
            'si ha terminado el hilo...
            FormEsperar(False)
          End If
        Loop While enProceso = True

        impresion("Informe de ventas y abonos por día", "")

      End If
    End If
  End Sub

  Private Sub cmdReimpresionAbonos_Click(sender As Object, e As EventArgs) Handles cmdReimpresionAbonos.Click
    If pComprobarPermisos(sender.Tag) Then

      ' Only the numeric argument differs from the invoice reprint below, which passes 3 instead
      ' of 4.
      Dim reimpresion As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(BaseDatos, utiles, 4, utiles.disco_num & utiles.proc)
      reimpresion.Show()

    End If
  End Sub

  Private Sub cmdReimpresionFacturas_Click(sender As Object, e As EventArgs) Handles cmdReimpresionFacturas.Click
    If pComprobarPermisos(sender.Tag) Then
      Dim reimpresion As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(BaseDatos, utiles, 3, utiles.disco_num & utiles.proc)
      reimpresion.Show()
    End If
  End Sub

  Private Sub frmMenus_Paint(sender As Object, e As PaintEventArgs)
    ' sender is Object, so BorderColor is resolved at run time. A sender without that property
    ' throws MissingMemberException.
    sender.BorderColor = Color.Transparent
  End Sub

  Private Sub cmdVentasXFamilia_Click(sender As Object, e As EventArgs) Handles cmdHistVentasXEmpleado.Click
    If pComprobarPermisos(sender.Tag) Then
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, False, False)
      If fechas.ShowDialog = DialogResult.OK Then
        Me.listado = New GenerarListado(Me.BaseDatos)

        Me.listado.desde = fechas.desde
        Me.listado.hasta = fechas.hasta
        ' The title comes from the sales-per-employee button's text, not from the sender.
        Me.listado.TituloListado = Me.cmdHistVentasXEmpleado.Text

        Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoVentasXEmpleado)
        Me.hilo.Start()

        'aquí abrimos el formulario modal indicando que está trabajando...
        FormEsperar(True)

        Dim enProceso As Boolean = True
        'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
        Do
          enProceso = Me.hilo.IsAlive
          Application.DoEvents()
          If enProceso = False Then
            'si ha terminado el hilo...
            FormEsperar(False)
          End If
        Loop While enProceso = True

        impresion("Ventas por Empleado", "")

      End If
    End If
  End Sub

  Private Sub frReimprimir_Leave(sender As Object, e As EventArgs) Handles frReimprimir.Leave
    Me.frReimprimir.Visible = False
  End Sub

  Private Sub cmdCuadreXFormas_Netbox_Click(sender As Object, e As EventArgs) Handles cmdFacturasXFormasPago.Click
    If pComprobarPermisos(sender.Tag) Then
      ' The sixth argument is True here, unlike the other reports. The terminal chosen in the
      ' dialog is then passed to the report as Terminal.
      Dim fechas As New frmFechas(BaseDatos, utiles, sender.Text, False, bloquearMenu, True, False)
      If fechas.ShowDialog = DialogResult.OK Then
        Me.listado = New GenerarListado(Me.BaseDatos)

        Me.listado.desde = fechas.desde
        Me.listado.hasta = fechas.hasta
        Me.listado.Terminal = fechas.NetboxSeleccionado

        Me.hilo = New System.Threading.Thread(AddressOf Me.listado.CrearListadoCuadreXFormasPagoTalleres)
        Me.hilo.Start()

        'aquí abrimos el formulario modal indicando que está trabajando...
        FormEsperar(True)

        Dim enProceso As Boolean = True
        'bucle que comprueba si ha terminado y permite que la aplicación siga respondiendo
        Do
          enProceso = Me.hilo.IsAlive
          Application.DoEvents()
          If enProceso = False Then
            'si ha terminado el hilo...
            FormEsperar(False)
          End If
        Loop While enProceso = True

        impresion("Cuadre por Formas de Pago", "")

      End If
    End If
  End Sub

End Class
