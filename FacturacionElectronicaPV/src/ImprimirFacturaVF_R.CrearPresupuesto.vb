' Builds a quotation by copying a stored pre-sale into the PRESUPUESTO table and then generating a
' report from it. It also provides small lookups used elsewhere in the class: authorization
' numbers, fiscal and sequence codes, undiscounted totals and tips, all read through ConexionNet
' readers. A separate helper turns a slash-separated list of numbers into raw characters sent to a
' printer. The fields bd1, bd2, cn and the header texts must be set before CrearPresupuesto runs,
' because every row it writes copies them.
Imports FacturacionElectronicaPV.EstructurasParametros
Imports ThoughtWorks.QRCode.Codec
Imports System.Management
Partial Public Class ImprimirFacturaVF_R
    Dim bd1 As ConexionNet
    Dim bd2 As ConexionNet

    Dim TEXTO_PIE As String
    Dim NOMBRE_PREVENTA As String
    Dim PVE_DOCUMENTO As String
    Dim RUC As String
    Dim NOMBRE_COMERCIAL As String
    Dim RAZON_SOCIAL As String
    Dim DIRECCION As String
    Dim TEXTO_ENCABEZADO As String
    Dim CONSFINALMACROFISCAL As Boolean
    Dim cn As OleDb.OleDbConnection
    ''' <summary>
    ''' Reads the PREVENTA header for numero, then the client if there is one, then writes one
    ''' PRESUPUESTO row per DETALLEPREVENTA line, each repeating the same header and client values.
    ''' If no header row exists, fecha keeps the default Date, descuento stays 0 and the client
    ''' strings stay empty.
    ''' </summary>
    Public Sub CrearPresupuesto(ByVal numero As Long)
        Dim sql As String = ""
        bd2.GrabacionBD("")

        Dim dr As DataTableReader
        Dim ds As New DataTable
        ' Fill loads the existing rows only so the DataTable gets the table's schema. They stay
        ' Unchanged, so the later Update sends only the rows added below.
        Dim da2 As New OleDb.OleDbDataAdapter("select * from PRESUPUESTO", cn)
        Dim cb3 As New OleDb.OleDbCommandBuilder(da2)
        ' Passing True names the insert parameters after the column names.
        da2.InsertCommand = cb3.GetInsertCommand(True)
        da2.Fill(ds)

        Dim fecha As Date
        Dim descuento As Double
        Dim cliente As String = ""
        Dim codigoCliente As String = ""
        Dim direccionCliente As String = ""
        Dim telefono As String = ""
        Dim email As String = ""
        Dim datoAdicional As String = ""
        sql = "select p.FECHA,p.CODIGOCLIENTE,p.DESCUENTO from PREVENTA p where p.numero=" & numero
        dr = bd1.ConsultaBD_DataTableReader(sql)
        If dr.Read() Then
            fecha = dr("FECHA")
            If IsDBNull(dr("DESCUENTO")) Then
                descuento = 0
            Else
                descuento = dr("DESCUENTO")
            End If

            ' The client lookup runs only for codes above zero. Otherwise every client field
            ' written to the rows stays empty.
            If dr("CODIGOCLIENTE") > 0 Then
                sql = "select c.CODIGOCLIENTE,c.CLIENTE, c.ruc,c.direccion,c.telefono,c.email from CLIENTES c where c.CODIGOCLIENTE=" & dr("CODIGOCLIENTE")
                ' dr is reassigned here, so the header values must already have been read from it.
                dr = bd1.ConsultaBD_DataTableReader(sql)
                If dr.Read() Then
                    ' Joins name and identification with a space, e.g. "ACME" and "0991" give
                    ' "ACME 0991".
                    cliente = dr("CLIENTE") & " " & dr("ruc")
                    codigoCliente = IIf(IsDBNull(dr("CODIGOCLIENTE")), "", dr("CODIGOCLIENTE"))
                    direccionCliente = IIf(IsDBNull(dr("DIRECCION")), "", dr("DIRECCION"))
                    telefono = IIf(IsDBNull(dr("telefono")), "", dr("telefono"))
                    email = IIf(IsDBNull(dr("email")), "", dr("email"))
                    datoAdicional = IIf(IsDBNull(dr("")), "", dr(""))
                End If
            End If
        End If

        sql = "select * from DETALLEPREVENTA where NUMERO=" & numero
        dr = bd1.ConsultaBD_DataTableReader(sql)
        While dr.Read
            Dim newrow As DataRow
            newrow = ds.NewRow
            newrow("IDCODIGO") = NOMBRE_PREVENTA
            ' With PVE_DOCUMENTO "001" and RUC "0991" this gives "001-0991". With PVE_DOCUMENTO
            ' empty it gives just "0991".
            newrow("PLU") = IIf(PVE_DOCUMENTO <> "", PVE_DOCUMENTO & "-" & RUC, RUC)
            newrow("P_UNI") = IIf(PVE_DOCUMENTO <> "", PVE_DOCUMENTO & "-", "")
            newrow("NUMCOMPROBANTE") = RAZON_SOCIAL
            newrow("TIP_IDENTI") = NOMBRE_COMERCIAL
            newrow("RAZONSOCIAL") = DIRECCION
            newrow("TIPO_TRANSACCION") = cliente
            newrow("DESCRIPCION") = "Cliente:" & TEXTO_ENCABEZADO
            newrow("ESTABLECIMIENTO") = direccionCliente
            newrow("PVE_DOCUMENTO") = "Direccion:"
            newrow("PVE_NOMBRE") = codigoCliente
            newrow("TIPO") = datoAdicional
            newrow("PUERTO") = telefono
            newrow("PUERTO2") = email
            newrow("FECHADOCUMENTO") = fecha
            newrow("NUMERO") = numero
            newrow("CODPRODUCTO") = dr("CODPRODUCTO")
            newrow("PRODUCTO") = dr("CANTIDAD")
            newrow("PVP") = dr("DESCUENTO")
            ' Holds the line amount before discount. For example, PVP 2.5 and CANTIDAD 4 store 10.
            newrow("CANTIDAD") = dr("PVP") * dr("CANTIDAD")
            newrow("DESCUENTO") = descuento
            newrow("IVA") = dr("IVA")
            newrow("TOTAL") = dr("TOTAL")

            ' The observation text depends only on the CONSFINALMACROFISCAL flag, and every row of
            ' the quotation gets the same text.
            If CONSFINALMACROFISCAL = True Then
                newrow("OBSERVACION") = "FINAL CONSUMIDOR"
            Else
                newrow("OBSERVACION") = "NO ES EL MECANISMO OFICIAL DE FACTURACION"
            End If
            newrow("SUBTOTAL") = dr("SUBTOTALPREVENTA")
            newrow("") = TEXTO_PIE
            ds.Rows.Add(newrow)
        End While

        ' A single Update inserts all added rows through the generated insert command.
        ' GenerarReportes needs these rows to be stored first.
        da2.Update(ds)

        GenerarReportes("PRESUPUESTO")
    End Sub
    Private Function DevuelveNumAutorizacion(ByVal numventa As Long, ByVal tipo As String) As String
        Dim resp As String = ""
        Dim tabla As String = "TICKET"
        ' Maps the document type or its code to the table that holds it. Any value not listed
        ' falls back to TICKET. The result is empty when there is no matching row or
        ' NUMAUTORIZACION is null.
        Select Case tipo
            Case "TICKET"
                tabla = "TICKET"
            Case "BOLETA", "02", "", "", ""
                tabla = "BOLETAS"
            Case "FACTURA", "01", ""
                tabla = "FACTURAS"
            Case "NOTACREDITO", "05"
                tabla = "NOTASCREDITO"
        End Select

        Dim sql As String = "select t.* from " & tabla & " t where t.NUMVENTA=" & numventa
        Dim dr As DataTableReader = bd1.ConsultaBD_DataTableReader(sql)
        If dr.Read() Then
            If Not IsDBNull(dr("NUMAUTORIZACION")) Then
                resp = dr("NUMAUTORIZACION")
            End If
        End If
        Return resp
    End Function
    Public Function ObtenerComprobanteFiscal(ByVal bd As ConexionNet)
        Dim resp As String = ""

        ' Uses only the first row of parametros_FE. It returns COMPROBANTE_TICKET when that value
        ' is non-null and non-empty, otherwise an empty string. There is no declared return type,
        ' so callers receive an Object.
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * from parametros_FE")
        If dr.Read Then
            If Not IsDBNull(dr("COMPROBANTE_TICKET")) Then
                If dr("COMPROBANTE_TICKET").ToString.Length > 0 Then
                    resp = dr("COMPROBANTE_TICKET")
                End If

            End If
        End If

        Return resp
    End Function
    Public Function ObtenerComprobanteRD(ByVal bd As ConexionNet, numFactura As String)
        Dim resp As String = ""

        ' Val reads the leading number of numFactura, e.g. "12abc" gives 12, and text that is not
        ' numeric gives 0. The first matching DOCUMENTO row supplies SECUENCIA.
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM DETALLETMP WHERE ESTABLECIMIENTO='DOCUMENTO' AND NUMERO=" & CLng(Val(numFactura)))
        If dr.Read Then
            If Not IsDBNull(dr("SECUENCIA")) Then
                If dr("SECUENCIA").ToString.Length > 0 Then
                    resp = dr("SECUENCIA")
                End If
            End If
        End If

        Return resp
    End Function
    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim parada1 As String = ""
        Dim parada2 As String = ""
        Dim parada3 As String = ""
        Dim parada4 As String = ""
        Dim parada5 As String = ""

        ' Split always returns at least one element, so parada1 is always set. At most five parts
        ' are used and any extra parts are ignored.
        If UBound(Split(secuencia, "/")) >= 0 Then
            parada1 = Split(secuencia, "/")(0)
        End If
        If UBound(Split(secuencia, "/")) >= 1 Then
            parada2 = Split(secuencia, "/")(1)
        End If
        If UBound(Split(secuencia, "/")) >= 2 Then
            parada3 = Split(secuencia, "/")(2)
        End If
        If UBound(Split(secuencia, "/")) >= 3 Then
            parada4 = Split(secuencia, "/")(3)
        End If
        If UBound(Split(secuencia, "/")) >= 4 Then
            parada5 = Split(secuencia, "/")(4)
        End If

        ' Missing parts stay empty and Val turns them into 0, so exactly five characters are
        ' always sent. For example, "27/105" sends Chr(27), Chr(105) and then three Chr(0).
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(parada1)) & Chr(Val(parada2)) & Chr(Val(parada3)) & Chr(Val(parada4)) & Chr(Val(parada5)))
    End Sub
    Public Function ObtenerTotalSinDescuentos(ByVal bd As ConexionNet, numVenta As Long, tabla As String) As Double
        Dim resp As Double = 0
        ' A negative numVenta skips the query and returns 0. The SQL isnull also turns a sum over
        ' no rows into 0.
        If numVenta > -1 Then
            Dim sql As String = "select isnull(SUM(total),0) as TOTAL FROM " & tabla & " WHERE NUMERO=" & numVenta
            Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
            If dr.Read Then
                resp = IIf(IsDBNull(dr("TOTAL")), 0, dr("TOTAL"))
            End If
            dr.Close()
        End If

        Return resp
    End Function
    Public Function ObtenerPropina(ByVal bd As ConexionNet, ByVal numventa As Long) As Double
        Dim resp As Double = 0
        ' Returns 0 when the invoice has no datofac row or its propina is null.
        Dim sql As String = "select d.propina from datofac d where d.numerofactura=" & numventa
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If Not IsDBNull(dr("propina")) Then
                resp = dr("propina")
            End If
        End If
        dr.Close()
        Return resp
    End Function

End Class
