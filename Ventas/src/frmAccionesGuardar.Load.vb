' Finalizes a sale when this form loads. For the two partial-conversion sale types it turns the
' temporary sale into a numbered invoice, then picks which option frames to show. Invoice detail
' is written before the header, and both temporary tables are cleared only after those rows exist.
' NumVenta starts as the temporary sale number and is replaced by the invoice number, so later
' updates and submissions use the new number.
Imports ConexionBD.ConexionBD
Imports Caja
Imports Utilidades.Utilidades1

Partial Public Class frmAccionesGuardar
	Inherits System.Windows.Forms.Form

#Region "Declarar Variables"
	Private ConexionBD As ConexionBD.ConexionBD
	Private codCliente As Long

	Private VentaConCitaCE As Boolean

	Private TotalDocumento As Double
	Private presupuestoDesdeCitaCE As Boolean

#End Region

	Private Sub frmAccionesGuardar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

		VentaConCitaCE = False

		' Only these two types create an invoice here; PresupuestoReal goes straight to the frame
		' choice further down.
		If TipoVenta = PresupuestoAParcial Or TipoVenta = FacturaAParcial Then

			Dim baseImponible As Double = 0
			Dim cuotaIva As Double = 0
			Dim importeEntregado As Double = 0
			Dim totalFactura As Double = 0
			Dim facturaEspecial As Boolean = False

			' The flag is passed to the detail, header and total calls, so FacturaAParcial writes
			' and reads take the special-invoice path.
			If TipoVenta = FacturaAParcial Then facturaEspecial = True

			Dim numFactura As Long = 0
			numFactura = Principal.ObtenerNumVenta(ConexionBD, TipoVenta, False)
			numFacturaReal = numFactura

			' Both dates are read while NumVenta still holds the temporary number, before the
			' temporary rows are deleted below.
			Dim fechaVenta As DateTime = obtenerFechaVenta(ConexionBD, NumVenta)
			Dim fechaVencimiento As DateTime = Principal.obtenerFechaVencimientoTemp(ConexionBD, NumVenta)

			Dim venta As New Caja.Venta()
			venta.GrabarDetalle_Factura(ConexionBD, numFactura, NumVenta, False, codCliente, CLng(Principal.EmpleadoActual.codigo), facturaEspecial)
			venta.GrabarCabecera_Factura(ConexionBD, Utilidades.disco_num & Utilidades.proc, numFactura, NumVenta, CStr(lblNomFPago.Tag), importeEntregado, False, False, CDate(fechaVenta.ToString(Principal.FormatoFecha)), txtObsVenta.Text, importeEntregado, facturaEspecial, 0)
			venta.BorrarDetalle_Factura_Temp(ConexionBD, NumVenta, 0, "", 0)
			venta.BorrarCabecera_Factura_Temp(ConexionBD, NumVenta)

			If Principal.EsRepDominicana Then Principal.GrabarTablaRepDominicana(ConexionBD, CStr(numFactura))

			Dim concepto As String = ""
			If TipoVenta = PresupuestoReal Then concepto = ""
			If TipoVenta = FacturaAParcial Then concepto = ""

			' totalFactura goes in as 0, and the returned value replaces it before it is recorded
			' as the movement amount.
			totalFactura = Principal.ObtenerDatosFactura(ConexionBD, numFactura, 0, totalFactura, facturaEspecial)

			' The amount recorded is the invoice total alone.
			Principal.GuardarMovimientoVenta(ConexionBD, TipoVenta, numFactura, fechaVenta.ToString(Principal.FormatoFecha), 0, concepto, CLng(Principal.EmpleadoActual.codigo), totalFactura, 0, 0)

			MostrarNumeroFactura(CStr(numFactura))

			' From here NumVenta refers to the invoice, so the due-date update below is keyed on
			' the invoice number.
			NumVenta = numFactura

			If IsNothing(fechaVencimiento) = False Then
				If TipoVenta = PresupuestoAParcial Then
					ConexionBD.Update_BD_Local("", "" & fechaVencimiento.ToString(Principal.FormatoFecha) & "", "" & CStr(NumVenta))
				ElseIf TipoVenta = FacturaAParcial Then
					ConexionBD.Update_BD_Local("", "" & fechaVencimiento.ToString(Principal.FormatoFecha) & "", "" & CStr(NumVenta))
				End If
			End If

		End If

		If VentaConCitaCE Then

			Dim estadoCita As String = ""

			If TipoVenta = PresupuestoAParcial Then
				ConexionBD.Update_BD_Local("", "" & estadoCita & "", "" & CStr(NumVenta))
			ElseIf TipoVenta = FacturaAParcial Then
				ConexionBD.Update_BD_Local("", "" & estadoCita & "", "" & CStr(NumVenta))
			Else
				ConexionBD.Update_BD_Local("", "" & estadoCita & "", "" & CStr(NumVenta))
			End If

		End If

		If (TipoVenta = PresupuestoAParcial) Then

			' TicketBAI takes precedence when both submission systems are enabled.
			If TicketbaiActivado Then
				EnviarTicketBai(False)
			ElseIf VeriFactuActivado Then
				EnviarVerifactu(False)
			End If

			frFacturaTalleres.Visible = False
			frImprimirEnviar.Visible = True

		ElseIf (TipoVenta = FacturaAParcial) Then

			' A FacturaAParcial sale is sent only when presupuestoDesdeCitaCE is set, unlike
			' PresupuestoAParcial, which is always sent when a system is enabled.
			If (presupuestoDesdeCitaCE = True) Then
				If TicketbaiActivado Then
					EnviarTicketBai(False)
				ElseIf VeriFactuActivado Then
					EnviarVerifactu(False)
				End If
			End If

			frFacturaTalleres.Visible = True
			frImprimirEnviar.Visible = True

		ElseIf (TipoVenta = PresupuestoReal) Then

			' A PresupuestoReal sale only offers the copy-count frame.
			frNumCopias.Visible = True

		End If

	End Sub

End Class
