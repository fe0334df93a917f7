' Copies a sales delivery note (albarán) and its customer data into the cache table, then runs a
' report print step over that table. CrearAlbaran reads the delivery note, then its customer, and
' adds one cache row per matching delivery-note row through an OleDb adapter. Company values held
' in the class fields are copied into every row. Translated texts are then written into every
' cache row by plain UPDATE statements, and RellenarImprimir is called last.
Imports System.Data.OleDb


Partial Public Class ImprimirFacturaVF_T
    Dim Conexion2 As ConexionNet
    ''' <summary>
    ''' Company values copied into each cache row; they are read but never assigned in this method.
    ''' </summary>
    Dim numStoreSocial As String
    Dim numTfnoSocial As String
    Dim numFaxSocial As String
    Dim numCif As String
    Dim numMailSocial As String
    Dim numGuiaSocios As String
    Dim numMailInfo As String
    Dim numFax As String
    ''' <summary>
    ''' Chooses which of two fixed labels goes into dataobserva22.
    ''' </summary>
    Dim imprimirRegistroSii As Boolean
    ''' <summary>
    ''' Connection the cache adapter uses for Fill and for the Update that inserts the new rows.
    ''' </summary>
    Dim conParaguardar As OleDb.OleDbConnection

    Public Sub CrearAlbaran(numero As Long)
        ' Fetched once before the loop and copied unchanged into dataobserva25 of every row.
        Dim comprobante As String = ObtenerComprobanteFiscal(conexion)
        Dim fechaAlbaran As DateTime

        Dim imprimirReferencia As Double

        Dim cliente1 As String = ""
        Dim cliente2 As String = ""
        Dim clienteCp As String = ""
        Dim clienteCiudad As String = ""
        Dim clienteProvincia As String = ""
        Dim clientePais As String = ""
        Dim NumAcc As String = ""
        Dim numAge As String = ""

        Dim SQL As String = ""
        Conexion2.GrabacionBD("Select numAlbaranVenta From AlbaranesVentaFactura")
        'datos de cliente y albaran de venta
        Dim dts As System.Data.DataTableReader
        Dim dtC As New DataTable
        Dim dap1 As New OleDb.OleDbDataAdapter("Select * From cache", conParaguardar)
        Dim cb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(dap1)
        ' Setting InsertCommand explicitly lets the Update call below insert the added rows;
        ' passing True makes the generated parameters use column names.
        dap1.InsertCommand = cb.GetInsertCommand(True)
        ' Loads the rows already in cache. These stay Unchanged, so Update writes back only the
        ' rows added in the loop.
        dap1.Fill(dtC)

        SQL = "Select * From AlbaranesVenta a where a.numalbaran=" & numero
        dts = New ConexionNet(conexion).ConsultaBD_DataTableReader(SQL)
        ' Only the first matching row supplies the date and amount. If there is none, fechaAlbaran
        ' keeps the default DateTime, imprimirReferencia stays 0 and every customer field stays
        ' "".
        If dts.Read Then
            fechaAlbaran = dts("fechaAlbaran")
            ' A null IMPORTE becomes 0 here, while dataobserva17 below copies the raw column.
            If IsDBNull(dts("IMPORTE")) Then imprimirReferencia = 0 Else imprimirReferencia = dts("IMPORTE")
            ' A customer code of zero or less skips the customer lookup, leaving all customer
            ' fields empty.
            If dts("codCliente") > 0 Then
                SQL = "SELECT * FROM Clientes c WHERE c.codcliente=" & dts("codCliente")
                ' Reusing dts drops the delivery-note reader, which is why the note is queried
                ' again before the loop.
                dts = New ConexionNet(conexion).ConsultaBD_DataTableReader(SQL)
                If dts.Read Then
                    ' Name and nombre3 are joined with a comma, so "A" and "B" give "A,B".
                    cliente1 = dts("Nombre") & "," & dts("nombre3")
                    cliente2 = IIf(IsDBNull(dts("nombre2")), "", dts("nombre2"))
                    clienteCp = IIf(IsDBNull(dts("codPostal")), "", dts("codPostal"))
                    clienteCiudad = IIf(IsDBNull(dts("Poblacion")), "", dts("Poblacion"))
                    clienteProvincia = IIf(IsDBNull(dts("provincia")), "", dts("provincia"))
                    clientePais = IIf(IsDBNull(dts("paisCliDEF")), "", dts("paisCliDEF"))
                    NumAcc = IIf(IsDBNull(dts("NumAcredBar")), "", dts("NumAcredBar"))
                    numAge = IIf(IsDBNull(dts("numAgenStkAsig")), "", dts("numAgenStkAsig"))
                End If
            End If
        End If

        SQL = "Select * From AlbaranesVenta a where a.numalbaran=" & numero
        dts = New ConexionNet(conexion).ConsultaBD_DataTableReader(SQL)
        ' Each row with this delivery-note number adds one cache row. The customer and company
        ' values repeat on every row, while the columns taken from dts vary per row.
        While dts.Read
            Dim dRow As DataRow = dtC.NewRow
            dRow.Item("Nombre") = numTfnoSocial
            ' With numFax "X" and numMailSocial "M" this gives "X, M" and the next line gives "X,
            ' ". With an empty or Nothing numFax they give "M" and "". In VB, a Nothing string
            ' compares equal to "".
            dRow("dataobserva3") = IIf(numFax <> "", numFax + ", " + numMailSocial, numMailSocial)
            dRow("dataobserva2") = IIf(numFax <> "", numFax + ", ", "")
            dRow("dataobserva1") = numFaxSocial
            dRow("dataobserva4") = numGuiaSocios
            dRow("dataobserva5") = numCif
            dRow("dataobserva6") = cliente1
            dRow("dataobserva7") = "" & numMailInfo
            dRow("dataobserva8") = clienteCp
            dRow("dataobserva9") = ""
            dRow("dataobserva10") = ""
            dRow("dataobserva11") = cliente2
            dRow("dataobserva12") = clientePais
            dRow("dataobserva13") = clienteCiudad
            dRow("dataobserva14") = clienteProvincia
            dRow("dataobserva15") = fechaAlbaran
            dRow.Item("NumAlbaran") = numero
            dRow("dataobserva16") = dts("numcliente")
            dRow("importe") = dts("iva")
            dRow("dataobserva17") = dts("IMPORTE")
            dRow("dataobserva18") = dts("FecModiVenta")
            dRow("dataobserva19") = imprimirReferencia
            dRow("dataobserva20") = dts("codFPago")
            dRow("dataobserva21") = dts("cif")
            If imprimirRegistroSii Then
                dRow("dataobserva22") = "Incluir Registro Sii"
            Else
                dRow("dataobserva22") = "No Incluir Registro Sii"
            End If
            dRow("dataobserva23") = dts("numVendedor")
            dRow("dataobserva24") = numStoreSocial
            ' guardamos el comprobante fiscal en la cahe, para que nos lo compruebe el crystal
            dRow("dataobserva25") = comprobante
            ' The QR value is built from this row's numAlbaran converted to Long and its
            ' numFactura converted to String.
            dRow("qrcode") = generarQR(CLng(dts("numAlbaran")), CStr(dts("numFactura")))
            dRow("dataobserva26") = NumAcc
            dRow("dataobserva27") = numAge
            dtC.Rows.Add(dRow)
        End While
        ' Sends the rows added in the loop through the insert command built above.
        dap1.Update(dtC)

        ' These UPDATE statements have no WHERE, so every cache row gets the same text, including
        ' rows that existed before. Doubling single quotes keeps the text a valid literal: l'x
        ' becomes 'l''x'. They run after Update so the new rows receive the texts as well.
        Conexion2.GrabacionBD("UPDATE cache SET texto1 = '" & Replace(traducirTexto(conexion, "Texto 1"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto2 = '" & Replace(traducirTexto(conexion, "Texto 2"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto3 = '" & Replace(traducirTexto(conexion, "Texto 3"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto4 = '" & Replace(traducirTexto(conexion, "Texto 4"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto5 = '" & Replace(traducirTexto(conexion, "Texto 5"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto6 = '" & Replace(traducirTexto(conexion, "Texto 6"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto7 = '" & Replace(traducirTexto(conexion, "Texto 7"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto8 = '" & Replace(traducirTexto(conexion, "Texto 8"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto9 = '" & Replace(traducirTexto(conexion, "Texto 9"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto10 = '" & Replace(traducirTexto(conexion, "Texto 10"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto11 = '" & Replace(traducirTexto(conexion, "Texto 11"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto12 = '" & Replace(traducirTexto(conexion, "Texto 12"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto13 = '" & Replace(traducirTexto(conexion, "Texto 13"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto14 = '" & Replace(traducirTexto(conexion, "Texto 14"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto15 = '" & Replace(traducirTexto(conexion, "Texto 15"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto16 = '" & Replace(traducirTexto(conexion, "Texto 16"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto17 = '" & Replace(traducirTexto(conexion, "Texto 17"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto18 = '" & Replace(traducirTexto(conexion, "Texto 18"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto19 = '" & Replace(traducirTexto(conexion, "Texto 19"), "'", "''") & "'")
        Conexion2.GrabacionBD("UPDATE cache SET texto20 = '" & Replace(traducirTexto(conexion, "Texto 20"), "'", "''") & "'")

        ' Runs only after the rows are inserted and all twenty texto columns are set, so cache is
        ' complete when the print step starts.
        RellenarImprimir("ImprimeAlbaranesfactura_fra")


    End Sub
End Class
