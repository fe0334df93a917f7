' Saves a sales document from the order form: the save button runs the checks, stores the header,
' writes each grid row as a detail record and then opens the post-save actions dialog.
' GuardarDetalles relies on form state set elsewhere (_tipo_documento, _num_factura_serie,
' _Impuesto_Incluido), so the header must be stored before the rows. For delivery notes and
' tickets, each product row also lowers the product stock and, when stock control is on, logs a
' stock movement.
Imports Utilidades
Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

#Region "Variables globales"
    Dim utl As Utilidades1
    ''' <summary>
    ''' Compared with the Constantes document type strings; it picks the detail table, whether stock
    ''' changes, and which limit is checked.
    ''' </summary>
    Dim _tipo_documento As String
    Friend _id_documento As Long
    ''' <summary>
    ''' Written into every detail row and every stock movement as the document number that links
    ''' them to the header.
    ''' </summary>
    Dim _num_factura_serie As Long
    ''' <summary>
    ''' Tells ObtenerValorImpuesto whether the line price already includes the tax.
    ''' </summary>
    Dim _Impuesto_Incluido As Boolean
    ''' <summary>
    ''' Save refuses to go ahead unless this is above zero.
    ''' </summary>
    Dim _num_lineas As Integer
#End Region
    Private Sub GuardarDetalles()
        Dim _Efectuar_CambioStock As Boolean = False
        Dim _tabla_detalles As String = ""
        ' The detail table name is the document type plus "_Det". Only delivery notes and tickets
        ' change stock. For an unknown type the table name stays empty.
        If _tipo_documento = Constantes.STR_ALBARANES Then
            _tabla_detalles = Constantes.STR_ALBARANES & "_Det"
            _Efectuar_CambioStock = True
        ElseIf _tipo_documento = Constantes.STR_FACTURAS Then : _tabla_detalles = Constantes.STR_FACTURAS & "_Det"
        ElseIf _tipo_documento = Constantes.STR_DEVOLUCIONES Then : _tabla_detalles = Constantes.STR_DEVOLUCIONES & "_Det"
        ElseIf _tipo_documento = Constantes.STR_TICKETS Then
            _tabla_detalles = Constantes.STR_TICKETS & "_Det"
            _Efectuar_CambioStock = True
        End If

        ' Each grid row becomes its own insert. An exception in one row is caught at the end of
        ' the loop body, and the loop moves on to the next row.
        For Each row As DataGridViewRow In gridDetalles.Rows
            Dim _id As Long = row.Cells(Constantes.colCodigo).Value
            Dim _ref As String = row.Cells(Constantes.colRef).Value
            Dim _desc As String = row.Cells(Constantes.colDescripcion).Value

            ' Cuts the description to its first 100 characters before it is stored.
            If _desc.Length > 100 Then _desc = _desc.Substring(0, 100)

            Dim _cantidad As Double = row.Cells(Constantes.colCantidades).Value
            Dim _importe As Double = row.Cells(Constantes.colImporte).Value
            Dim _porc_IVA As Double = row.Cells(Constantes.colIVA).Value
            Dim _precio As Double = row.Cells(Constantes.colPrecio).Value
            Dim _desc_linea As String = row.Cells(Constantes.colDesc).Value
            Dim _num_linea As Integer = row.Cells(Constantes.colNumLinea).Value
            Dim _descuento As Double = row.Cells(Constantes.colDescuento).Value
            Dim _id_servicio As Integer = row.Cells(Constantes.colServicio).Value

            'Si el id del servicio está vacío le meto un -1
            Dim _lineaServicio As Integer = Constantes.valorTipoServicio_SinLineaServicio
            ' The service line number is read from the cell Tag, not its Value; with no Tag it
            ' keeps the "no service line" constant.
            If IsNothing(row.Cells(Constantes.colLineaServicio).Tag) = False Then
                _lineaServicio = row.Cells(Constantes.colLineaServicio).Tag
            End If

            Dim _impuesto As Double = ObtenerValorImpuesto(_Impuesto_Incluido, _precio, _porc_IVA)
            ' Rounds half away from zero, so a tax of 0.125 is stored as 0.13, not 0.12 as
            ' banker's rounding would give.
            _impuesto = Math.Round(_impuesto, 2, MidpointRounding.AwayFromZero)

            Dim _tipo As String = row.Cells(Constantes.colTipo).Value

            Try
                Dim _varchar As String = ""
                ' The insert payload is a list of field@value pairs, each ending in ";". Text
                ' values have single quotes doubled so they stay valid inside SQL literals.
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_id@" & _num_factura_serie & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_cod@" & _id & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_ref@" & Replace(_ref, "'", "''") & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_desc@" & Replace(_desc, "'", "''") & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_importe@" & _importe & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_cantidad@" & _cantidad & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_pvpuni@" & _precio & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_impuesto@" & _impuesto & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_tipo_IVA@" & _porc_IVA & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_descuento@" & _descuento & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_tipo@" & Replace(_tipo, "'", "''") & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_linea@" & _num_linea & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_id_ser@" & _id_servicio & ";"
                _varchar &= Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_num_linea_ser@" & _lineaServicio & ";"

                ' Only invoices carry a link to the delivery note they came from. Each field is
                ' added only when the cell is not DBNull and holds a real value.
                If _tipo_documento = Constantes.STR_FACTURAS Then
                    If IsDBNull(row.Cells(Constantes.colAlbaran).Value) = False Then
                        ' A delivery note number of zero or less is treated as no link and left
                        ' out.
                        If row.Cells(Constantes.colAlbaran).Value > 0 And IsNothing(row.Cells(Constantes.colAlbaran).Value) = False Then
                            _varchar = _varchar & Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_albaran@" & row.Cells(Constantes.colAlbaran).Value & ";"
                        End If
                    End If
                    If IsDBNull(row.Cells(Constantes.colFechaAlbaran).Value) = False Then
                        ' The fixed default date in the comparison marks an empty delivery date,
                        ' so that value is not written.
                        If row.Cells(Constantes.colFechaAlbaran).Value <> #1/1/1900# And IsNothing(row.Cells(Constantes.colFechaAlbaran).Value) = False Then
                            _varchar = _varchar & Constantes.PREFIJO_CAMPOS_NOTAS_VENTAS & "_det_fecha_albaran@" & row.Cells(Constantes.colFechaAlbaran).Value & ";"
                        End If
                    End If
                End If

                Dim _insertado As Integer = conBD.Insert_BD_Local(_tabla_detalles, _varchar, "")

                If _Efectuar_CambioStock Then
                    If _tipo = Constantes.TIPO_LINEA_PRODUCTO Then
                        ' New stock is the current stock minus the line quantity: stock 10 with
                        ' quantity 3 gives 7, and a quantity of -2 gives 12.
                        Dim _stock_actual As Double = ObtenerStock(conBD, _id)
                        'Update del stock
                        Dim _update_stock As Integer = conBD.Update_BD_Local(Constantes.strTablaProductos, Constantes.strStock & "@" & _stock_actual - _cantidad & ";", Constantes.strCodigo & "=" & _id)

                        ' The movement log uses a different payload format, column='value' joined
                        ' by commas, and is written only when global stock control is enabled.
                        If Principal.controlStock = True Then
                            _varchar = ""
                            _varchar &= PREFIJO_CAMPOS_PRODUCTOS & "STOCK_Id='" & _id & "'"
                            _varchar &= ", " & PREFIJO_CAMPOS_PRODUCTOS & "STOCK_Descripcion='" & Replace(_desc, "'", "''") & "'"
                            _varchar &= ", " & PREFIJO_CAMPOS_PRODUCTOS & "STOCK_Cantidad='" & _cantidad & "'"
                            _varchar &= ", " & PREFIJO_CAMPOS_PRODUCTOS & "STOCK_Fecha='" & Date.Now.ToString(g_Formato_Fecha) & "'"
                            _varchar &= ", " & PREFIJO_CAMPOS_PRODUCTOS & "STOCK_NumDocumento='" & _num_factura_serie & "'"
                            ' Records the accessing employee's code as the receiver of the
                            ' movement.
                            _varchar &= ", " & PREFIJO_CAMPOS_CAMBIOSTOCK & "ID_Receptor='" & Principal.empAcceso.codigo & "'"
                            If _cantidad < 0 And _tipo_documento = Constantes.STR_DEVOLUCIONES Then
                                _varchar &= ", " & PREFIJO_CAMPOS_CAMBIOSTOCK & "Estado='V'"
                            Else
                                _varchar &= ", " & PREFIJO_CAMPOS_CAMBIOSTOCK & "Estado='C'"
                            End If
                            ' Stores the document type so the movement can be traced to its source
                            ' table.
                            _varchar &= ", " & PREFIJO_CAMPOS_CAMBIOSTOCK & "Tabla='" & _tipo_documento & "'"
                            'efectuamos la insercion del cambio de stock
                            conBD.Insert_BD_Local(Constantes.strTablaCAMBIOS_STOCK, _varchar, "")
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

