' Copies one numbered document's header, customer and line data into a table, one new row per
' line, and saves it with an OleDb data adapter. CrearAlbaran reads through conexionDatos and
' writes through conexionEscritura, and the adapter fills and updates over conexionAdaptador. Each
' new row joins values from the header query, the optional customer query, the current line record
' and several fields of the class. None of the connection fields are assigned in this code, so
' they must be ready before the call or the first use throws. After the rows are inserted, a fixed
' series of statements runs through the write connection, and a last helper call ends the method.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates
Imports ComprobacionQR
Partial Public Class ImprimirFactura_T
    ''' <summary>
    ''' Every read goes through this connection: the fiscal receipt lookup, the header, customer and
    ''' line queries, and each traducirTexto call.
    ''' </summary>
    Dim conexionDatos As ConexionNet
    ''' <summary>
    ''' Every GrabacionBD call goes through this connection: one before the adapter is filled and
    ''' twenty after the inserts.
    ''' </summary>
    Dim conexionEscritura As ConexionNet
    ''' <summary>
    ''' This value and the next three are copied unchanged into every row the loop creates, so they
    ''' must hold their final values before CrearAlbaran runs.
    ''' </summary>
    Dim formaPago As String
    Dim numeroExpediente As String
    Dim fechaSistema As String
    Dim familia As String
    ''' <summary>
    ''' Goes into the expedient-letter column, either alone or after
    ''' c67e70c5dbc8e764d656e95faf59a7e15 and a separator string.
    ''' </summary>
    Dim cdeaab68e3e77e3654574b0d483d908f8 As String
    Dim linea As String
    ''' <summary>
    ''' Appended to the text from TextosCifrados.Obtener(93353) to fill one column of each row.
    ''' </summary>
    Dim cfd9194de47d7e73b42e462fb0361156e As String
    ''' <summary>
    ''' When this is non-empty, both the letter and the series columns get the combined forms; when
    ''' it is empty, they fall back to other values.
    ''' </summary>
    Dim c67e70c5dbc8e764d656e95faf59a7e15 As String
    ''' <summary>
    ''' Chooses which of two fixed strings goes into the signature column of every row.
    ''' </summary>
    Dim cf52f32ddefb62837a496a31b2d09c849 As Boolean
    ''' <summary>
    ''' Only the data adapter uses this connection, for both Fill and Update, so it is separate from
    ''' the connection used for reading.
    ''' </summary>
    Dim conexionAdaptador As OleDbConnection
    ''' <summary>
    ''' numero selects both the header and the line records and is also stored in every row. It is a
    ''' Long concatenated into the SQL text, so only a number can reach the query.
    ''' </summary>
    Public Sub CrearAlbaran(numero As Long)
        ' Read once and written into every row, so all lines of one call share the same value.
        Dim nombreSucursal As String = Principal.ObtenerComprobanteFiscal(conexionDatos)

        Dim sql As String = ""
        ' A fixed statement sent through the write connection before the adapter is created and
        ' the table is filled.
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("fOwa6Wi9rwqVdveAD4dDOx92+yddyMHkxZ7NBiNJLvQ="))
        Dim reader As DataTableReader
        Dim tabla As New DataTable
        ' The command builder derives the INSERT from this select statement's schema, so the
        ' columns the loop writes must be columns of that select.
        Dim dataAdapter As OleDbDataAdapter = New OleDbDataAdapter(ManejoLenguaje.DatosBase64("XakT4LLmg2bOUK7WoZR2MBpqgxFjQ0Sz5hJC5THmtL4="), conexionAdaptador)
        Dim objCmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(dataAdapter)
        ' Passing True makes the generated parameters use column names. Only an insert command is
        ' set because the loop only adds rows and never changes or deletes them.
        dataAdapter.InsertCommand = objCmdBuilder.GetInsertCommand(True)
        ' Fill gives the table its columns, which NewRow needs. The loaded rows are Unchanged, so
        ' Update does not insert them again.
        dataAdapter.Fill(tabla)
        ' These defaults are what every row gets when there is no header or no customer match:
        ' fechaComp stays at Date's default, totalCargos stays 0 and the strings stay empty.
        Dim fechaComp As Date
        Dim totalCargos As Double
        Dim unidadesCovi As String = ""
        Dim tienda As String = ""
        Dim modeloFamilia As String = ""
        Dim cajero As String = ""
        Dim cliente As String = ""
        Dim domcliente As String = ""
        Dim loccliente As String = ""
        Dim detCliente As String = ""
        'datos de cabecera
        sql = ManejoLenguaje.DatosBase64("F3h0nFy5v0j44YzGF9ccuNUm6hokfRNzZXniu9QD7bQ=") & numero
        reader = conexionDatos.ConsultaBD_DataTableReader(sql)
        ' If the header is missing, the line query still runs and rows are built from the defaults
        ' above.
        If reader.Read Then
            fechaComp = reader(ManejoLenguaje.DatosBase64("ygIjvG9JVTBVrkiE+Ws3vw=="))
            ' A null total is mapped to 0 so that the later assignment to a Double does not fail
            ' on DBNull.
            If IsDBNull(reader(ManejoLenguaje.DatosBase64("iiZWRjAqciV4Og8prf9Gkg=="))) Then
                totalCargos = 0
            Else

                totalCargos = reader(ManejoLenguaje.DatosBase64("iiZWRjAqciV4Og8prf9Gkg=="))
            End If

            ' The customer lookup runs only when this header column is greater than zero.
            ' Otherwise every customer field stays an empty string.
            If reader(ManejoLenguaje.DatosBase64("Be/nZ7bB+J4GLRB78WFH2w==")) > 0 Then
                ' The key is taken from the header reader before the next line replaces it. Moving
                ' this read below that line would read from the customer result instead.
                sql = ManejoLenguaje.DatosBase64("YlphCkjG53HMyzE/uwZ7/g==") & reader(ManejoLenguaje.DatosBase64("8OHWMyrRDYypHjEnBkJz5A=="))
                reader = conexionDatos.ConsultaBD_DataTableReader(sql)
                If reader.Read Then
                    ' The customer name joins two columns with a separator string, and unlike the
                    ' fields below, it has no DBNull check.
                    cliente = reader(ManejoLenguaje.DatosBase64("RzARio5x5PhHG7jG09qRpw==")) & ManejoLenguaje.DatosBase64("Mf6hnijAcLvwn06sr20+IQ==") & reader(ManejoLenguaje.DatosBase64("4qEneW+NZ+sIif74BWME5A=="))
                    ' IIf evaluates both branches, so the column is read twice. That is harmless
                    ' here because reading by index has no side effects. A null column gives an
                    ' empty string.
                    domcliente = IIf(IsDBNull(reader(ManejoLenguaje.DatosBase64("ixjihTTDImqwIF2j3vRbkg=="))), "", reader(ManejoLenguaje.DatosBase64("ixjihTTDImqwIF2j3vRbkg==")))
                    loccliente = IIf(IsDBNull(reader(ManejoLenguaje.DatosBase64("WZrozIwRoLVN1S32U4RZpA=="))), "", reader(ManejoLenguaje.DatosBase64("WZrozIwRoLVN1S32U4RZpA==")))
                    detCliente = IIf(IsDBNull(reader(ManejoLenguaje.DatosBase64("T6ftC21Nn0PTVJV4bOb4TQ=="))), "", reader(ManejoLenguaje.DatosBase64("T6ftC21Nn0PTVJV4bOb4TQ==")))
                    tienda = IIf(IsDBNull(reader(ManejoLenguaje.DatosBase64("IuhV38gFQ57KmAKde2G4Pg=="))), "", reader(ManejoLenguaje.DatosBase64("IuhV38gFQ57KmAKde2G4Pg==")))
                    cajero = IIf(IsDBNull(reader(ManejoLenguaje.DatosBase64("7nvudhK+lfnJEc54f19p1w=="))), "", reader(ManejoLenguaje.DatosBase64("7nvudhK+lfnJEc54f19p1w==")))
                    unidadesCovi = IIf(IsDBNull(reader(TextosCifrados.Obtener(16153))), "", reader(TextosCifrados.Obtener(16153)))
                    modeloFamilia = IIf(IsDBNull(reader(ManejoLenguaje.DatosBase64("H1NSAwXfoQ/+tOMkMAoxXBVlU/DrdG8/SfpT+iejlCU="))), "", reader(ManejoLenguaje.DatosBase64("H1NSAwXfoQ/+tOMkMAoxXBVlU/DrdG8/SfpT+iejlCU=")))
                End If
            End If
        End If
        'datos de linea
        sql = ManejoLenguaje.DatosBase64("dnL01Ufy/Q/ybkLv61+RTHlx8cEV1a/2INYTlSuqHrU=") & numero
        reader = conexionDatos.ConsultaBD_DataTableReader(sql)
        ' One row is added per line record. With no lines, nothing is inserted, but the statements
        ' after Update still run.
        Do While reader.Read

            Dim nuevaLinea As DataRow = tabla.NewRow()

            nuevaLinea(ManejoLenguaje.DatosBase64("oybOfgYXMhNKX/NURC275A==")) = numeroExpediente ' numero exped.
            ' For example, when c67e70c5dbc8e764d656e95faf59a7e15 is "A" and
            ' cdeaab68e3e77e3654574b0d483d908f8 is "B", the value is "A", the separator and "B"
            ' joined together. When the first is empty, it is just "B".
            nuevaLinea(ManejoLenguaje.DatosBase64("3QkgQKBaHv0R69vggqm4LA==")) = IIf(c67e70c5dbc8e764d656e95faf59a7e15 <> "", c67e70c5dbc8e764d656e95faf59a7e15 & ManejoLenguaje.DatosBase64("RN9a9H3FUznZ1wKUW4afMS8Rkv5TxmV2SrkH/eCB8Z0=") & cdeaab68e3e77e3654574b0d483d908f8, cdeaab68e3e77e3654574b0d483d908f8) ' letra exped.
            ' Follows the same condition as the letter column: the combined prefix and separator
            ' when the field is non-empty, and a fixed string otherwise.
            nuevaLinea(ManejoLenguaje.DatosBase64("1ljDcso0TTMOJhGO3Mcn2Q==")) = IIf(c67e70c5dbc8e764d656e95faf59a7e15 <> "", c67e70c5dbc8e764d656e95faf59a7e15 & ManejoLenguaje.DatosBase64("RN9a9H3FUznZ1wKUW4afMS8Rkv5TxmV2SrkH/eCB8Z0="), ManejoLenguaje.DatosBase64("9VMcn5AQ9WH4N2K2UcFpPg==")) ' serie exped.
            nuevaLinea(ManejoLenguaje.DatosBase64("RxpKlD2UWtX3aWiP3ONqxw==")) = fechaSistema 'fecha sistema
            nuevaLinea(ManejoLenguaje.DatosBase64("N8w0eLPDquvE/VnKb1u4gw==")) = linea 'linea
            nuevaLinea(ManejoLenguaje.DatosBase64("Z8cVW7BGW7VfV/lhGjgcvg==")) = familia ' familia
            nuevaLinea(ManejoLenguaje.DatosBase64("SZhYYwl5X4nt610NQiuQAg==")) = cliente
            nuevaLinea(ManejoLenguaje.DatosBase64("0Ya8GOoYlhM2c7AroYOpOQ==")) = TextosCifrados.Obtener(93353) & cfd9194de47d7e73b42e462fb0361156e
            nuevaLinea(ManejoLenguaje.DatosBase64("1W7F1KdP6HAqklLFhexdrw==")) = loccliente
            nuevaLinea(ManejoLenguaje.DatosBase64("2rQxYdOjQyGfHP13HK/jrw==")) = TextosCifrados.Obtener(37910)
            nuevaLinea(ManejoLenguaje.DatosBase64("cjlHHTnxmaagc9RNZs9h3w==")) = domcliente
            nuevaLinea(ManejoLenguaje.DatosBase64("A2UG0yuPeJLnjKRdoyHPcw==")) = cajero
            nuevaLinea(ManejoLenguaje.DatosBase64("6gc82M70MHQLLTE1N0Idqw==")) = detCliente
            nuevaLinea(TextosCifrados.Obtener(93439)) = tienda
            ' Header values are the same on every line of the document. Only the columns read from
            ' reader below change from row to row.
            nuevaLinea(ManejoLenguaje.DatosBase64("bVmW0wfYkZpcRBTAY1wCQQ==")) = fechaComp
            nuevaLinea(ManejoLenguaje.DatosBase64("9G6y6mKofHxmo1KYnt6E2A==")) = numero
            nuevaLinea(ManejoLenguaje.DatosBase64("8rmXiTzIvoPpp+97JaC85A==")) = reader(ManejoLenguaje.DatosBase64("YU9F7MSffRdlTTZYz9Ofjg=="))
            nuevaLinea(ManejoLenguaje.DatosBase64("fuvz+IX+dREEP8MrF2207A==")) = reader(TextosCifrados.Obtener(16209))
            ' The row takes this column from the current line record, while the column set just
            ' below stores the header total from totalCargos.
            nuevaLinea(ManejoLenguaje.DatosBase64("ot+YMiPhiy26x9asG8DLwA==")) = reader(ManejoLenguaje.DatosBase64("iiZWRjAqciV4Og8prf9Gkg=="))
            nuevaLinea(ManejoLenguaje.DatosBase64("nAjvBbDyhSfrKYRDQaqO4Q==")) = reader(ManejoLenguaje.DatosBase64("v8YzlnNSOpwk9WtnWZSizA=="))
            nuevaLinea(ManejoLenguaje.DatosBase64("ox1iiFvY+Bg8X7CzzO+GoA==")) = totalCargos
            nuevaLinea(ManejoLenguaje.DatosBase64("RYerE38YdsbAMtgQdjPNjQ==")) = reader(ManejoLenguaje.DatosBase64("3b666ScL5CfCvLxnwaciDg=="))
            nuevaLinea(ManejoLenguaje.DatosBase64("4OKuTyN0QL2t2ardraRn/Q==")) = reader(ManejoLenguaje.DatosBase64("YzA8cm0bbkvmH0m/gnXXwQ==")) 'soloDescripcion
            If cf52f32ddefb62837a496a31b2d09c849 Then
                nuevaLinea(ManejoLenguaje.DatosBase64("NV3kajvSZgaSunq50ejXIA==")) = ManejoLenguaje.DatosBase64("GZVUjGraMEcihVFHxabvNXJ4shyzKK51nHhh3dk0gAQ=") 'firma
            Else
                nuevaLinea(ManejoLenguaje.DatosBase64("NV3kajvSZgaSunq50ejXIA==")) = ManejoLenguaje.DatosBase64("I/EidcPHLhwpaZ3RKKEqohM9pY7vVtLL7hlE9PFN4HU=")
            End If
            nuevaLinea(ManejoLenguaje.DatosBase64("NKSLzpQQzi3qNPaO/Mv9Iw==")) = reader(ManejoLenguaje.DatosBase64("XCxxHbHfAPA/Ed7efWRUuA==")) 'cstn

            nuevaLinea(ManejoLenguaje.DatosBase64("St6HKpYhQBbrG22UjaaD0g==")) = formaPago 'FORMA PAGO
            nuevaLinea(ManejoLenguaje.DatosBase64("Hi8cyRm95u0l8KKXc7LNyw==")) = nombreSucursal ' TEXTO
            ' The value is computed by c04abf71f4498a9efeff68b8123fecd3b from two columns of the
            ' current line record.
            nuevaLinea(ManejoLenguaje.DatosBase64("SQx50BNCw3vDT/AH7/Lr0w==")) = c04abf71f4498a9efeff68b8123fecd3b(reader(TextosCifrados.Obtener(16196)), reader(ManejoLenguaje.DatosBase64("iDzT9EGf/Zl09YR1+mySkQ==")))

            nuevaLinea(ManejoLenguaje.DatosBase64("b4EHCC+8Txn3wQqsmXFD9A==")) = unidadesCovi ' unidades covi
            nuevaLinea(ManejoLenguaje.DatosBase64("Rrtzo1Tj8h0JP/y3M+vHYVgjTJFwQNgAhr4rzLOeEbU=")) = modeloFamilia ' Modelo familia
            ' Rows.Add marks the row as Added, and only Added rows are sent by Update.
            tabla.Rows.Add(nuevaLinea)
        Loop
        ' One INSERT is sent per added row, using the generated command. If an insert fails, the
        ' exception leaves the method before any of the statements below run.
        dataAdapter.Update(tabla)
        ' This statement and the nineteen after it share one form: a prefix, text returned by
        ' traducirTexto from the read connection, and the same closing suffix, all sent in order
        ' through the write connection.
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg7") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("v/QoGNWkTy5I9XLSsDlMEg==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg8") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("uEOKqk5tjH9RCTM0mDbkEQ==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg3") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("bJnMTf4wjjyzAguuIzsA5A==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg0") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("0Ddz02XjJVWA/02muBvApg==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg2") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("v8az9HDYi3w9RLfxmBsAzQ==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg5") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("lJ2K6ILC/gR1JEuaxMEDGA==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg4") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("yzc2TBsNrZEJ4QnDtOzNBg==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg1") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("kPh9RQS8btgsvXflAQ/iZw==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg5kzFCGwHbWr4BxC5m0zKUFQ==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("5Wd7hBqDD6HdUh5pQBuAtMBReFwAz4lLhMElksPNm18=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg7tjsYcTk3esLuIsinXfoHcg==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("paHm9YrDxJCIaeg1n/4fuurDcPJkcNY5LhY3AfJZzxQ=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg9") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("3ZueeLsIFqz9X51AE4r0+A==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg+") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("tWA6qKYG/UWHcVx0U7KxjQ==")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg/j33HAlj/e7I51ReiUc8qxQ==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("3aFjcNydjqjE9vs+ksVadtlUVQIw1GcaxcSMSIRFD7U=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg7uzIKvY7mevspuYeDPSdTHg==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("EHy7+F/yZKILVhTir9Lvv7v/x5h3CBda7HNEUL40mU8=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg2Pf2UVfsl+uklYmvC73HuGw==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("dEGTt/eTvZAepdtstAHGIhTnbaL+PavRW3v6LGV9Q0U=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg7jPcm+T5AWKl4fnNc9syW1w==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("0wr+ujMnr1BtD4I/gWIPRqPuxTPc/GaFzbimp8+ZM6w=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xg7YCorpxX3fHgRBAtx9GmV8Q==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("olxc8dRjtZhafk6Zlow0qn9wjTSEzg329a9n5lzdvBM=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        ' This one differs from the others in this series only in taking its prefix from
        ' TextosCifrados.Obtener(120128).
        conexionEscritura.GrabacionBD(TextosCifrados.Obtener(120128) & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("iRHJeRzaaNI+u/800CWFglacQxlmq1PIg5BGp1GfEkw=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1Xgol+yqaKSG4QZF6GU8hMrdCg==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("9TlpMFg/2F2QTgECUEsyKG7RisqQ/9F7VDfHzILBDT0=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        conexionEscritura.GrabacionBD(ManejoLenguaje.DatosBase64("bmSMvmaa+DnsyWADb/XCRJkZPGTgdhr+aIiDcppNMG3X5Gstf9LXCXUy+f5C1XgomMO7sLhV9UIrPMjBQ4jUow==") & Principal.traducirTexto(conexionDatos, ManejoLenguaje.DatosBase64("WZ/oMnUiOQKU/ulfi4YP3VEQYqJedO5191weNDXROyY=")) & ManejoLenguaje.DatosBase64("zLDdE5kWXDl1EyEi6Tq64g=="))
        ' This is reached only after the inserts and all twenty statements above have finished
        ' without an exception.
        c9df504acf99e15c21c151e64ead1c3e2(ManejoLenguaje.DatosBase64("VfIQ1qS+f4CwMbb9Gtm13BUfS4olWygy9rOQ9Vb1Tgc="))
    End Sub


End Class
