' Handles a work order's notes panel: loading the stored notes, saving them, sliding the panel and
' picking products or services by keyboard. Notes are stored as numbered rows of up to 80
' characters. Saving deletes the order's rows and writes the text back in slices, and loading
' joins the rows in Orden sequence. A timer slides the notes frame up or down in 10-pixel steps,
' in the direction set by the shared SubirObservaciones flag. Pressing Enter in the search box
' adds the first row of the products grid or the services grid to the order.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports PanelTactil
Imports Productos
Imports Servicios
Imports Avisos
Imports Clientes
Imports Vehiculos
Imports Microsoft.Reporting.WinForms
Imports ImpresionVentas
Imports Comprobaciones
Imports FacturacionElectronicaPV
Imports FormasPago
Imports System.Windows.Forms.DataVisualization.Charting
Imports Caja
Imports EnvioEmail
Imports Agenda
Imports Bancos
Imports Tarifas
Imports Estadisticas
Imports ServicioCorreos
Imports EnvioMensajes
Imports ComprobacionQR

Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection for every read, delete and insert below; its idCliente and tienda narrow the
    ''' notes query only when above -1.
    ''' </summary>
    Private BD_Taller As ConexionBD.ConexionBD

    ''' <summary>
    ''' Set by cmdMover_Click and read on each timer tick: True slides the frame up, False slides it
    ''' down.
    ''' </summary>
    Private SubirObservaciones As Boolean

    ''' <summary>
    ''' Keys the notes rows; edits only enable saving when it is above 0.
    ''' </summary>
    Private Id As Long

    ''' <summary>
    ''' Background given to the notes box when it gains focus while read-only.
    ''' </summary>
    Private cColor As Color

