' Handles clicks and focus events on a client/distributor form's payments grid, with the actual
' data access delegated to the shared connection object. A click on the licence-state column opens
' a modal edit dialog and copies the returned state and licence type back into the row. A click on
' the delivery-note column swaps the payments panel for the delivery-note panel. A click on the
' delete column removes a payment, unlinks its invoice, logs an incident and reloads the grid.
' Every database step reads the shared search mode and the invoice number shown in
' lblNumFacturaCobro.
#Region "Imports"
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports Utilidades.Utilidades1
Imports EnvioEmail.EnvioEmail
Imports ConexionBD.ConexionBD

#End Region

Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Employee permissions; its codigo is written into every delete-payment incident record.
    ''' </summary>
    Dim permisosEmpleado As PermisosEmpleado.PermisosEmpleado
    Dim utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Together with permitidoNoEditar, must be True for the provider focus handlers to act.
    ''' </summary>
    Private permisoEmpl As Boolean
    Private permitidoNoEditar As Boolean
    Private conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Search mode; "Global" selects the Clientes tables, and any other value selects the GC_
    ''' tables.
    ''' </summary>
    Private tipobusqueda_cliente As String


    ''' <summary>
    ''' Opens the record editor for the clicked row when the licence-state column is clicked, then
    ''' refreshes that row's captions and colours from the dialog's result.
    ''' </summary>
    Private Sub GridPagos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        If e.RowIndex >= 0 Then
            Dim row As DataGridViewRow = sender.Rows(e.RowIndex)
            row.Cells("intranet").Selected = True
            row.Cells("numfactura").Selected = True
            ' Example: a codagenda of "DIST-42" gives codigo "42" and cliente False. "CLI-7" gives
            ' "7" and cliente True. A value without a hyphen is kept whole and cliente stays
            ' False. CLng then converts codigo for the dialog.
            If e.ColumnIndex = sender.Columns("colEstadoLicencia").Index Then
                Dim cliente As Boolean = False
                Dim codigo As String = row.Cells("codagenda").Value.ToString()
                If (codigo.Contains("-")) Then
                    codigo = codigo.Split("-"c)(1)
                    If (Not LCase(row.Cells("codagenda").Value.ToString()).Contains("dist")) Then
                        cliente = True
                    End If
                End If
                Dim frmModificarRegistro As New VisorRegistros.frmModificarRegistro(conexion, cliente, CLng(codigo), row.Cells("numfactura").Value, row.Cells("nombrecliente").Value, row.Cells("nombredistribuidor").Value, row.Cells("codestado").Value, row.Cells("numlicencia").Value, CDate(row.Cells("fechaventa").Value), row.Cells("tipopago").Value, row.Cells("codtipolicencia").Value, row.Cells("tipocaja").Value, row.Cells("codtipocaja").Value, False)
                If (frmModificarRegistro.ShowDialog() = DialogResult.OK) Then
                    ' The dialog returns its chosen codes in the Tag properties of its text boxes,
                    ' not in their text.
                    sender.Rows(e.RowIndex).Cells("estado").Value = frmModificarRegistro.txtEstado.Tag
                    sender.Rows(e.RowIndex).Cells("tipolicencia").Value = frmModificarRegistro.txtTipoLicencia.Tag

                    ' row is the same row that was just updated, so this reads the new licence
                    ' type. Codes 6, 7 and any unlisted value leave tipocaja unchanged.
                    Select Case row.Cells("tipolicencia").Value
                        Case 0
                            row.Cells("tipocaja").Value = "Monopuesto"
                        Case 1
                            row.Cells("tipocaja").Value = "Cli. Msg. Mon. Sn.Leng."
                        Case 2
                            row.Cells("tipocaja").Value = "Cli. Msg. Rst. Sn.Leng."
                        Case 3
                            row.Cells("tipocaja").Value = "Cl.Msg.Lic.Dot Sn.Leng"
                        Case 4
                            row.Cells("tipocaja").Value = "Cliente servidor Solo"
                        Case 5
                            row.Cells("tipocaja").Value = "C.Mon.Solo Caja/rest."
                        Case 8
                            row.Cells("tipocaja").Value = "Registro producto CD"
                    End Select

                    'Cambiamos el color del estado
                    Select Case row.Cells("estado").Value
                        ' Only states 1, 2 and 3 recolour the cell; any other state keeps its
                        ' previous colour.
                        Case 1
                            row.Cells("estado").Style.BackColor = Color.Yellow
                        Case 2
                            row.Cells("estado").Style.BackColor = Color.Green
                        Case 3
                            row.Cells("estado").Style.BackColor = Color.Red
                    End Select
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Show is non-modal, so each qualifying focus opens a separate registration window.
    ''' </summary>
    Private Sub cmbProv_GotFocus(sender As Object, e As EventArgs)
        If (permisoEmpl = True And permitidoNoEditar = True) Then
            Dim form_proveed As ConexionODBC.frmRegistroCliente
            form_proveed = New ConexionODBC.frmRegistroCliente(conexion, utilidades, permisosEmpleado, codigo)
            form_proveed.Show()
        End If
    End Sub

    Private Sub cmbProv_LostFocus(sender As Object, e As EventArgs)
        If (permisoEmpl = True And permitidoNoEditar = True) Then

        End If
    End Sub

    Private Sub txtTelefonoProv_GotFocus(sender As Object, e As EventArgs)
        If (permisoEmpl = True And permitidoNoEditar = True) Then

        End If

    End Sub

    ''' <summary>
    ''' Handles the delivery-note view and payment-delete columns. A click on any other column in a
    ''' data row shows the no-delivery-note message.
    ''' </summary>
    Private Sub GridPagos_CellClick(sender As Object, e As DataGridViewCellEventArgs)


        If e.RowIndex > -1 Then

            ' The lowercased comparison below accepts any casing of "global"; the other modes
            ' always get the no-delivery-note message.
            If e.ColumnIndex = gridPagos.Columns("colVerAlba").Index Then
                'Ver registro albaran
                If (tipobusqueda_cliente.ToLower() = "global") Then
                    If gridPagos.CurrentRow.Cells("codalbaran").Value > 0 Then
                        Dim num As Long = gridPagos.Rows(e.RowIndex).Cells("Clocal").Value
                        ' The delivery-note panel only opens when Buscar_albaran finds a record
                        ' for the row's Clocal number. The panel is then placed at the origin with
                        ' the payments panel's size, replacing it on screen.
                        If (Buscar_albaran(num)) Then
                            frRegistroAlbaranes.Location = New Point(0, 0)
                            frRegistroAlbaranes.Size = frPagos.Size
                            frPagos.Visible = False
                            frRegistroAlbaranes.Visible = True
                            VerRegistroAlbaranes(conexion, tipobusqueda_cliente, num, gridRegistroAlbaranes)

                        Else
                            MsgBox("No hay ningún registro de albarán para este cliente.", MsgBoxStyle.Information, "Ventas")
                        End If
                    Else
                        MsgBox("No hay ningún registro de albarán para este cliente.", MsgBoxStyle.Information, "Ventas")
                    End If

                Else

                    MsgBox("No hay ningún registro de albarán para este cliente.", MsgBoxStyle.Information, "Ventas")

                End If
            ElseIf e.ColumnIndex = gridPagos.Columns("colBorrarPago").Index Then
                'Eliminar un pago
                If (e.RowIndex > 0) Then
                    Dim confirmacion As MsgBoxResult = MsgBox("¿Estas seguro de que quieres eliminar el pago?", MsgBoxStyle.OkCancel, "Eliminar Pago")
                    If confirmacion = MsgBoxResult.Ok Then
                        Dim tabla1 As String = "GC_Pagos"
                        Dim tabla2 As String = "GC_ClientesExt"
                        ' Exact, case-sensitive match: only "Global" switches to the Clientes
                        ' tables.
                        If (tipobusqueda_cliente = "Global") Then
                            tabla1 = "Clientes_Pagos"
                            tabla2 = "Clientes"
                        End If
                        Dim id_pago_dist As Long = gridPagos.Rows(e.RowIndex).Cells("Codpago").Value
                        ' The delete is limited to this payment code, to clients present in the
                        ' matching client table, and to the invoice number currently shown in the
                        ' label.
                        Dim resD As Integer = conexion.Delete_BD_Local(tabla1, "codpago=" & id_pago_dist & " And codcliente In (Select codigo From " & tabla2 & ") And numfactura=" & lblNumFacturaCobro.Text)
                        If (tipobusqueda_cliente = "Global") Then
                            ' Every delivery note tied to this invoice has its invoice number
                            ' cleared.
                            Dim res3 As Integer = conexion.Update_BD_Local("Clientes_Albaranes", "NumFactura=null", "NumFactura=" & lblNumFacturaCobro.Text)
                        Else
                            Dim res3 As Integer = conexion.Update_BD_Local("GC_Albaranes", "NumFactura=null", "NumFactura=" & lblNumFacturaCobro.Text)
                        End If
                        ' The amount defaults to 0 when the euro cell is empty, so the incident
                        ' text still has a number.
                        Dim imp As Double = 0.0
                        If (Not IsNothing(gridPagos.Rows(e.RowIndex).Cells("colImporteEuros").Value)) Then
                            imp = gridPagos.Rows(e.RowIndex).Cells("colImporteEuros").Value
                        End If
                        If (tipobusqueda_cliente = "Global") Then
                            ' Example: invoice 120 with 50.5 euros logs incident type 35 with
                            ' "Factura Num.:120 de cuantia 50.5".
                            conexion.GenerarIncidencia("BORRAR PAGO", "ClientesDist.:" & permisosEmpleado.codigo, "", "", 35, permisosEmpleado.codigo, "Factura Num.:" & lblNumFacturaCobro.Text & " de cuantia " & imp)
                        Else
                            conexion.GenerarIncidencia("BORRAR PAGO", "ClientesDist.:" & permisosEmpleado.codigo, "", "", 35, permisosEmpleado.codigo, "Factura Dist. Num.:" & lblNumFacturaCobro.Text & " de cuantia " & imp)
                        End If
                        frEliminarPago.Visible = False
                        ' Reloads the grid for the same invoice; CLng requires the label to hold a
                        ' numeric invoice number.
                        CargarInfoPagos(CLng(lblNumFacturaCobro.Text), tipobusqueda_cliente)
                    End If

                Else
                    MsgBox("No se han podido cargar los pagos", MsgBoxStyle.OkOnly)
                End If
            Else

                MsgBox("No hay ningún registro de albarán para este cliente.", MsgBoxStyle.Information, "Ventas")

            End If

        End If

    End Sub
End Class
