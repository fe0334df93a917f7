' Copies a sale's header and line records into a table that an OleDb data adapter inserts into the
' database, and provides small lookups for receipt values, totals and tips, plus sending raw
' control characters to a printer. CrearPresupuesto reads with conexionDatos, inserts through
' conexionAdaptador, and also takes values from class fields, so those fields must be set before
' it is called. The lookup functions run a single query and fall back to an empty string or zero
' when no row or a null value comes back.
Imports System.Data.OleDb

Partial Public Class ImprimirFactura_R

#Region "..:: Campos ::.."
    ''' <summary>
    ''' conexionDatos serves the read queries; conexionEscritura is the one GrabacionBD is called on
    ''' at the start of CrearPresupuesto.
    ''' </summary>
    Dim conexionDatos As ConexionNet
    Dim conexionEscritura As ConexionNet
    Dim formaPago As String
    Dim numeroExpediente As String
    Dim fechaSistema As String
    Dim cdeaab68e3e77e3654574b0d483d908f8 As String
    Dim linea As String
    Dim c564c0777564be23a79ae98a24367ede0 As String
    Dim cfd9194de47d7e73b42e462fb0361156e As String
    Dim c67e70c5dbc8e764d656e95faf59a7e15 As String
    Dim cf52f32ddefb62837a496a31b2d09c849 As Boolean
    Dim conexionAdaptador As OleDb.OleDbConnection