#Region "Observaciones en orden de trabajo"
    Private Sub MostrarObservaciones()

        'Buscamos las observaciones asociadas a la reserva
        'En DralaLia, las observaciones se componen de varios registros en Base de Datos. Se componen de N filas 
        'de X caracteres (TAM).
        '============================================================================================================

        Dim TipoOrden As String = ""

        ' Must map Tipo the same way as the save routine, or saved rows would not match the
        ' TipoOrden used when loading.
        Select Case Me.Tipo
            Case ModTaller.REPARACION
                TipoOrden = ModTaller.OT_REPARACION

            Case ModTaller.PRESUPUESTO
                TipoOrden = ModTaller.OT_PRESUPUESTO

            Case ModTaller.INTERVENCION
                TipoOrden = ModTaller.OT_INTERVENCION

            Case ModTaller.DEPOSITO
                TipoOrden = ModTaller.OT_DEPOSITO

        End Select

        Dim Obs As String = ""
        Dim SQL2 As String

        SQL2 = "SELECT Observaciones FROM Observaciones_OT WHERE IDOrden=" & Me.Id & " AND TipoOrden='" & TipoOrden & "'"
        ' The tienda filter is nested, so it only applies when idCliente is also set.
        If Me.BD_Taller.idCliente > -1 Then
            SQL2 = SQL2 & " AND idCliente=" & Me.BD_Taller.idCliente
            If Me.BD_Taller.tienda > -1 Then SQL2 = SQL2 & " AND tienda=" & Me.BD_Taller.tienda
        End If
        ' Orden holds the 1-based slice number written on save, so sorting by it puts the slices
        ' back in sequence.
        SQL2 = SQL2 & " ORDER BY Orden"

        Dim dr As DataTableReader
        dr = Me.BD_Taller.ConsultaBD_DataTableReader(SQL2)

        While dr.Read
            ' Rows are joined in Orden order with nothing between them, which rebuilds the text
            ' split by InsertaObservaciones_BD_DralaLia.
            Obs = Obs & dr("Observaciones")
        End While

        Me.txtObservaciones.Text = Obs
        ' The panel is shown even when no rows come back, leaving the box empty.
        Me.frObservaciones.Visible = True

    End Sub

    ''' <summary>
    ''' Replaces the stored notes: deletes every row for this order and type, then inserts the
    ''' current text in slices. The delete must come first so that shorter text leaves no stale
    ''' trailing rows.
    ''' </summary>
    Private Sub InsertaObservaciones_BD_DralaLia()

        Dim TipoOrden As String = ""

        Select Case Me.Tipo
            Case ModTaller.REPARACION
                TipoOrden = ModTaller.OT_REPARACION
            Case ModTaller.PRESUPUESTO
                TipoOrden = ModTaller.OT_PRESUPUESTO
            Case ModTaller.INTERVENCION
                TipoOrden = ModTaller.OT_INTERVENCION
            Case ModTaller.DEPOSITO
                TipoOrden = ModTaller.OT_DEPOSITO
        End Select

        Dim Obs As String = Me.txtObservaciones.Text
        ' Width of each stored slice; the loading routine does not depend on it because it joins
        ' whatever rows it finds.
        Dim LongTAM As Integer = 80
        Dim i As Integer = 0
        Dim NFilas As Integer = 0

        'Borramos las observaciones de la tabla
        '***********************************************************************************

        Me.BD_Taller.Delete_BD_Local("Observaciones_OT", "IDOrden=" & Me.Id & " AND TipoOrden='" & TipoOrden & "'")

        ' With empty text only the delete runs, so saving an empty box clears the notes.
        If Obs.Length > 0 Then
            If Len(Obs) > 0 Then
                If Len(Obs) Mod LongTAM > 0 Then
                    ' Whole-number division plus one: 100 characters give 100 \ 80 + 1 = 2 rows.
                    NFilas = CInt(Val(Len(Obs) \ LongTAM + 1))
                Else
                    ' An exact multiple needs no extra row: 160 characters give 160 / 80 = 2 rows.
                    NFilas = CInt(Val(Len(Obs) / LongTAM))
                End If

                For i = 0 To (NFilas - 1)
                    ' Each 80-character slice is stored untrimmed, since MostrarObservaciones
                    ' joins the rows with no separator.
                    Dim Comentario As String = Strings.Mid(Obs, (LongTAM * i) + 1, LongTAM)
                    ' Values go in the order id, type, slice number (i + 1, so the first row is
                    ' 1), text. Single quotes are doubled to keep the literal intact.
                    Dim SQL3 As String = "('" & Me.Id & "'"
                    SQL3 = SQL3 & ",'" & TipoOrden & "'"
                    SQL3 = SQL3 & ",'" & i + 1 & "'"
                    SQL3 = SQL3 & ",'" & Comentario.Replace("'", "''") & "')"
                    Me.BD_Taller.Insert_BD_Local("Observaciones_OT", SQL3, "")
                Next
            End If
        End If ' Observaciones <> ""

    End Sub

    Private Sub txtObservaciones_GotFocus(sender As Object, e As EventArgs) Handles txtObservaciones.GotFocus

        ' Only a read-only box is tinted and fully selected on focus; an editable one keeps its
        ' caret.
        If Me.txtObservaciones.ReadOnly = True Then

            txtObservaciones.BackColor = Me.cColor
            txtObservaciones.SelectAll()

        End If

    End Sub

    Private Sub txtObservaciones_LostFocus(sender As Object, e As EventArgs) Handles txtObservaciones.LostFocus
        ' Resets to white on every focus loss, whether or not the box was tinted.
        txtObservaciones.BackColor = Color.White
    End Sub

    Private Sub txtObservaciones_TextChanged(sender As Object, e As EventArgs) Handles txtObservaciones.TextChanged
        ' Setting Text from code also raises this event, so loading notes for an existing order
        ' also enables saving.
        If Me.Id > 0 Then
            Me.ActivaGrabacionObservaciones(True)
        End If
    End Sub

    Private Sub tmrMueveObs_Tick(sender As Object, e As EventArgs) Handles tmrMueveObs.Tick

        If Me.SubirObservaciones Then
            ' Example: with Panel3 height 400 and frame height 200, a frame at top 395 steps to
            ' 205 and then 195. At that point it is no longer below the edge, so it is snapped to
            ' 200 with its bottom flush to Panel3.
            If Me.frObservaciones.Top + Me.frObservaciones.Height > Me.Panel3.Height Then
                Me.frObservaciones.Top = Me.frObservaciones.Top - 10
            Else
                Me.frObservaciones.Top = Me.Panel3.Height - Me.frObservaciones.Height
                Me.tmrMueveObs.Enabled = False
                Me.Button2.Visible = True
                Me.cmdMoverObs.Visible = True
                Me.txtObservaciones.Focus()
            End If
        Else
            ' Going down stops once the textbox's top would fall past Panel3's bottom. The frame
            ' is then placed so the textbox starts exactly at that bottom edge, leaving only the
            ' part above it visible.
            If Me.frObservaciones.Top + Me.txtObservaciones.Top > Me.Panel3.Height Then
                Me.frObservaciones.Top = Me.Panel3.Height - Me.txtObservaciones.Top
                Me.tmrMueveObs.Enabled = False
                Me.Button2.Visible = True
                Me.cmdMoverObs.Visible = True
            Else
                Me.frObservaciones.Top = Me.frObservaciones.Top + 10
            End If
        End If

    End Sub

    Private Sub cmdMover_Click(sender As Object, e As EventArgs) Handles Button2.Click, cmdMoverObs.Click

        ' Both buttons share this handler, and the caption picks the direction: "^" means up, and
        ' any other caption means down.
        If sender.Text = "^" Then
            Me.SubirObservaciones = True
        Else
            Me.SubirObservaciones = False
        End If
        Me.tmrMueveObs.Enabled = True

    End Sub

#End Region

#Region "Búsqueda de productos y servicios"

    Private Sub txtBuscaProducto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBuscaProducto.KeyPress

        If (e.KeyChar = Convert.ToChar(Keys.Return)) Then

            ' Tag "P" means the panel is choosing products; any other tag uses the services grid.
            If Me.frSelProducto.Tag = "P" Then


                'Si el grid tiene registros, añadimos el primero
                If Me.gridProductos.RowCount > 0 Then

                    Dim fila As DataGridViewRow = Me.gridProductos.Rows(0)

                    ' A null discount becomes 0, and the same value is passed in both discount
                    ' positions.
                    Dim Dto As Double = IIf(IsDBNull(fila.Cells(ModProductos.grIdProductosDescuento).Value), 0, _
                                            fila.Cells(ModProductos.grIdProductosDescuento).Value)

                    Me.InsertaProducto(fila.Cells(ModProductos.grIdProductosIDProducto).Value, _
                                       fila.Cells(ModProductos.grIdProductosCodigo).Value, _
                                       fila.Cells(ModProductos.grIdProductosDesProducto).Value, _
                                       0, _
                                       Dto, _
                                       fila.Cells(ModProductos.grIdProductosPrecioVenta).Value, _
                                       Dto, -1, _
                                       Tablas.VEHICULO)
                    fila = Nothing

                    ' After adding the row, the search panel is closed through the same handler as
                    ' its return button.
                    Call cmdRegresar_Click(Me.cmdRegresar, Nothing)

                Else
                    'Lanzamos la búsqueda
                    Call Me.BuscarProductos(Me.txtBuscaProducto.Text)
                End If

            Else

                If Me.gridServicios.RowCount > 0 Then

                    Dim fila As DataGridViewRow = Me.gridServicios.Rows(0)

                    Dim Dto As Double = IIf(IsDBNull(fila.Cells(ModServicios.grIdServiciosDescuento).Value), 0, _
                                            fila.Cells(ModServicios.grIdServiciosDescuento).Value)

                    Me.InsertaProducto(fila.Cells(ModServicios.grIdServiciosIDServicio).Value, _
                                       fila.Cells(ModServicios.grIdServiciosCodigo).Value, _
                                       fila.Cells(ModServicios.grIdServiciosDesServicio).Value, _
                                       0, _
                                       Dto, _
                                       fila.Cells(ModServicios.grIdServiciosPrecioVenta).Value, _
                                       Dto, -1, _
                                       Tablas.SERVICIO)

                    fila = Nothing

                    Call cmdRegresar_Click(Me.cmdRegresar, Nothing)

                End If

            End If

        End If

    End Sub


#End Region

End Class
