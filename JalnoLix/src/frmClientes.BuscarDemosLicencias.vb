' Fills the client form from a demo or licence record picked in a search dialog, and manages the
' payment grid for the invoice shown in the payments panel. On a pick, the form is reset through
' the New handler, the record's fields are copied in, and a web service lookup loads matching
' registrations into gridAzure, whose rows are then relabelled and coloured. In the payments grid,
' one button swaps to the linked delivery-note panel and another deletes a payment. A payment
' delete marks the invoice pending again, logs an incidence and reloads the grid.
' OrigenTablaRegistros decides whether client or supplier tables are used.
Imports PermisosEmpleado
Imports Utilidades
Imports ConexionBD


Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

    Dim PermisosFrm As PermisosEmpleado.PermisosEmpleado
    Dim Utiles As Utilidades1

    ''' <summary>
    ''' Together with sw_NombreCliente, gates btnVisitarAzure_Click, which opens the registration
    ''' form only when both are True.
    ''' </summary>
    Dim sw_Cargar As Boolean
    Dim sw_NombreCliente As Boolean

    ''' <summary>
    ''' Origin of the invoice whose payments are shown; "FacturasProveedores" selects supplier
    ''' tables, and any other value selects client tables.
    ''' </summary>
    Dim OrigenTablaRegistros As String

    ''' <summary>
    ''' Set True once a demo or licence record has been copied into the form.
    ''' </summary>
    Dim sw_SELECC_Cliente As Boolean
    ''' <summary>
    ''' Both promotion values come from the search dialog's labels as text and convert implicitly to
    ''' Integer, so non-numeric text raises a cast error.
    ''' </summary>
    Dim nTipoPromocional As Integer
    Dim NumPromoc As Integer

    Private Sub frmBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscarDemosLicencias.Click
        Dim frm As New frmBuscarDemos_Licencias(BD, PermisosFrm)

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Not IsNothing(frm.drEncontrado) Then
                ' Calls the New button handler first, so the copied values below are written after
                ' whatever that handler sets.
                cmdNuevo_Click(cmdNuevo, Nothing)
                Dim vFila As DataRow
                vFila = frm.drEncontrado

                Me.txtNombre.Text = vFila("NombreCliente")
                Me.txtNomComercial.Text = vFila("NombreCliente")
                Me.txtEmail.Text = vFila("Email")
                Me.txtTelefono.Text = vFila("Telefono")
                Me.txtPobFact.Text = vFila("Pob_Fact")
                Me.txtDirFact.Text = vFila("Dir_Fact")
                Me.cbPais_Fact.Text = vFila("Pais_Fact")
                Me.cbTipoCliente.SelectedValue = vFila("TipoCliente")

                Me.txtDescuento.Text = frm.txtDescuento.Text
                Me.nTipoPromocional = frm.lblTipoPromocion.Text
                Me.NumPromoc = frm.txtNumPromocion.Text


                vFila = Nothing
                Me.sw_SELECC_Cliente = True


                '-- Buscamos si esta dado de alta en la base de datos
                Dim oVisorWS As New VisorRegistros.Principal
                ' Searches with the dialog's own criteria boxes, not this form's fields, plus the
                ' client type just selected.
                Dim dtAzure As DataTable = oVisorWS.BuscarXCriterio(Me.cbTipoCliente.SelectedValue, frm.txtNombre.Text, frm.txtEmail.Text, frm.txtTelefono.Text, frm.txtLicencia.Text)
                If Not IsNothing(dtAzure) Then
                    Me.gridAzure.DataSource = dtAzure

                    ' Cells are rewritten after binding, so the grid shows these labels instead of
                    ' the values returned by the service.
                    For Each row In Me.gridAzure.Rows
                        row.Cells("nombreprograma").Value = CortarTexto(row.Cells("nombreprograma").Value)
                        'campo Emp_Word
                        If row.Cells("Emp_Word").Value = 0 Then
                            row.Cells("Emp_Word").Value = "Otros"
                        ElseIf row.Cells("Emp_Word").Value = 1 Then
                            row.Cells("Emp_Word").Value = "Gestión V11"
                        ElseIf row.Cells("Emp_Word").Value = 2 Then
                            row.Cells("Emp_Word").Value = "Gestión V12"
                        ElseIf row.Cells("Emp_Word").Value = 3 Then
                            row.Cells("Emp_Word").Value = "Gestión V14"
                        ElseIf row.Cells("Emp_Word").Value = 4 Then
                            row.Cells("Emp_Word").Value = "Gestión V20"
                        ElseIf row.Cells("Emp_Word").Value = 5 Then
                            row.Cells("Emp_Word").Value = "BRAVA"
                        ElseIf row.Cells("Emp_Word").Value = 8 Then
                            row.Cells("Emp_Word").Value = "NOVA"
                        End If
                        'color de la fila del grid
                        Me.gridAzure.Columns("Estado_linea").Visible = True
                        ' Row colour follows Estado_linea: 1 yellow, 2 green, 3 red; other values
                        ' keep the default style.
                        If row.Cells("Estado_linea").Value = 1 Then
                            row.DefaultCellStyle.BackColor = Color.Yellow
                        ElseIf row.Cells("Estado_linea").Value = 2 Then
                            row.DefaultCellStyle.BackColor = Color.Green
                        ElseIf row.Cells("Estado_linea").Value = 3 Then
                            row.DefaultCellStyle.BackColor = Color.Red
                        End If

                    Next


                End If


            End If

        End If
    End Sub

    Private Sub btnVisitarAzure_Click(sender As Object, e As EventArgs)
        If Me.sw_Cargar And Me.sw_NombreCliente Then
            Dim frm As New ConexionODBC.frmRegistroCliente(BD, Utiles, PermisosFrm, Me.codigo)
            frm.Show()
        End If

    End Sub

    Private Sub gridPagos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPagos.CellContentClick
        Dim numAlbaran As Long

        ' Header clicks arrive with RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            If e.ColumnIndex = Me.gridPagos.Columns("colVisualizar").Index Then     'BOTON VISUALIZAR REGISTROS ALBARANES/FACTURAS ASOCIADOS AL PAGO
                ' The visualize button only works for client invoices (compared
                ' case-insensitively), a collected amount above zero and a delivery note that
                ' Comprobar_Pago_De_Albaran_Facturado accepts; every other case shows the same
                ' no-records message.
                If Me.OrigenTablaRegistros.ToLower = "facturasclientes" Then
                    If Me.gridPagos.CurrentRow.Cells("colCobrado").Value > 0 Then
                        numAlbaran = Me.gridPagos.Rows(e.RowIndex).Cells("Num_Albaran").Value
                        If Comprobar_Pago_De_Albaran_Facturado(numAlbaran) Then
                            ' The delivery-note panel takes the payments panel's place and size,
                            ' and the payments panel is hidden while it is shown.
                            Me.frRegistroAlbaranes.Location = New Point(0, 0)
                            Me.frRegistroAlbaranes.Size = Me.frPagos.Size
                            Me.frPagos.Visible = False
                            Me.frRegistroAlbaranes.Visible = True
                            Cargar_GridRegistroAlbaranes(BD, Me.OrigenTablaRegistros, numAlbaran, Me.gridRegistroAlbaranes)
                        Else
                            Dim kk As MsgBoxResult = MsgBox("Sin Registros Asociados.", MsgBoxStyle.Information, "Registro Albaranes")
                        End If
                    Else
                        MsgBox("Sin Registros Asociados.", MsgBoxStyle.Information, "Registro Albaranes")
                    End If
                Else
                    Dim kk As MsgBoxResult = MsgBox("Sin Registros Asociados.", MsgBoxStyle.Information, "Registro Albaranes")
                End If

            ElseIf e.ColumnIndex = Me.gridPagos.Columns("Col_Eliminar").Index Then   'BOTON ELIMINAR PAGO
                ' Row 0 falls to the insufficient-permissions message instead of asking to delete.
                If e.RowIndex > 0 Then
                    Dim kk As MsgBoxResult = MsgBox("¿Seguro que deseas eliminar el pago?", MsgBoxStyle.OkCancel, "Eliminar PAGO")
                    If kk = MsgBoxResult.Ok Then
                        ' Table and key column default to client payments; for example, invoice
                        ' 125 and payment 7 give the filter "Num_Factura=125 and
                        ' Id_Pago_Cliente=7".
                        Dim Tabla As String = "Pagos_Clientes"
                        Dim cIDAlbaran As String = "Id_Pago_Cliente"
                        ' This comparison and the one at 142 are exact, unlike the lowercased
                        ' check at 108.
                        If Me.OrigenTablaRegistros = "FacturasProveedores" Then
                            Tabla = "Pagos_Proveedor"
                            cIDAlbaran = "Id_Pago_Proveedor"

                        End If
                        Dim IdAlbaran As Long = Me.gridPagos.Rows(e.RowIndex).Cells("Id_Pago").Value

                        Me.BD.Delete_BD_Local(Tabla, "Num_Factura=" & Me.lblNumFacturaCobro.Text & " and " & cIDAlbaran & "=" & IdAlbaran)

                        If Me.OrigenTablaRegistros = "FacturasClientes" Then
                            ' The invoice is marked pending again after any payment is deleted,
                            ' whatever other payments remain.
                            Dim IdRes As Integer = BD.Update_BD_Local("facturas_clientes", "Pendiente_Cobro=1", "Num_Factura=" & Me.lblNumFacturaCobro.Text)
                        Else
                            Dim IdRes As Integer = BD.Update_BD_Local("facturas_Proveedores", "Pendiente_Cobro=1", "Num_Factura=" & Me.lblNumFacturaCobro.Text)
                        End If



                        ' Defaults to 0 when the cell is Nothing, so the incidence text still
                        ' shows an amount.
                        Dim ImporteF As Double = 0
                        If Not IsNothing(Me.gridPagos.Rows(e.RowIndex).Cells("Col_Cobrado").Value) Then
                            ImporteF = Me.gridPagos.Rows(e.RowIndex).Cells("Col_Cobrado").Value
                        End If

                        If Me.OrigenTablaRegistros = "FacturasProveedores" Then
                            ' Logs the deletion as incidence type 35 under the current employee's
                            ' code, with the invoice number and the amount removed.
                            BD.GenerarIncidencia("Travel", "Eliminar Pago Factura: " & Me.PermisosFrm.codigo, "", "", 35, Me.PermisosFrm.codigo, "Eliminar Pago Factura Proveedor: " & Me.lblNumFacturaCobro.Text & " Cantidad Pagada: " & ImporteF)
                        Else
                            BD.GenerarIncidencia("Travel", "Eliminar Pago Factura: " & Me.PermisosFrm.codigo, "", "", 35, Me.PermisosFrm.codigo, "Eliminar Pago Factura : " & Me.lblNumFacturaCobro.Text & " Cantidad Pagada: " & ImporteF)
                        End If

                        ' Hides the delete panel, then reloads the payments so the deleted row
                        ' disappears.
                        Me.frEliminarPago.Visible = False
                        '-- Refrescar Pagos Recibidos
                        Cargar_Grid_Pagos(Me.lblNumFacturaCobro.Text, Me.OrigenTablaRegistros)
                    End If
                Else
                    Dim kk As MsgBoxResult = MsgBox("Permisos Insuficientes.", MsgBoxStyle.OkOnly)
                End If
            End If

        End If
    End Sub

End Class
End Namespace
