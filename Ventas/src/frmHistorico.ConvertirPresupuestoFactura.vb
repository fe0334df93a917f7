Imports System.Windows.Forms
Imports ConexionBD

Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' _conBD and _Tablas are handed to every dialog opened here. _conBD also carries idCliente and
    ''' tienda, which narrow the message query in Insert_BD_Mensajes.
    ''' </summary>
    Dim _conBD As ConexionBD.ConexionBD
    Dim _Tablas As Utilidades.Utilidades1

    ''' <summary>
    ''' Offsets added to the form's Left/Top and to Panel3's position to build a screen point.
    ''' </summary>
    Dim _xpos As Integer
    Dim _ypos As Integer

    ''' <summary>
    ''' _idOrigen is the document whose client is checked before conversion, and it is passed to
    ''' frmAccionesGuardar as the origin. _DescPresupuesto is the description passed with it.
    ''' </summary>
    Dim _idOrigen As Long
    Dim _DescPresupuesto As String

    ''' <summary>
    ''' The sale being converted: it goes to frPasarAFactura, to convertirPresupuesto_Factura as the
    ''' source, and it filters the mensajes query by documento.
    ''' </summary>
    Friend idVentaNew As Long

    Private Sub btnConvertirPresupuestoFactura_Click(sender As Object, e As EventArgs) Handles btnConvertirPresupuestoFactura.Click
        ' comprobar acceso a la factura, en caso de tener el Ticketbai activado
        If TicketbaiActivado Then
            ' If either e-invoice check reports the client as incomplete, the handler leaves
            ' before any dialog opens, so nothing is converted. Both checks run when both flags
            ' are on.
            If ClienteIncompletoTicketbai(_idOrigen) = True Then Exit Sub 'KO
        End If

        If VeriFactuActivado Then
            If ClienteIncompletoVeriFactu(_idOrigen) = True Then Exit Sub 'KO
        End If

        Dim puntoPanel3 As New Point
        puntoPanel3.X = Me.Left + _xpos + Panel3.Left
        puntoPanel3.Y = Me.Top + _ypos + Panel3.Top


        ' The dialog receives the client name and amount as displayed text. Afterwards only its OK
        ' result and its dtpFechaFactura date are used.
        Dim F As New frPasarAFactura(_conBD, _Tablas, lblCliente.Text, idVentaNew, lblImporte.Text, False)
        If F.ShowDialog = DialogResult.OK Then

            ' The invoice number is drawn once, so the conversion, the submission and the closing
            ' dialog all refer to the same invoice.
            Dim idFactura = ObtenerNumVenta(_conBD, Principal.TIPO_FACTURA)
            ' Submission, the closing dialog and the list reload happen only when the conversion
            ' returns True. Otherwise the handler just disposes the dialog.
            If convertirPresupuesto_Factura(_conBD, idVentaNew, idFactura, Principal.TIPO_FACTURA, Principal.EmpleadoActual, F.dtpFechaFactura.Value) Then
                ' enviar factura a la hacienda foral
                If TicketbaiActivado Then
                    ' Only one service is notified: TicketbaiActivado is tested first, so
                    ' EnviarVerifactu runs only when that flag is off.
                    EnviarTicketBai(idFactura, True)
                ElseIf VeriFactuActivado Then
                    EnviarVerifactu(idFactura, True)
                End If

                ' CDbl parses lblImporte.Text with the current culture, so the label must hold a
                ' number in that format or this line throws.
                Dim fcerrar As New frmAccionesGuardar(
                    _conBD, _Tablas, Principal.TIPO_FACTURA, idFactura, _idOrigen, CDbl(lblImporte.Text), _DescPresupuesto, Principal.EmpleadoActual, False, False, 0, 0, False)

                fcerrar.ShowDialog()
                fcerrar.Dispose()

                ' Reloads the document list once the new invoice exists, then hides frDatos.
                Busca_Factura(True, False)
                frDatos.Visible = False

            End If
        End If
        ' F is disposed whether or not the dialog returned OK. fcerrar is disposed right after its
        ' own ShowDialog.
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Copies each mensajes row of document idVentaNew into a new row under grupo, with tipo
    ''' 'Servicio' and carrito 0. For 'Taller' rows it also lowers article stock and, when
    ''' COMPGRUPSERV is set, records a purchase. Returns False if any step throws, and rows written
    ''' before the exception stay.
    ''' </summary>
    Private Function Insert_BD_Mensajes(grupo As Long) As Boolean
        Dim retorno As Boolean = True

        Try
            Dim resultados As DataTableReader

            Dim strSQL = "SELECT * FROM mensajes WHERE documento=" & idVentaNew

            ' The store filter is added only when a client filter is set, because tienda is tested
            ' inside this branch.
            If _conBD.idCliente > 0 Then
                strSQL = strSQL & " AND cliente=" & _conBD.idCliente
                If _conBD.tienda > 0 Then strSQL = strSQL & " AND tienda=" & _conBD.tienda
            End If


            resultados = _conBD.ConsultaBD_DataTableReader(strSQL)

            Do While resultados.Read
                Dim strInsert As String

                strInsert = "INSERT INTO mensajes (grupo, tipo, documento, cliente, tienda, carrito, fecha, hora, destino, texto, adjunto) VALUES ("
                strInsert = strInsert & CStr(grupo) & ","
                strInsert = strInsert & "'Servicio'" & ","
                strInsert = strInsert & "'" & TextoSQL(resultados("documento")) & "'" & ","
                strInsert = strInsert & "'" & TextoSQL(resultados("cliente")) & "'" & ","
                strInsert = strInsert & "'" & TextoSQL(resultados("tienda")) & "'" & ","
                strInsert = strInsert & "0" & ","
                strInsert = strInsert & "'" & TextoSQL(resultados("fecha")) & "'" & ","
                strInsert = strInsert & "'" & TextoSQL(resultados("hora")) & "'" & ","
                strInsert = strInsert & "'" & TextoSQL(resultados("destino")) & "'" & ","
                ' texto and adjunto go through Convert.ToString, which turns DBNull into an empty
                ' string before quotes are doubled. The other columns go through TextoSQL.
                strInsert = strInsert & "'" & Convert.ToString(resultados("texto")).Replace("'", "''") & "'" & ","
                strInsert = strInsert & "'" & Convert.ToString(resultados("adjunto")).Replace("'", "''") & "'" & ")"

                _conBD.Insert_BD_Local("mensajes", strInsert, "")

                ' For a 'Taller' row, the current stock is read and reduced by cantidad. For
                ' example, stock 10 and cantidad 3 writes stock=7 for that article code.
                If resultados("destino") = "Taller" Then
                    ' Descontamos el stock de las materias de taller
                    Dim stLt = ObtenerStock(_conBD, resultados("articulo"))

                    ' Actualizamos el stock del articulo de taller
                    _conBD.Update_BD_Local("articulos", "stock=" & stLt - resultados("cantidad"), "codigo=" & resultados("articulo"))

                    ' The purchase row repeats the article, text and quantity with today's short
                    ' date and cost 0. It stores the current employee's code in proveedor and tags
                    ' the row with grupo.
                    If COMPGRUPSERV Then
                        strInsert = ""
                        strInsert = strInsert & "INSERT INTO compras (articulo, nombre, cantidad, fecha, proveedor, coste, grupo) VALUES ("
                        strInsert = strInsert & "'" & TextoSQL(resultados("articulo")) & "'" & ","
                        strInsert = strInsert & "'" & Convert.ToString(resultados("texto")).Replace("'", "''") & "'" & ","
                        strInsert = strInsert & "'" & TextoSQL(resultados("cantidad")) & "'" & ","
                        strInsert = strInsert & "'" & Date.Now.ToShortDateString & "'" & ","
                        strInsert = strInsert & "'" & Principal.EmpleadoActual.codigo & "'" & ","
                        strInsert = strInsert & "0,"
                        strInsert = strInsert & "'" & grupo & "'"
                        strInsert = strInsert & ")"

                        _conBD.Insert_BD_Local("compras", strInsert, "")
                    End If
                End If
            Loop
        Catch ex As Exception
            ' The exception is swallowed, so callers see only False.
            retorno = False
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Concatenating with "" turns Nothing or DBNull into text before single quotes are doubled.
    ''' For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function TextoSQL(valor As Object) As String
        Return ("" & valor).Replace("'", "''")
    End Function

End Class
