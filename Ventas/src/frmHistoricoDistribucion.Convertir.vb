' Converts the document held in idDocPago2 into an invoice and copies its sale lines into payment
' records. The Convertir click handler opens a conversion dialog. If the dialog returns OK, the
' handler takes a new invoice number, converts the document, shows the save-actions dialog and
' restores the form layout from settings. CobradoPresupuesto reads the Ventas rows of that same
' document and inserts one PagoVentas row per line. For lines with the automatic payment code, it
' lowers product stock and can also log a stock movement. TextoSQL prepares each value for those
' string-built statements.
Imports System.Data.SqlClient
Imports ConexionBD

Imports Utilidades
Imports ClasesDocumentacion
Imports System.Object
Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Helper object passed unchanged to both dialogs opened from the Convertir handler.
    ''' </summary>
    Dim util As Utilidades.Utilidades1

    ''' <summary>
    ''' Offsets added to the form and Panel3 coordinates when the handler computes a dialog
    ''' position.
    ''' </summary>
    Dim origenX As Integer
    Dim origenY As Integer

    Dim descripcionIdioma As String

    ''' <summary>
    ''' Identifies the document being converted; the dialog, the conversion call and
    ''' CobradoPresupuesto's query all read it, so it must be set before either runs.
    ''' </summary>
    Friend idDocPago2 As Long

    Private Sub cmdConvertir_Click(sender As Object, e As EventArgs) Handles cmdConvertir.Click

        Dim posicion As New Point

        'la posicion del formulario segun la posicion del objeto que abre el formulario
        posicion.X = Me.Left + origenX + Panel3.Left
        posicion.Y = Me.Top + origenY + Panel3.Top

        ' The dialog receives the client and amount as label text; its date picker is read after
        ' OK and becomes the invoice date.
        Dim form As New frPasarAFactura(bd, util, lblCliente.Text, Me.idDocPago2, lblImporte.Text, CBool(My.Settings.MostrarHoraVentas))
        If form.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'obtener el numVenta de la factura de la tabla de ventas
            Dim numventa As Long

            ' The number is fetched once so the conversion and the actions dialog refer to the
            ' same invoice.
            numventa = ObtenerNumVenta(bd, Traduccion.traduccion.Facturas)
            'hago la llamada con el numventa que me pasan como parametro
            If convertirPresupuesto_Factura(bd, Me.idDocPago2, numventa, Traduccion.traduccion.Facturas, Principal.formaPago, form.dtpFechaFactura.Value) Then

                Dim formAcciones As New frmAccionesGuardar(bd, util, Traduccion.traduccion.Facturas, numventa, idCliente, Me.lblImporte.Text, Me.descripcionIdioma, Principal.formaPago, CBool(My.Settings.GenerarPDF), CBool(My.Settings.AbrirPDF), My.Settings.ImpresionDirecta, My.Settings.ImpresoraDirecta, CBool(My.Settings.MostrarHoraVentas))

                formAcciones.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here explicitly.
                formAcciones.Dispose()


                CompletarOcultarBotonNavegacion(CBool(My.Settings.MostrarBotoneraNavegacion), CBool(My.Settings.MostrarMenu))

                frDatos.Visible = CBool(My.Settings.HistoricoCompleto)

                Exit Sub
            End If
        End If

    End Sub
    Private Function CobradoPresupuesto(ByVal idPresupuesto As Long) As Boolean


        CobradoPresupuesto = False
        Try

            ' The rows come from idDocPago2, not idPresupuesto. The client filter applies only
            ' when a client is set, and the store filter only within that case.
            Dim sel As String = "select * from Ventas where " & traduccion.traduccion.num_Documento & "=" & Me.idDocPago2
            If Me.bd.idCliente > 0 Then
                sel = sel & " and idcliente=" & Me.bd.idCliente
                If bd.tienda > 0 Then sel = sel & " and tienda=" & bd.tienda
            End If
            Dim drventa As DataTableReader = Me.bd.ConsultaBD_DataTableReader(sel)

            ' Each sale line produces exactly one PagoVentas insert, whose document column is set
            ' to idPresupuesto.
            While drventa.Read

                Dim consulta3 As String = traduccion.traduccion.num_Documento & "='" & idPresupuesto & "'"
                consulta3 = consulta3 & ",idprod='" & TextoSQL(drventa.Item("idprod")) & "'"
                consulta3 = consulta3 & ",Descripcion='" & TextoSQL(drventa.Item("Descripcion")) & "'"
                consulta3 = consulta3 & ",PrecioProducto='" & TextoSQL(drventa.Item("PrecioProducto")) & "'"
                consulta3 = consulta3 & ",Total='" & TextoSQL(drventa.Item("Total")) & "'"
                consulta3 = consulta3 & ",CantidadProducto='" & TextoSQL(drventa.Item("CantidadProducto")) & "'"
                consulta3 = consulta3 & ",Iva='" & TextoSQL(drventa.Item("Iva")) & "'"
                consulta3 = consulta3 & ",Descuento='" & TextoSQL(drventa.Item("Descuento")) & "'"
                consulta3 = consulta3 & ",idFamilia='" & TextoSQL(drventa.Item("idFamilia")) & "'"
                consulta3 = consulta3 & ",FechaVenta='" & TextoSQL(drventa.Item("FechaVenta")) & "'"
                consulta3 = consulta3 & ",FormaPagoCobro='" & TextoSQL(drventa.Item("FormaPagoCobro")) & "'"
                consulta3 = consulta3 & ",idcliente='" & TextoSQL(drventa.Item("idcliente")) & "'"


                Me.bd.Insert_BD_Local(traduccion.traduccion.PagoVentas, consulta3, "")

                'hay que toqruisuar lo productos que tiene

                If drventa.Item("FormaPagoCobro") = traduccion.traduccion.taquilla_automatico Then

                    'si es un probelma me arruina todos los stoc pues no le permite ejecutar el insert
                    Dim stockprod As Double = ObtenerStock(Me.bd, CLng(drventa.Item("idprod")))

                    ' New stock is the current stock minus the line quantity; for example, stock
                    ' 10 and quantity 3 store '7'.
                    Me.bd.Update_BD_Local(traduccion.traduccion.Productos, traduccion.traduccion.Stock & "='" & (stockprod - drventa.Item("CantidadProducto")) & "'", Condicion_idProducto & drventa.Item("idprod"))


                    ' The stock movement is logged only when the MySQL flag is on, and it is
                    ' stamped with today's short date rather than the sale date.
                    If Principal.MySQl_ON Then

                        consulta3 = ""
                        consulta3 = consulta3 & "idProducto='" & TextoSQL(drventa.Item("idprod")) & "'"
                        consulta3 = consulta3 & ",Precio='" & TextoSQL(drventa.Item("PrecioProducto")) & "'"
                        consulta3 = consulta3 & ",Cantidad='" & TextoSQL(drventa.Item("CantidadProducto")) & "'"
                        consulta3 = consulta3 & ",Fecha='" & DateTime.Now.ToShortDateString() & "'"
                        consulta3 = consulta3 & ",Documento='" & idPresupuesto & "'"
                        consulta3 = consulta3 & ",FormaPago='" & TextoSQL(Principal.formaPago.codigo) & "'"
                        consulta3 &= ",Tipo='Venta'"
                        Me.bd.Insert_BD_Local("MovimientosStock", consulta3, "")

                    End If


                End If

            End While


        Catch ex As Exception
            ' An exception stops the loop; rows inserted before it are kept.
            CobradoPresupuesto = True
        End Try


    End Function

    ''' <summary>
    ''' Nothing and DBNull become an empty string; otherwise single quotes are doubled, so it's
    ''' becomes it''s and can sit inside the quoted SQL values.
    ''' </summary>
    Private Shared Function TextoSQL(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function
End Class