#Region "Eventos de los controles - Formulario"
    ''' <summary>
    ''' Checks run in this order: the item limit for the document type, the sale date, at least one
    ''' line, then ValidarDatos. A failed check stops the save.
    ''' </summary>
    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        TopMost = False
        Dim _limite As String = ""
        If _tipo_documento = Constantes.STR_FACTURAS Then : _limite = "Facturas"
        ElseIf _tipo_documento = Constantes.STR_ALBARANES Then : _limite = "Albaranes"
        ElseIf _tipo_documento = Constantes.STR_DEVOLUCIONES Then : _limite = "Devoluciones"
        ElseIf _tipo_documento = Constantes.STR_TICKETS Then : _limite = "Tickets"
        End If

        ' The limit is checked against the form's date, using the name that matches the document
        ' type.
        If utl.ComprobarLimiteItems(_limite, dtpFecha.Value) = True Then
            Dim _fecha_correcta As Boolean = ComprobarFechaVenta(dtpFecha.Value, False)
            If _fecha_correcta Then
                If _num_lineas > 0 Then
                    Dim _datos_correctos As Boolean = ValidarDatos()
                    If _datos_correctos Then
                        ' The header is stored first. The detail rows then use _num_factura_serie
                        ' as their link, and FinalizarGuardado runs last.
                        Dim _cabecera_guardada As Boolean = GuardarCabecera()
                        GuardarDetalles()
                        FinalizarGuardado()
                    End If
                    TopMost = False
                    Dim _enviar_email As Boolean = False
                    ' Passes the first cell of the first row of DataGridView1, converted to
                    ' Double, along with the document number and id so the dialog can act on the
                    ' saved document.
                    Dim frm As New frmAccionesGuardar(conBD, utl, _tipo_documento, _num_factura_serie, _id_documento, CDbl(DataGridView1.Rows(0).Cells(0).Value), lblEmail.Text, Principal.empAcceso, _enviar_email, False, 0, 0, False)
                    ' Cancel leaves the form as it is. Any other result disposes the dialog,
                    ' clears the form and closes it with OK.
                    If frm.ShowDialog() = DialogResult.Cancel Then
                    Else
                        frm.Dispose()
                        LimpiarFormulario(True)
                        DialogResult = DialogResult.OK
                    End If
                Else
                    ' Shown when the line counter is zero, so an empty document is never saved.
                    MsgBox("Debe introducir al menos una linea.", MsgBoxStyle.Exclamation, "Aviso")
                End If
            Else
                TopMost = False
                Dim frmAviso As New Avisos.frmAvisoLimite(_limite)
                frmAviso.ShowDialog()
            End If
        End If
    End Sub
#End Region
End Class
