' Handles the internal notes panel of the distribution work order form and quick product or
' service picking with the Enter key. The user's profile picks a volante code that scopes the
' notes. CargarObservaciones joins the stored rows into txtObservaciones, and
' Actualiza_Observaciones deletes that volante's rows and writes the text back in 250-character
' pieces. A timer slides the notes frame up or down inside Panel3, using the mover flag that
' Button2 sets from its Tag.
Imports ConexionBD
Imports System.ComponentModel

Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    Dim BD As ConexionBD.ConexionBD
    Dim usuario As String
    Dim mover As Boolean
    Dim id_Ppto As Long
    Dim BackColor_Default As Color

#Region "Manejo de Observaciones DataBase"
'   ************************************************************************************************************
	Private Sub CargarObservaciones()
		' Profiles other than the four listed leave volante empty, so the query then matches rows
		' whose volante is empty.
		Dim volante As String = ""
		Select Case usuario
			Case Globales.GlobalVariables.gs_Perfil_Administrador
				volante = "1"
			Case Globales.GlobalVariables.gs_Perfil_Auxiliar_Oficina
				volante = "2"
			Case Globales.GlobalVariables.gs_Perfil_Jefe_Taller
				volante = "3"
			Case Globales.GlobalVariables.gs_Perfil_Adm_Repuestos
				volante = "4"
		End Select

		Dim obs As String = ""
		Dim dr As DataTableReader
		Dim query_Obs As String = "SELECT * FROM presupuestos_pedidos_observaciones WHERE id_Presupuesto_Pedido = '" & id_Ppto & "' AND volante = '" & volante & "'"
		' The client filter is added only when idCliente is positive, and the store filter only
		' inside that case.
		If BD.idCliente > 0 Then
			query_Obs &= " AND id_cliente = " & BD.idCliente
			If BD.tienda > 0 Then query_Obs &= " AND tienda = " & BD.tienda
		End If
		query_Obs &= " ORDER BY ID ASC"
		dr = BD.ConsultaBD_DataTableReader(query_Obs)
		' The pieces are joined with no separator, in ID order, rebuilding the text as it was
		' split when saved.
		While dr.Read
			obs &= dr.Item("observaciones")
		End While
		txtObservaciones.Text = obs

		frObservaciones.Visible = True
	End Sub

	Private Sub Actualiza_Observaciones()
		'Guardado de Observaciones internas
		Dim volante As String = ""
		Select Case usuario
			Case Globales.GlobalVariables.gs_Perfil_Administrador
				volante = "1"
			Case Globales.GlobalVariables.gs_Perfil_Auxiliar_Oficina
				volante = "2"
			Case Globales.GlobalVariables.gs_Perfil_Jefe_Taller
				volante = "3"
			Case Globales.GlobalVariables.gs_Perfil_Adm_Repuestos
				volante = "4"
		End Select
		Dim obs As String = txtObservaciones.Text

		Dim LongPaquete, i, NumPaquetes As Integer
		LongPaquete = 250
		i = 0
		NumPaquetes = 0
		Dim query_Obs As String
		Dim Trozo As String

		' All rows for this budget and volante are removed first, so saving replaces rather than
		' appends, and an empty text leaves no rows at all.
		BD.Delete_BD_Local("presupuestos_pedidos_observaciones", "WHERE id_Presupuesto_Pedido = '" & id_Ppto & "' AND volante = '" & volante & "'")

		If obs.Length > 0 Then
			If Len(obs) > 0 Then
				' For example, 600 characters gives 600 \ 250 + 1 = 3 pieces (250, 250, 100),
				' while 500 characters gives exactly 2.
				If (Len(obs) Mod LongPaquete) > 0 Then
					NumPaquetes = Val(Len(obs) \ LongPaquete + 1)
				Else
					NumPaquetes = Val(Len(obs) / LongPaquete)
				End If
				For i = 0 To NumPaquetes - 1
					' Mid is 1-based, so piece i starts at 250*i+1, and the last piece may be
					' shorter.
					Trozo = Mid(obs, LongPaquete * i + 1, LongPaquete)

					query_Obs = "id_Presupuesto_Pedido = '" & id_Ppto & "'"
					query_Obs &= ", volante = '" & volante & "'"
					' orden stores the 1-based piece number.
					query_Obs &= ", orden = '" & i + 1 & "'"
					' Single quotes are doubled so the piece stays inside the SQL string literal.
					query_Obs &= ", observaciones = '" & Trozo.Replace("'", "''") & "'"

					BD.Insert_BD_Local("presupuestos_pedidos_observaciones", query_Obs, "")
				Next
			End If
		End If
	End Sub

	Private Sub txtObservaciones_Enter(sender As Object, e As System.EventArgs) Handles txtObservaciones.Enter

		' Only a read-only box gets the default background and full selection on entry, while
		' Leave always sets it to white.
		If txtObservaciones.ReadOnly = True Then
			txtObservaciones.BackColor = BackColor_Default
			txtObservaciones.SelectAll()
		End If
	End Sub

	Private Sub txtObservaciones_Leave(sender As Object, e As System.EventArgs) Handles txtObservaciones.Leave
		txtObservaciones.BackColor = Color.White
	End Sub

	Private Sub cmdMoverObs_Tick(sender As Object, e As System.EventArgs)
		If id_Ppto > 0 Then
			seleccionaPresupuesto(False)
		End If
	End Sub

	Private Sub tmrMueveObs_Tick(sender As Object, e As System.EventArgs) Handles tmrMueveObs.Tick
		If mover = True Then
			' When showing, the frame rises one pixel per tick until its bottom reaches Panel3's
			' bottom. It then snaps there, stops the timer, shows the buttons and focuses the
			' text.
			If frObservaciones.Top + frObservaciones.Height > Panel3.Height Then
				frObservaciones.Top = frObservaciones.Top - 1
			Else
				frObservaciones.Top = Panel3.Height - frObservaciones.Height
				tmrMueveObs.Enabled = False
				Button2.Visible = True
				cmdMoverObs.Visible = True
				txtObservaciones.Focus()
			End If
		Else
			' When hiding, the frame sinks one pixel per tick until its Top reaches Panel3.Height
			' minus txtObservaciones.Top, leaving only the part above the text box visible.
			If frObservaciones.Top + txtObservaciones.Top > Panel3.Height Then
				frObservaciones.Top = Panel3.Height - txtObservaciones.Top
				tmrMueveObs.Enabled = False
				Button2.Visible = True
				cmdMoverObs.Visible = True
			Else
				frObservaciones.Top = frObservaciones.Top + 1
			End If
		End If
	End Sub

	Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
		' Any Tag other than the show text means hide, and the Tag itself is not changed here.
		If sender.Tag = "Mostrar Observaciones" Then
			mover = True
		Else
			mover = False
		End If
		tmrMueveObs.Enabled = True
	End Sub
