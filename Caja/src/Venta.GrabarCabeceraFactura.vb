' Writes an invoice header for a temporary sale. It reads the sale row from VentasCabecera, builds
' and runs an INSERT into FacturasABono, and then passes the same invoice number, identifier,
' client and date to GuardarDatosFacturaCliente and InsertApunteBD. If the invoice date is later
' than today, it raises an incident, and the table name on that incident depends on EsBoleta. The
' reader stays open through all of these calls and is closed only in the Finally block.
Imports System.Data.OleDb
Imports System.Globalization
Imports Comprobaciones

Partial Public Class Venta


    Public Sub GrabarCabecera_Factura(ByVal bd As ConexionBD.ConexionBD, ByVal identificador As String, _
                                      ByVal numFacReal As Long, ByVal NumVentaTemporal As Long, _
                                      ByVal FormaPago As String, ByVal pagaTarjeta As Double, _
                                      ByVal ventayaCerrada As Boolean, ByVal AbonoVenta As Boolean, _
                                      ByVal fechaCaja As Date, ByVal observaciones As String, ByVal ImportePagado As Double, ByVal EsBoleta As Boolean, Optional ByVal obsVentaDet As Object = Nothing)
        Dim sql As String

        ' The invoice date starts as the cash-register date and is replaced by the stored sale
        ' date only when the sale is already closed.
        Dim fechaFactura As Date = fechaCaja
        'Recuperamos la fecha de la venta en caso q la venta ya esta cerrada
        If ventayaCerrada = True Then
            fechaFactura = Me.obtenerFechaVentaYaCerrada(bd, numFacReal, NumVentaTemporal)
        End If

        ' The query returns the client column plus all other columns, and later steps read total,
        ' codigobarras, obs_factura and deudor from this row.
        Dim reader As OleDbDataReader = bd.ConsultaBD("select clientes, * from VentasCabecera where NumPedido = " & NumVentaTemporal)
        Try

        ' When no sale row matches, nothing is written and the method only closes the reader.
        If reader.Read Then
            sql = "insert into FacturasABono ( TipoIdentificador,Identificador,FechaFactura,IdFactura, "

            sql = sql & "Cliente,FechaOperacion,Fecha,NumFormaPago,Trabajador,CantidadEntregada,Tarjeta, "
            sql = sql & "FormaPago,Forma_Pago,visa,AbonoVenta,ImportePagado,codigobarras,obs_factura,deudor)"

            ' Single quotes are doubled so that text containing an apostrophe cannot end the SQL
            ' string literal early.
            sql = sql & " values ('" & Replace(identificador, "'", "''") & "','" & Replace(identificador, "'", "''") & "', '" & fechaFactura.Date & "',"
            sql = sql & numFacReal & ","

            sql = sql & "'" & Replace(reader("clientes").ToString, "'", "''") & "',"

            sql = sql & "'" & CDate(fechaFactura).Date & "',"
            sql = sql & "'" & CDate(Date.Now).Date & "',"
            ' FormaPago must be numeric text such as "3", because Long.Parse throws on anything
            ' else before the insert runs; the same text is also stored as a string further on.
            sql = sql & Long.Parse(FormaPago) & ", "
            sql = sql & "'" & Replace(Me.trabajador.Nombre, "'", "''") & "',"
            ' Invariant culture keeps the decimal point, so a total of 12,5 on a comma locale is
            ' written as 12.5.
            sql = sql & "" & Convert.ToString(reader("total"), CultureInfo.InvariantCulture) & "," & pagaTarjeta.ToString(CultureInfo.InvariantCulture) & ","
            sql = sql & "'" & Replace(FormaPago, "'", "''") & "','" & Replace(Me.Forma_Pago, "'", "''") & "',"
            sql = sql & Me.visa & "," & AbonoVenta & ","
            sql = sql & ImportePagado.ToString(CultureInfo.InvariantCulture) & ",'" & Replace(reader("codigobarras").ToString, "'", "''") & "','" & Replace(reader("obs_factura").ToString, "'", "''") & "','" & Replace(reader("deudor").ToString, "'", "''") & "')"

            bd.GrabacionBD(sql)


            GuardarDatosFacturaCliente(bd, numFacReal, identificador, reader("clientes"), CDate(fechaFactura).Date)

            '' insertamos el apunte en la tabla hco_operaciones_facturas
            Me.InsertApunteBD(bd, identificador, numFacReal, CDate(fechaFactura).Date, reader("total"),
                         CDate(Date.Now).Date, reader("clientes"), False, "true", "false", EsBoleta,
                         IIf(AbonoVenta, ImportePagado, 0)
            )


            ' Only the date parts are compared, so a sale later on the current day raises no
            ' incident.
            If CDate(fechaFactura).Date > Date.Now.Date Then
                If EsBoleta = False Then
                    bd.GenerarIncidencia("FacturasABono", "Factura: " & numFacReal, "", "", "Venta de fecha posterior al dia actual", TiposIncidencia.AvisoCaja, Importancia.Normal, reader("clientes") & " - " & numFacReal & " - " & CDate(fechaFactura).ToShortDateString & " - " & FormaPago)
                Else
                    bd.GenerarIncidencia("Facturas_Clientes", "Factura: " & numFacReal, "", "", "Venta de fecha posterior al dia actual", TiposIncidencia.AvisoCaja, Importancia.Normal, reader("clientes") & " - " & numFacReal & " - " & CDate(fechaFactura).ToShortDateString & " - " & FormaPago)
                End If
            End If
        End If
        Finally
            ' The reader is closed even when the insert or a later call throws.
            reader.Close()
        End Try
    End Sub

End Class
