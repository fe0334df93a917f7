' Fills the configuration form's controls from the rows returned by the queries "detalleconfig",
' "numeracionconfig" and "datosempresa". Each lookup builds its query string the same way, runs it
' through _conexionBd.ConsultaBD and reads only the first row returned. When there is no row, the
' controls keep their designer values or the defaults set here. _canSave is True while loading and
' False once loading finishes. CargarCheckDobleNumeracion runs last, while _canSave is still True.
Imports System.Data.OleDb

Imports ConexionBD.cConexion
Imports System.io
Imports System.Math

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The detalleconfig query is built and run five times, and numeracionconfig five times. Any
    ''' setting that a query does not return leaves its control untouched, apart from the explicit
    ''' defaults assigned before each read.
    ''' </summary>
    Private Sub LoadConfiguration()
        lblInfoNumero.Text = Year(Date.Now) & ". La siguiente numeración se utilizará automáticamente:"
        ' Set here and cleared at the end, so _canSave is True for the whole load, including the
        ' call to CargarCheckDobleNumeracion.
        _canSave = True

        Dim sql As String = "detalleconfig"
        ' The tienda filter is added only when idCliente is positive. For example, idCliente 5 and
        ' tienda 0 gives "detalleconfig where idcliente = 5". When idCliente is 0, there is no
        ' filter, and the first row returned is used.
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        Dim dr As OleDbDataReader
        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            txtCuenta.Text = IIf(IsDBNull(dr("nombre_cuenta")), "", dr("nombre_cuenta"))
            txt_piefactura.Text = IIf(IsDBNull(dr("nombre_pie")), "", dr("nombre_pie"))

            ' A null value in either column leaves its checkbox ticked.
            chkMostrarDesglose.Checked = IIf(IsDBNull(dr("MostrarDesglose")), True, dr("MostrarDesglose"))
            chkMostrarObsPago.Checked = IIf(IsDBNull(dr("MostrarObsPago")), True, dr("MostrarObsPago"))

            ' The same PidePWCliente value drives both the button's visibility and _pidePWCliente.
            cmdPidePWActivo.Visible = dr("PidePWCliente")
            _pidePWCliente = dr("PidePWCliente")

            ' optFactA4 is always checked first. optFactA5 is then checked only when column a4
            ' holds an empty string.
            optFactA4.Checked = True 'SIEMPRE FACTURA A4
            If dr("a4") = "" Then
                optFactA5.Checked = True
            End If

            If dr("num_anyo") = True Then
                optNum_Anyo.Checked = True
            Else
                optNum.Checked = True
            End If

            ' Null gives a slider value of 2 and a blank label. The value -2 means "no expiry":
            ' the slider is disabled and reset to 2, and lblDuracion.Tag is not updated. Any other
            ' value, such as 7, sets the slider, sets Tag to 7 and shows "7 dia/s".
            If IsDBNull(dr.Item("duracion_presupuesto")) Then
                tbPresupuesto.Value = 2
                lblDuracion.Tag = 2
                lblDuracion.Text = ""
            ElseIf dr.Item("duracion_presupuesto") = -1 Then
                tbPresupuesto.Value = dr("duracion_presupuesto")
                lblDuracion.Tag = tbPresupuesto.Value
                lblDuracion.Text = ""
            ElseIf dr.Item("duracion_presupuesto") = -2 Then
                lblDuracion.Text = "Sin caducidad"
                tbPresupuesto.Enabled = False
                chkNuncaCaducaPresupuesto.Checked = True

                tbPresupuesto.Value = 2
            Else
                tbPresupuesto.Value = dr("duracion_presupuesto")
                lblDuracion.Tag = tbPresupuesto.Value
                lblDuracion.Text = tbPresupuesto.Value & " dia/s"
            End If

        End If

        dr.Close()

        sql = "numeracionconfig"
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            ' A null num_factura falls back to the literal pattern. Tag keeps the text as loaded.
            txtNumFactura.Text = IIf(IsDBNull(dr("num_factura")), "ºNºFA0000", dr("num_factura"))
            txtNumFactura.Tag = txtNumFactura.Text
        End If
        dr.Close()

        sql = "numeracionconfig"
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            ' The albarán, presupuesto, abono and boleta boxes each read num_factura from the
            ' first numeracionconfig row, with the same fallback.
            txtAlbaran.Text = IIf(IsDBNull(dr("num_factura")), "ºNºFA0000", dr("num_factura"))
            txtAlbaran.Tag = txtAlbaran.Text
        End If
        dr.Close()

        sql = "numeracionconfig"
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            txtPresupuesto.Text = IIf(IsDBNull(dr("num_factura")), "ºNºFA0000", dr("num_factura"))
            txtPresupuesto.Tag = txtPresupuesto.Text
        End If
        dr.Close()

        sql = "numeracionconfig"
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            txtAbono.Text = IIf(IsDBNull(dr("num_factura")), "ºNºFA0000", dr("num_factura"))
            txtAbono.Tag = txtAbono.Text
        End If
        dr.Close()

        sql = "numeracionconfig"
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            txtBoleta.Text = IIf(IsDBNull(dr("num_factura")), "ºNºFA0000", dr("num_factura"))
            txtBoleta.Tag = txtBoleta.Text
        End If
        dr.Close()

        'BLOQUEO VENTA SI STOCK NEGATIVO
        cmdBloqueaVentaActivo.Visible = False

        sql = "detalleconfig"
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            cmdBloqueaVentaActivo.Visible = True
        End If
        dr.Close()

        cmdEliminarDatosPrueba.Visible = False

        ' The delete-test-data button can appear only when _isEnabled is set and the row's
        ' idcliente differs from "0".
        If _isEnabled Then

            sql = "detalleconfig"
            If _conexionBd.idCliente > 0 Then
                sql = sql & " where idcliente = " & _conexionBd.idCliente
                If _conexionBd.tienda > 0 Then
                    sql = sql & " and tienda = " & _conexionBd.tienda
                End If
            End If

            dr = _conexionBd.ConsultaBD(sql)
            If dr.Read Then
                If dr("idcliente") <> "0" Then cmdEliminarDatosPrueba.Visible = True
            End If
        End If

        ' These defaults hold whenever detalleconfig returns no row.
        chkFacturasEspeciales.Checked = False
        chkFacturasEspeciales.Text = "Numeración Múltiple (SI/NO)"
        txtEspecial1.Visible = False
        txtEspecial2.Visible = False
        txtEspecial3.Visible = False
        txtEspecial4.Visible = False


        sql = "detalleconfig"
        If _conexionBd.idCliente > 0 Then
            sql = sql & " where idcliente = " & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and tienda = " & _conexionBd.tienda
            End If
        End If

        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then

            ' When a row exists, multiple numbering is shown as on, with three text boxes visible
            ' and txtEspecial4 kept hidden.
            chkFacturasEspeciales.Checked = True
            chkFacturasEspeciales.Text = "Numeración Múltiple"

            txtEspecial1.Visible = True
            txtEspecial2.Visible = True
            txtEspecial3.Visible = True
            txtEspecial4.Visible = False

            'NUMERACION MULTIPLE V10
            Dim textos_num_multiple() As String
            ' numeracionino is split on ";" with binary comparison. For example, "A;B" gives
            ' txtEspecial1 "A", txtEspecial2 "B" and txtEspecial3 "". Any part after the third is
            ' ignored.
            textos_num_multiple = Split(dr("numeracionino"), ";", , 0)
            txtEspecial1.Text = textos_num_multiple(0)
            txtEspecial2.Text = If(textos_num_multiple.Length > 1, textos_num_multiple(1), "")
            txtEspecial3.Text = If(textos_num_multiple.Length > 2, textos_num_multiple(2), "")
        End If

        ' optModFac1 is the default. optModFac2 is chosen only when the first datosempresa row has
        ' idcliente 0.
        optModFac1.Checked = True

        sql = "datosempresa"
        dr = _conexionBd.ConsultaBD(sql)
        If dr.Read Then
            If dr("idcliente") = 0 Then
                optModFac2.Checked = True
            Else
                optModFac1.Checked = True
            End If
        End If
        dr.Close()

        CargarCheckDobleNumeracion()

        _canSave = False
    End Sub

End Class
