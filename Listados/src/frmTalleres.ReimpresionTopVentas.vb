' Runs the workshop report and reprint buttons. Each report handler first checks the user with
' ComprobarUsuarioAdministrador, passing the clicked control's name, and most then ask for a date
' range through frmFechas. The handler sets up a new GenerarListado in Listado, starts one of its
' CrearListado methods on the thread kept in t, and pumps messages with DoEvents until that thread
' ends. Only then does it hide the wait box and open the result with AbrirVentaPDF. The reprint
' buttons instead open ImpresionVentas.frmReimpresion in mode 0, 1 or 2.
Partial Public Class frmtalleres
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Passed unchanged to every frmFechas dialog; none of these handlers assign it.
	''' </summary>
	Dim VieneDeVenta As Boolean
	''' <summary>
	''' Shared with frmFechas, frmFiltroServicios and frmReimpresion; its disco_num and proc values
	''' are joined into the last argument of frmReimpresion.Instance.
	''' </summary>
	Dim u1 As Utilidades.Utilidades1

	''' <summary>
	''' Connection given to every GenerarListado and every dialog opened here.
	''' </summary>
	Dim _con As ConexionBD.ConexionBD
	''' <summary>
	''' Worker thread of the latest listing; each report handler replaces it and then polls it until
	''' it ends.
	''' </summary>
	Dim t As System.Threading.Thread

	'''<summary>
	''' Imprimir listado de proveedores
	'''</summary>
	Private Sub cmdProveedores_Click(sender As Object, e As EventArgs) Handles cmdProveedores.Click
		' The check gets the button name, so its result may differ per button; when it returns
		' False the click does nothing.
		If ComprobarUsuarioAdministrador(sender.Name) Then
			Listado = New GenerarListado(_con)
			' Listado must be fully configured before Start, because the worker method runs on
			' that same instance.
			t = New System.Threading.Thread(AddressOf Listado.CrearListadoProveedores)
			t.Start()

			' The wait box is shown only after the worker has started, and it stays up until the
			' loop below sees the thread end.
			MostrarCajaEspera(True)

			Dim vivo As Boolean
			vivo = True
			' On each pass the loop reads IsAlive first and then calls DoEvents so the form keeps
			' painting. On the pass that reads False it still runs DoEvents once, hides the wait
			' box and exits.
			While vivo
				vivo = t.IsAlive
				System.Windows.Forms.Application.DoEvents()
				If vivo = False Then
					MostrarCajaEspera(False)
				End If
			End While

			' Reached only after the worker has ended, so the listing is already finished when it
			' is opened.
			AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
		End If
	End Sub
	'''<summary>
	''' Mostrar la pantalla de facturas ara la reimpresión
	'''</summary>
	Private Sub cmdReimprimirFactura_Click(sender As Object, e As EventArgs) Handles cmdReimpresion.Click
        ' Aligns the reprint panel's top with cmdBeneficiosXProductos. Unlike the other buttons,
        ' this one has no user check.
        frReimprimir.Top = cmdBeneficiosXProductos.Top
        ' Centres the panel in Panel6. For example, a Panel6 width of 800 and a panel width of 300
        ' give 400 - 150 = 250.
        frReimprimir.Left = (Panel6.Width / 2) - (frReimprimir.Width / 2)
        frReimprimir.Visible = True
	End Sub

	'''<summary>
	''' Carga el formulario de reimpresión para talleres
	'''</summary>
	Private Sub cmdReimprimirTickets_Click(sender As Object, e As EventArgs) Handles cmdReimprimirTickets.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			' Mode 0. The three reprint handlers differ only in this third argument (0, 1 or 2).
			Dim F As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(_con, u1, 0, u1.disco_num & u1.proc)
			F.Show()
		End If
	End Sub

	'''<summary>
	''' Carga el formulario de reimpresión para talleres
	'''</summary>
	Private Sub cmdReimprimirA4_Click(sender As Object, e As EventArgs) Handles cmdReimprimirA4.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			' Same as the ticket reprint, but with mode 1.
			Dim F As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(_con, u1, 1, u1.disco_num & u1.proc)
			F.Show()
		End If
	End Sub

	'''<summary>
	''' Carga el formulario de reimpresión para talleres
	'''</summary>
	Private Sub cmdReimprimirFacturaElectronica_Click(sender As Object, e As EventArgs) Handles cmdReimprimirFacturaElectronica.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			' Same as the ticket reprint, but with mode 2.
			Dim F As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(_con, u1, 2, u1.disco_num & u1.proc)
			F.Show()
		End If
	End Sub

	'''<summary>
	''' Muestra el listado de clientes en el periodo seleccionado
	'''</summary>
	Private Sub cmdTopClientes_Click(sender As Object, e As EventArgs) Handles cmdTopVentasClientes.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			' Cancelling the date dialog skips the report entirely; only an OK result continues.
			Dim frmFechas As New frmFechas(_con, u1, sender.Name, False, VieneDeVenta, False, False)
			If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
				Listado = New GenerarListado(_con)
				' The dates are copied into Listado before the thread starts, because the worker
				' reads them from the instance.
				Listado.desde = frmFechas.desde
				Listado.hasta = frmFechas.hasta
				t = New System.Threading.Thread(AddressOf Listado.CrearListadoTopClientes)
				t.Start()

				MostrarCajaEspera(True)

				Dim vivo As Boolean
				vivo = True
				While vivo
					vivo = t.IsAlive
					System.Windows.Forms.Application.DoEvents()
					If vivo = False Then
						MostrarCajaEspera(False)
					End If
				End While

				AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
			End If
		End If
	End Sub

	'''<summary>
	''' Muestra el listado de items más vendidos en el periodo seleccionado
	'''</summary>
	Private Sub cmdTopProductos_Click(sender As Object, e As EventArgs) Handles cmdTopVentasProductos.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			Dim frmFechas As New frmFechas(_con, u1, sender.Name, False, VieneDeVenta, False, False)
			If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
				Listado = New GenerarListado(_con)
				Listado.desde = frmFechas.desde
				Listado.hasta = frmFechas.hasta
				' TipoItem makes CrearListadoTopItems list products here and services in the
				' handler below.
				Listado.TipoItem = My.Resources.strProductos
				t = New System.Threading.Thread(AddressOf Listado.CrearListadoTopItems)
				t.Start()

				MostrarCajaEspera(True)

				Dim vivo As Boolean
				vivo = True
				While vivo
					vivo = t.IsAlive
					System.Windows.Forms.Application.DoEvents()
					If vivo = False Then
						MostrarCajaEspera(False)
					End If
				End While

				AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
			End If
		End If
	End Sub

	'''<summary>
	''' Muestra el listado de items más vendidos en el periodo seleccionado
	'''</summary>
	Private Sub cmdTopServicios_Click(sender As Object, e As EventArgs) Handles cmdTopVentasServicios.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			Dim frmFechas As New frmFechas(_con, u1, sender.Name, False, VieneDeVenta, False, False)
			If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
				Listado = New GenerarListado(_con)
				Listado.desde = frmFechas.desde
				Listado.hasta = frmFechas.hasta
				' Same path as the products report; only this TipoItem value differs.
				Listado.TipoItem = My.Resources.strServicios
				t = New System.Threading.Thread(AddressOf Listado.CrearListadoTopItems)
				t.Start()

				MostrarCajaEspera(True)

				Dim vivo As Boolean
				vivo = True
				While vivo
					vivo = t.IsAlive
					System.Windows.Forms.Application.DoEvents()
					If vivo = False Then
						MostrarCajaEspera(False)
					End If
				End While

				AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
			End If
		End If
	End Sub

	'''<summary>
	''' Muestra el listado de descuadres y facturación
	'''</summary>
	Private Sub cmdCobrosyFacurasEmitidas_Click(sender As Object, e As EventArgs) Handles cmdCobrosyFacurasEmitidas.Click
		' Holds the label sent as tipoVenta. It stays strTotalF_nombre unless the sender's name is
		' "True" or "2", which switches it to strTotalCobrado_nombre. Any other name keeps the
		' default.
		Dim sTotalEmitido As String = My.Resources.strTotalF_nombre
		Dim sCriterio = sender.Name
		If sCriterio = "False" Then
			' Se busca por las fecha de emisión de la factura
			sTotalEmitido = My.Resources.strTotalF_nombre
		ElseIf sCriterio = "True" OrElse sCriterio = "2" Then
			' Se busca por la fecha de cobro de la última formna de cobro
			sTotalEmitido = My.Resources.strTotalCobrado_nombre
		End If

		If ComprobarUsuarioAdministrador(sender.Name) Then
			Dim frmFechas As New frmFechas(_con, u1, sender.Name, False, VieneDeVenta, False, False)

			If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
				Listado = New GenerarListado(_con)

				Listado.desde = frmFechas.desde
				Listado.hasta = frmFechas.hasta
				' Passes the chosen total label to the worker before it starts.
				Listado.tipoVenta = sTotalEmitido

				t = New System.Threading.Thread(AddressOf Listado.CrearListadoCobrosFacturasEmitidasTalleres)
				t.Start()

				MostrarCajaEspera(True)

				Dim vivo As Boolean
				vivo = True
				While vivo
					vivo = t.IsAlive
					System.Windows.Forms.Application.DoEvents()
					If vivo = False Then
						MostrarCajaEspera(False)
					End If
				End While

				AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
			End If
		End If
	End Sub

	'''<summary>
	''' Lista los gastos en el intervalo de fechas indicado
	'''</summary>
	Private Sub cmdGastos_Click(sender As Object, e As EventArgs) Handles cmdGastos.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			Dim frmFechas As New frmFechas(_con, u1, sender.Name, False, VieneDeVenta, False, False)
			If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
				Listado = New GenerarListado(_con)
				Listado.desde = frmFechas.desde
				Listado.hasta = frmFechas.hasta

				' Uses the date range only; no other setting is passed.
				t = New System.Threading.Thread(AddressOf Listado.CrearListadoGastos)
				t.Start()

				MostrarCajaEspera(True)

				Dim vivo As Boolean
				vivo = True
				While vivo
					vivo = t.IsAlive
					System.Windows.Forms.Application.DoEvents()
					If vivo = False Then
						MostrarCajaEspera(False)
					End If
				End While

				AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
			End If
		End If
	End Sub

	'''<summary>
	''' Permite cargar el listado de beneficios
	'''</summary>
	Private Sub cmdBeneficios_Click(sender As Object, e As EventArgs) Handles cmdBeneficios.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			Dim frmFechas As New frmFechas(_con, u1, sender.Name, False, VieneDeVenta, False, False)
			If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
				Listado = New GenerarListado(_con)
				Listado.desde = frmFechas.desde
				Listado.hasta = frmFechas.hasta

				' Uses the date range only; no other setting is passed.
				t = New System.Threading.Thread(AddressOf Listado.CrearListadoBeneficios)
				t.Start()

				MostrarCajaEspera(True)

				Dim vivo As Boolean
				vivo = True
				While vivo
					vivo = t.IsAlive
					System.Windows.Forms.Application.DoEvents()
					If vivo = False Then
						MostrarCajaEspera(False)
					End If
				End While

				AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
			End If
		End If
	End Sub

	'''<summary>
	''' Carga y genera los informes de facturación (iva consumido/repercutido) y gastos
	'''</summary>
	Private Sub cmdInformeXTipoImpuesto_Click(sender As Object, e As EventArgs) Handles cmdResumenImpuestos.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			' Unlike the other reports, the fourth argument is True here. The selected expense
			' type is read back from the dialog after OK.
			Dim frmFechas As New frmFechas(_con, u1, sender.Name, True, VieneDeVenta, False, False)
			If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
				Listado = New GenerarListado(_con)
				' TipoGasto is set together with the dates, before the worker starts.
				Listado.TipoGasto = frmFechas.TipoGastoSeleccionado
				Listado.desde = frmFechas.desde
				Listado.hasta = frmFechas.hasta

				t = New System.Threading.Thread(AddressOf Listado.CrearListadoInformeXTipoImpuesto)
				t.Start()

				MostrarCajaEspera(True)

				Dim vivo As Boolean
				vivo = True
				While vivo
					vivo = t.IsAlive
					System.Windows.Forms.Application.DoEvents()
					If vivo = False Then
						MostrarCajaEspera(False)
					End If
				End While

				' RecEquiv is read only after the loop has seen the worker end. It chooses between
				' the RE and SIN RE texts for the dialog that opens the result.
				If Listado.RecEquiv = True Then
					AbrirVentaPDF(My.Resources.strCrDialogAbriendoListadoRE, "")
				Else
					AbrirVentaPDF(My.Resources.strCrDialogAbriendoListadoSINRE, "")
				End If
			End If
		End If
	End Sub

	'''<summary>
	''' Muestra el listado de empleados
	'''</summary>
	Private Sub cmdEmpleados_Click(sender As Object, e As EventArgs) Handles cmdEmpleados.Click
		' No date dialog is shown; the listing starts straight after the user check.
		If ComprobarUsuarioAdministrador(sender.Name) Then
			Listado = New GenerarListado(_con)
			t = New System.Threading.Thread(AddressOf Listado.CrearListadoEmpleados)
			t.Start()

			MostrarCajaEspera(True)

			Dim vivo As Boolean
			vivo = True
			While vivo
				vivo = t.IsAlive
				System.Windows.Forms.Application.DoEvents()
				If vivo = False Then
					MostrarCajaEspera(False)
				End If
			End While

			AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
		End If
	End Sub

	'''<summary>
	''' Genera una lista de facturas emitidas el periodo indicado
	'''</summary>
	Private Sub cmdFiltroSecciones_Click(sender As Object, e As EventArgs) Handles cmdFacturasXSecciones.Click
		If ComprobarUsuarioAdministrador(sender.Name) Then
			' Two dialogs are shown in turn, the section filter and then the dates. Cancelling
			' either one ends the handler without building a listing.
			Dim frFiltroSeciones As New frmFiltroServicios(_con, u1)
			If frFiltroSeciones.ShowDialog = Windows.Forms.DialogResult.OK Then
				Dim frmFechas As New frmFechas(_con, u1, sender.Name, False, VieneDeVenta, False, False)

				If frmFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
					Listado = New GenerarListado(_con)
					Listado.desde = frmFechas.desde
					Listado.hasta = frmFechas.hasta
					' The service code picked in the filter dialog becomes the section filter for
					' CrearListadoFacturasXSecciones.
					Listado.codFiltroSeccion = frFiltroSeciones.codFiltroServicio
					t = New System.Threading.Thread(AddressOf Listado.CrearListadoFacturasXSecciones)
					t.Start()

					MostrarCajaEspera(True)

					Dim vivo As Boolean
					vivo = True
					While vivo
						vivo = t.IsAlive
						System.Windows.Forms.Application.DoEvents()
						If vivo = False Then
							MostrarCajaEspera(False)
						End If
					End While

					AbrirVentaPDF(My.Resources.strCrDialogAbriendoListado, "")
				End If
			End If
		End If
	End Sub

End Class
