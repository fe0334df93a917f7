' Deletes one line item from a chosen kind of sale document and lists an item's articles in a
' grid, with all three routines reading the shared strItemEliminar (the document kind) and
' llngIdItemEliminar (the record id), which must be set, along with cConexion, before any call.
' EliminarItem places a confirmation dialog over the grid. On OK it first calls
' FormaPagoPermitirEliminar to delete the payment rows and, for some kinds, return stock. Only
' when that succeeds is the row removed from the kind's _LinRec table. ListarArticulos reads line
' rows joined to Productos and refills gridDetalles.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    Dim cConexion As ConexionBD.ConexionBD
    'ITEM QUE SE DESEA ELIMINAR '
    Dim strItemEliminar As String
    ''' <summary>
    ''' The same id is used as idFormaPago when deleting payment rows and as idLinRec when deleting
    ''' or listing lines.
    ''' </summary>
    Dim llngIdItemEliminar As Long

    Private Function EliminarItem() As Boolean
        Dim lblnCorrecto As Boolean = False

        Dim posicionX As Integer
        Dim posicionY As Integer
        Dim tamaño As Size

        'Posición X con la tabla
        Dim borderWidth As Integer = (Me.Width -
             Me.ClientSize.Width) / 2

        ' borderWidth is half the difference between outer and client width, e.g. 816 - 800 gives
        ' 8, so X becomes Left + grid.Left + 8 - 5.
        posicionX = Me.Left + gridVentas.Left + borderWidth _
                                - 5

        'Posición Y con la tabla
        posicionY = Me.Top + Panel3.Top + gridVentas.Top +
            5
        'Tomamos el tamaño de la tabla
        tamaño = gridVentas.Size

        ' Height runs from the grid's top to the bottom of frInfoVenta, so the dialog also covers
        ' the info panel below the grid.
        tamaño.Height = frInfoVenta.Top + frInfoVenta.Height - gridVentas.Top

        'activamos si está eliminando
        Me.TopMost = True
        ' Using disposes the dialog once the answer has been handled.
        Using f As New frmEliminar(New Point(posicionX, posicionY),
                                 tamaño, strItemEliminar)

        If f.ShowDialog() = DialogResult.OK Then
            ' Line rows are deleted only if the payment delete raised no exception, so a failure
            ' there leaves the line untouched.
            If FormaPagoPermitirEliminar() Then
                Dim ItemBorrado As String = ""
                ' Only these four kinds map to a _LinRec table name.
                If strItemEliminar = "Plazos" Then
                    ItemBorrado = "Plazos_LinRec"
                ElseIf strItemEliminar = "Factura" Then
                    ItemBorrado = "Factura_LinRec"
                ElseIf strItemEliminar = "Recibo" Then
                    ItemBorrado = "Recibo_LinRec"
                ElseIf strItemEliminar = "Recibo de Caja" Then
                    ItemBorrado = "ReciboCaja_LinRec"
                End If

                cConexion.Delete_BD_Local(ItemBorrado, "idLinRec=" &
                                              llngIdItemEliminar)
                ' True only when the user confirmed and both deletes ran; an exception from the
                ' line delete is not caught here.
                lblnCorrecto = True

            End If

        End If
        End Using
        Return lblnCorrecto

    End Function

    'borrar un detalle '
    Private Function FormaPagoPermitirEliminar() As Boolean

        ' Starts true and turns false only if the delete or the stock return throws.
        Dim lblnCorrecto As Boolean = True

        Dim ItemBorrado As String = ""
        If strItemEliminar = "Plazos" Then
            ItemBorrado = "VentaPlazos"
        ElseIf strItemEliminar = "Recibo" Then
            ItemBorrado = "FormaPagoRecibo"
        ElseIf strItemEliminar = "Factura" Then
            ItemBorrado = "FormaPagoFactura"
        ElseIf strItemEliminar = "Recibo de Caja" Then
            ItemBorrado = "VentaReciboCaja"
        End If

        Try
            ' Payment rows are keyed by idFormaPago, not idLinRec.
            cConexion.Delete_BD_Local(ItemBorrado, "idFormaPago=" & llngIdItemEliminar)
            ' Stock is returned only for Recibo and Factura, after the payment delete succeeds.
            If strItemEliminar = "Recibo" OrElse strItemEliminar = "Factura" Then
                DevolverStock(llngIdItemEliminar)
            End If

        Catch ex As Exception
            lblnCorrecto = False
        End Try
        Return lblnCorrecto

    End Function

    'listar los artículos con sus caracteristicas'

    Private Sub ListarArticulos()

        Dim strTipoEstado As String = ""
        Dim SelectConsultado As String = ""

        If strItemEliminar = "Plazos" Then
            strTipoEstado = "VentaPlazos"
        ElseIf strItemEliminar = "Factura" Then
            strTipoEstado = "VentaFactura"
        ElseIf strItemEliminar = "Recibo" Then
            strTipoEstado = "VentaRecibo"
        ElseIf strItemEliminar = "Abono" Then
            strTipoEstado = "VentaAbono"
        ElseIf strItemEliminar = "Recibo de Caja" Then
            strTipoEstado = "VentaReciboCaja"
        End If


        ' The table is strTipoEstado plus "_LinRec", e.g. "Recibo" gives VentaRecibo_LinRec; the
        ' join keeps only lines whose referencia exists in Productos.
        Dim strSelect As String = "select LR.idLinRec, " &
            "Pro.referencia, LR.descripcion, LR.precio, LR.Base, " &
            "LR.Importe, LR.iva," &
            "LR.dto1, LR.dto2, LR.irpf, LR.tipoIva, LR.idloteempresa," &
            "LR.unidades, LR.idtalla, LR.usarlote, LR.fecha_caduce " &
            "from " & strTipoEstado & "_LinRec" & " LR, Productos Pro " &
            "WHERE LR.referencia=Pro.referencia And LR.idLinRec=" & llngIdItemEliminar

        ' Factura swaps in a query on Factura_LinRec that also returns fecha_a_devolver, which the
        ' loop reads only for this kind.
        If strItemEliminar = "Factura" Then
            strSelect = "select LR.idLinRec, " &
                "Pro.referencia, LR.descripcion, LR.precio, LR.Base, " &
                "LR.Importe, LR.iva," &
                "LR.dto1, LR.dto2, LR.irpf, LR.tipoIva, LR.idloteempresa," &
                "LR.unidades, LR.idtalla, LR.usarlote, LR.fecha_caduce, LR.fecha_a_devolver " &
                "from Factura_LinRec LR, Productos Pro " &
                "WHERE LR.referencia=Pro.referencia And LR.idLinRec=" & llngIdItemEliminar
        End If

        ' The store filter is nested, so it applies only when a client filter is also present;
        ' both name strTipoEstado as the table.
        If cConexion.idCliente > 0 Then
            strSelect = strSelect & " AND " & strTipoEstado & ".idCliente=" & cConexion.idCliente
            If cConexion.tienda > 0 Then
                strSelect = strSelect & " AND " & strTipoEstado & ".tienda=" & cConexion.tienda
            End If
        End If

        Dim dtables As DataTableReader = cConexion.ConsultaBD_DataTableReader(strSelect)

        ' The grid is cleared first, so it shows only the rows of this query.
        gridDetalles.Rows.Clear()
        While dtables.Read()
            ' These defaults, 0 and 1 Jan 1900, stay in place for other kinds and for null
            ' columns.
            Dim fechaCaducar As Long = 0
            Dim fecha As Date = #01/01/1900#

            If strItemEliminar = "Factura" Then

                If IsDBNull(dtables("fecha_caduce")) = False Then
                    fechaCaducar = dtables("fecha_caduce")
                End If
                If IsDBNull(dtables("fecha_a_devolver")) = False Then
                    fecha = dtables("fecha_a_devolver")
                End If


            End If

            ' A null descripcion is passed as an empty string; the date values reach the grid only
            ' for Factura.
            Nuevologartículo(dtables("idLinRec"),
                      IIf(IsDBNull(dtables("descripcion")) = True, "",
                      dtables("descripcion")), dtables("referencia"),
                      dtables("precio"), dtables("unidades"),
                      dtables("dto1"), dtables("dto2"),
                      dtables("irpf"), dtables("tipoIva"),
                      dtables("Importe"),
                      dtables("idtalla"),
                      False,
                      IIf(strItemEliminar = "Factura", fechaCaducar,
                      0), IIf(strItemEliminar = "Factura", fecha, #01/01/1900#)
                      )

        End While

        ' finRefresh runs once after every row has been added, and the save button is then hidden.
        finRefresh()

        cmdGuardar.Visible = False


    End Sub

End Class
