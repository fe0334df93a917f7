' Option Compare Text makes every string comparison here case-insensitive, including the
' _tipo_venta checks. The code turns the current temporary sale into a fixed invoice and records
' it, then updates payment data, optionally sends the invoice electronically and switches the
' visible panels. Helper methods check whether an invoice already exists, read a sale date and
' join a description from query rows. All of them share idVenta, _tipo_venta, esA4, _tipoVenta and
' miConexion. Once the invoice has been created, idVenta holds the new invoice number.
Option Compare Text

Imports ConexionBD
Imports Utilidades

Partial Public Class frmAccionesGuardar
    Inherits System.Windows.Forms.Form

    Dim numVentaTemp As Long
    Dim _tipo_venta As String
    Dim _x As Utilidades.Utilidades1
    Dim _tipoVenta As Boolean ' contado=true credito=false
    ''' <summary>
    ''' Added to the stored invoice total when the sale movement is recorded.
    ''' </summary>
    Dim _suma As Double
    ''' <summary>
    ''' Gates both the invoice conversion and the electronic submission in btnImprimirFacFija_Click.
    ''' </summary>
    Dim esA4 As Boolean

    ''' <summary>
    ''' Builds the query from translated literals around idVenta, choosing one of two closing
    ''' literals by esBoleta. Returns True as soon as any row comes back.
    ''' </summary>
    Public Function existeFactura(esBoleta As Boolean) As Boolean
        existeFactura = False

        Dim cadena As String = _TextoTraducido.TextoLiteral(579) & idVenta & IIf(esBoleta, _TextoTraducido.TextoLiteral(315), _TextoTraducido.TextoLiteral(332))
        Dim dt2 As DataTableReader = miConexion.ConsultaBD_DataTableReader(cadena)
        If dt2.Read Then
            existeFactura = True
        End If
        dt2.Close()
        Return existeFactura

    End Function




    Private Sub btnImprimirFacFija_Click(sender As Object, e As EventArgs)

        If esA4 = True Then
            If _tipo_venta = "" Or _tipo_venta = "" Then
                If _tipoVenta = True Then
                    Dim importe As Double = 0
                    Dim totalFactura As Double = 0
                    Dim esTipoEspecial As Boolean = False
                    If _tipo_venta = "" Then
                        esTipoEspecial = True
                    End If

                    Dim idFactura As Long = 0
                    ' The new invoice number is obtained before anything is written, because both
                    ' the detail and the header are keyed by it.
                    idFactura = ObtenerNumVenta(miConexion, _tipo_venta, True)

                    ' Both dates are read by idVenta while it still holds the temporary sale id,
                    ' before it is reassigned further down.
                    Dim fechaVenta As Date = obtenerFechaVenta(miConexion, idVenta)
                    Dim fechaVencimiento As Date = obtenerFechaVencimientoTemp(miConexion, idVenta)

                    Dim vFactura As New Caja.Venta
                    vFactura.GrabarDetalle_Factura(miConexion, idFactura, idVenta, False, numVentaTemp, CLng(usuario.codigo), esTipoEspecial)
                    ' The sale date is formatted to the MySQL pattern and parsed back with CDate,
                    ' so only the parts that pattern keeps survive.
                    vFactura.GrabarCabecera_Factura(miConexion, (_x.disco_num & _x.proc), idFactura, idVenta, lblNomFPago.Tag, importe, False, False, CDate(fechaVenta.ToString(FormatoFechaMySQL)), txtObsVenta.Text, importe, esTipoEspecial, 0)

                    vFactura.BorrarDetalle_Factura_Temp(miConexion, idVenta, 0, "", 0)     'el temo lo borro ene sta funcion, los del stock no, eso se hace
                    vFactura.BorrarCabecera_Factura_Temp(miConexion, idVenta)

                    ' Runs after the invoice rows exist so the extra table can reference
                    ' idFactura.
                    If EsRepDominicana = True Then
                        GrabarTablaRepDominicana(miConexion, idFactura)
                    End If


                    ' Defaults to literal 581, replaced by 583 when _tipo_venta equals literal 15.
                    Dim tipoAccionGuardar As String = _TextoTraducido.TextoLiteral(581)
                    If _tipo_venta = _TextoTraducido.TextoLiteral(15) Then
                        tipoAccionGuardar = _TextoTraducido.TextoLiteral(583)
                    End If
                    If _tipo_venta = "" Then
                        tipoAccionGuardar = ""
                    End If

                    ' The total is read back from the stored invoice. The movement records that
                    ' total plus _suma, so 100 plus 5 gives 105.
                    totalFactura = ObtenerDatosFactura(miConexion, idFactura, 0, totalFactura, esTipoEspecial)
                    GuardarMovimientoVenta(miConexion, _tipo_venta, idFactura, fechaVenta.ToString(FormatoFechaMySQL), 0, tipoAccionGuardar, CLng(usuario.codigo), totalFactura + _suma, 0, 0)

                    MostrarNumeroFactura(CStr(idFactura))
                    ' From here on, the later updates and obtenerDescripcionFactura use the
                    ' invoice number rather than the temporary id.
                    idVenta = idFactura

                    If IsNothing(fechaVencimiento) = False Then
                        If _tipo_venta = "" Then
                            miConexion.Update_BD_Local("", "" & fechaVencimiento.ToString(FormatoFechaMySQL) & "", "" & idVenta)
                        ElseIf _tipo_venta = "" Then
                            Dim filas As Integer = miConexion.Update_BD_Local("", "" & fechaVencimiento.ToString(FormatoFechaMySQL) & "", "" & idVenta)
                        End If
                    End If
                End If
            End If
        End If

        ' Runs whenever _tipoVenta is True, even if the A4 block was skipped, in which case
        ' idVenta is still the temporary id.
        If _tipoVenta Then
            Dim estadoPago As String = ""
            If _tipo_venta = "" Then
                Dim filas As Integer = miConexion.Update_BD_Local("", "" & estadoPago & "", "" & idVenta)
            ElseIf _tipo_venta = "" Then
                Dim filas As Integer = miConexion.Update_BD_Local("", "" & estadoPago & "", "" & idVenta)
            Else
                Dim filas As Integer = miConexion.Update_BD_Local("", "" & estadoPago & "", "" & idVenta)
            End If
        End If

        If _tipo_venta = "" Then
            If esA4 = True Then
                ' Only A4 invoices are sent, and TicketBAI takes precedence when both submission
                ' flags are on.
                If TicketbaiActivado Then
                    EnviarTicketBai(False)
                ElseIf VeriFactuActivado Then
                    EnviarVerifactu(False)
                End If
            End If
            frFactura.Visible = False
            frImprimirEnviar.Visible = True
        ElseIf _tipo_venta = "" Then
            If esA4 = True Then
                If TicketbaiActivado Then
                    EnviarTicketBai(False)
                ElseIf VeriFactuActivado Then
                    EnviarVerifactu(False)
                End If
            End If
            frFactura.Visible = False
            frImprimirEnviar.Visible = True
        ElseIf _tipo_venta = _TextoTraducido.TextoLiteral(15) Then
            ' This sale type asks for a number of copies instead of showing the print-or-send
            ' panel.
            frNumCopias.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' Falls back to today's date, with no time part, when no row is returned or the column is
    ''' null.
    ''' </summary>
    Public Function obtenerFechaVenta(bd As ConexionBD.ConexionBD, numFactura As Long) As Date
        Dim fecha As Date = Date.Now.Date
        Dim consulta As String = "" & numFactura
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            If IsDBNull(dr("")) = False Then
                fecha = CDate(dr(""))
            End If
        End If
        dr.Close()
        Return fecha
    End Function


    ''' <summary>
    ''' The query is assembled from a type filter picked by _tipo_venta, optional client and store
    ''' filters, and a closing fragment. Returns an empty string when no rows match.
    ''' </summary>
    Private Function obtenerDescripcionFactura() As String
        Dim filtroTipo As String = ""
        Dim descripcion As String
        Dim consulta As String
        Dim dr As DataTableReader

        Select Case _tipo_venta
            Case _TextoTraducido.TextoLiteral(15)
                filtroTipo = ""
            Case ""
                filtroTipo = ""
            Case ""
                filtroTipo = ""
                If esA4 = True Then
                    If _tipoVenta = True Then
                        filtroTipo = ""
                    End If
                End If
        End Select

        descripcion = ""
        consulta = "" & idVenta & "" & filtroTipo & ""
        ' The store filter is only added when a client filter is present, so a store greater than
        ' 0 with no client is ignored.
        If miConexion.idCliente > 0 Then
            consulta = consulta & "" & miConexion.idCliente
            If miConexion.tienda > 0 Then
                consulta = consulta & "" & miConexion.tienda
            End If
        End If
        consulta &= ""

        dr = miConexion.ConsultaBD_DataTableReader(consulta)
        ' Column values from every row are appended in query order without separators.
        While dr.Read
            descripcion = descripcion & dr("")
        End While
        Return descripcion
    End Function
End Class