#End Region

    Sub CrearPresupuesto(numero As Long)
        Dim sql As String = ""
        conexionEscritura.GrabacionBD("")
        Dim dtr As DataTableReader
        Dim tablaPresupuesto As New DataTable
        ' The command builder derives the INSERT from the adapter's select, and Fill loads the
        ' column schema, so rows built from NewRow have the columns the insert expects.
        Dim adaptador As New OleDbDataAdapter("", conexionAdaptador)
        Dim generador As New OleDbCommandBuilder(adaptador)
        adaptador.InsertCommand = generador.GetInsertCommand(True)
        adaptador.Fill(tablaPresupuesto)
        Dim fecha As Date
        Dim importe As Double
        Dim nombreCliente As String = ""
        Dim datoCliente1 As String = ""
        Dim datoCliente2 As String = ""
        Dim datoCliente3 As String = ""
        Dim datoCliente4 As String = ""
        Dim datoCliente5 As String = ""

        sql = "" & numero
        dtr = conexionDatos.ConsultaBD_DataTableReader(sql)
        ' If no header row is found, fecha keeps the default Date value, importe stays 0 and every
        ' client string stays empty, yet the line rows are still written.
        If dtr.Read Then
            fecha = dtr("")
            If IsDBNull(dtr("")) Then
                importe = 0
            Else
                importe = dtr("")
            End If
            ' The client query runs only when this column is above zero; it reuses dtr, so header
            ' columns must already be read by this point.
            If dtr("") > 0 Then
                sql = "" & dtr("")
                dtr = conexionDatos.ConsultaBD_DataTableReader(sql)
                If dtr.Read Then
                    nombreCliente = dtr("") & "" & dtr("")
                    ' IIf evaluates both branches before choosing, and a DBNull column yields an
                    ' empty string instead of a DBNull object.
                    datoCliente1 = IIf(IsDBNull(dtr("")), "", dtr(""))
                    datoCliente2 = IIf(IsDBNull(dtr("")), "", dtr(""))
                    datoCliente3 = IIf(IsDBNull(dtr("")), "", dtr(""))
                    datoCliente4 = IIf(IsDBNull(dtr("")), "", dtr(""))
                    datoCliente5 = IIf(IsDBNull(dtr("")), "", dtr(""))
                End If
            End If
        End If

        ' One row is added per line record, and the header, client and field values are repeated
        ' on every row.
        sql = "" & numero
        dtr = conexionDatos.ConsultaBD_DataTableReader(sql)
        While dtr.Read
            Dim fila As DataRow = tablaPresupuesto.NewRow
            fila("") = numeroExpediente
            ' With c67e70c5dbc8e764d656e95faf59a7e15 non-empty, it is joined before
            ' cdeaab68e3e77e3654574b0d483d908f8; otherwise cdeaab68e3e77e3654574b0d483d908f8 is
            ' stored alone.
            fila("") = IIf(c67e70c5dbc8e764d656e95faf59a7e15 <> "", c67e70c5dbc8e764d656e95faf59a7e15 & "" & cdeaab68e3e77e3654574b0d483d908f8, cdeaab68e3e77e3654574b0d483d908f8)
            fila("") = IIf(c67e70c5dbc8e764d656e95faf59a7e15 <> "", c67e70c5dbc8e764d656e95faf59a7e15 & "", "")
            fila("") = fechaSistema
            fila("") = linea
            fila("") = c564c0777564be23a79ae98a24367ede0
            fila("") = nombreCliente
            fila("") = "" & cfd9194de47d7e73b42e462fb0361156e
            fila("") = datoCliente2
            fila("") = ""
            fila("") = datoCliente1
            fila("") = datoCliente5
            fila("") = datoCliente3
            fila("") = datoCliente4
            fila("") = fecha
            fila("") = numero
            fila("") = dtr("")
            fila("") = dtr("")
            fila("") = dtr("")
            ' The product of two line columns, for example 3 and 2.5 give 7.5.
            fila("") = dtr("") * dtr("")
            fila("") = importe
            fila("") = dtr("")
            fila("") = dtr("")
            If cf52f32ddefb62837a496a31b2d09c849 Then
                fila("") = ""
            Else
                fila("") = ""
            End If
            fila("") = dtr("")
            fila("") = formaPago
            tablaPresupuesto.Rows.Add(fila)
        End While
        ' Update sends an INSERT for each row added in the loop; with no line records nothing is
        ' written.
        adaptador.Update(tablaPresupuesto)
        c9df504acf99e15c21c151e64ead1c3e2("")
    End Sub

    Private Function ObtenerValorDocumento(numero As Long, tipoDocumento As String) As String
        Dim valor As String = ""
        Dim campo As String = ""
        Dim sql As String
        Dim dtr As DataTableReader

        ' A tipoDocumento that matches no Case leaves campo empty, and the query is still run.
        Select Case tipoDocumento
            Case ""
                campo = ""
            Case "", "", "", "", ""
                campo = ""
            Case "", "", ""
                campo = ""
            Case "", ""
                campo = ""
        End Select

        sql = "" & campo & "" & numero
        dtr = conexionDatos.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr("")) Then
                valor = dtr("")
            End If
        End If

        Return valor
    End Function

    Function ObtenerComprobanteFiscal(bd As ConexionNet)
        Dim comprobante As String = ""
        Dim dtr As DataTableReader
        Dim sql As String = "select VALOR as COMPROBANTE from CONFIGURACION_WEBPV where TABLA='Ticket' AND CAMPO='Comprobante'"

        dtr = bd.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr("COMPROBANTE")) Then
                If dtr("COMPROBANTE").ToString.Length > 0 Then
                    comprobante = dtr("COMPROBANTE")
                End If
            End If
        End If

        Return comprobante
    End Function

    Function ObtenerComprobanteRD(bd As ConexionNet, numFactura As String)
        Dim comprobante As String = ""
        Dim dtr As DataTableReader

        Dim sql As String = ""
        ' Single quotes are doubled so the number stays inside the literal, for example A'1
        ' becomes 'A''1'.
        sql = "select DOCUMENTO as COMPROBANTE from FACTURA_RD where CVE_FACT='" & Replace(numFactura, "'", "''") & "'"

        dtr = bd.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr("COMPROBANTE")) Then
                If dtr("COMPROBANTE").ToString.Length > 0 Then
                    comprobante = dtr("COMPROBANTE")
                End If
            End If
        End If

        Return comprobante
    End Function

    Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim sec1 As String = ""
        Dim sec2 As String = ""
        Dim sec3 As String = ""
        Dim sec4 As String = ""
        Dim sec5 As String = ""

        ' Split yields at least one element, so sec1 is always assigned; parts past the fifth are
        ' ignored.
        If UBound(Split(secuencia, "|")) >= 0 Then sec1 = Split(secuencia, "|")(0)
        If UBound(Split(secuencia, "|")) >= 1 Then sec2 = Split(secuencia, "|")(1)
        If UBound(Split(secuencia, "|")) >= 2 Then sec3 = Split(secuencia, "|")(2)
        If UBound(Split(secuencia, "|")) >= 3 Then sec4 = Split(secuencia, "|")(3)
        If UBound(Split(secuencia, "|")) >= 4 Then sec5 = Split(secuencia, "|")(4)

        ' Val turns an empty part into 0, so five characters are always sent, for example "10|20"
        ' gives Chr(10), Chr(20) and three Chr(0).
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(sec1)) & Chr(Val(sec2)) & Chr(Val(sec3)) & Chr(Val(sec4)) & Chr(Val(sec5)))
    End Sub

    Function ObtenerTotalSinDescuentos(bd As ConexionNet, numVenta As Long, tabla As String) As Double
        Dim totalSinDesc As Double = 0
        Dim sql As String
        Dim dtr As DataTableReader

        ' A negative numVenta skips the query and returns 0.
        If numVenta > -1 Then
            sql = "Select sum(PRECIO*CANTIDAD) as total from " & tabla & " where NUM_VENTA=" & numVenta
            dtr = bd.ConsultaBD_DataTableReader(sql)
            If dtr.Read Then
                ' SUM returns null when no rows match, which is mapped to 0.
                totalSinDesc = IIf(IsDBNull(dtr("total")), 0, dtr("total"))
            End If
            dtr.Close()
        End If

        Return totalSinDesc
    End Function

    Function ObtenerPropina(bd As ConexionNet, numventa As Long) As Double
        Dim importe As Double = 0
        Dim sql As String = "select PROPINA from MESAS_RD where NUM_VENTA=" & numventa
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        ' Without a row for the sale, or with a null PROPINA, the tip is 0.
        If dtr.Read Then
            If Not IsDBNull(dtr("PROPINA")) Then
                importe = dtr("PROPINA")
            End If
        End If
        dtr.Close()

        Return importe

    End Function

End Class