#End Region

#Region "Selección del Producto/Servicio"
	Private Sub frSelProducto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles frSelProducto.KeyPress
		If e.KeyChar = Convert.ToChar(Keys.Enter) Then
			' frSelProducto.Tag picks which grid Enter reads, and only row 0 is inserted.
			If frSelProducto.Tag = "Productos" Then
				If gridProductos.RowCount > 0 Then
					With gridProductos.Rows(0)
						' A null price becomes 0, and the same value is passed as both cost
						' arguments.
						Dim PrecioCompraIVA As Double = IIf(IsDBNull(.Cells("colProductosPrecio").Value), 0, .Cells("colProductosPrecio").Value)
						InsertaLineaPedido(.Cells("colproductoReferencia").Value, .Cells("colProductosDescripcion").Value, .Cells("colProductosCodigo").Value, 0, PrecioCompraIVA, .Cells("colProductosPVP").Value, PrecioCompraIVA, 0, "2", 0, 0, False, 0, #1/1/1900#)
					End With
					cmdRegresar_Click(cmdRegresar, Nothing)
				Else
					' With no product rows, Enter runs a search instead, while the services branch
					' does nothing when its grid is empty.
					BuscaProducto(txtBuscaProducto.Text)
				End If
			Else    'Descabrajar si se inserta más de un tipo de servicio. En principio solo será Cambio de Aceite
				If gridServicios.RowCount > 0 Then
					With gridServicios.Rows(0)
						Dim PrecioCompraIVA As Double = IIf(IsDBNull(.Cells("colServiciosPrecio").Value), 0, .Cells("colServiciosPrecio").Value)
						InsertaLineaPedido(.Cells("colServiciosServicioId").Value, .Cells("colServiciosDesc").Value, .Cells("colServiciosCodigo").Value, 0, PrecioCompraIVA, .Cells("colServiciosPVP").Value, PrecioCompraIVA, 0, "0", 0, 0, False, 0, #1/1/1900#)
					End With
					cmdRegresar_Click(cmdRegresar, Nothing)
				End If
			End If
		End If
	End Sub
#End Region
End Class
