' Builds the data rows for a sales ticket and then prints it. CrearTicket reads company, invoice
' header, optional customer and invoice detail data through con. It adds one row per detail line
' to a table loaded through conector, saves those rows with the adapter and calls ImprimirReporte
' with the ticket report. The address, phone, logo, ruc and preciosIncluyenIva fields are read
' here but never assigned, so they must be set before CrearTicket runs. ObtenerDatoCuentaBancaria
' supplies the bank account text that is repeated on every row.
Imports System.IO

Partial Public Class ImprimirFactura_T

    ''' <summary>
    ''' Every read in this file goes through con; conVentas is used only for the single update at
    ''' the start of CrearTicket.
    ''' </summary>
    Private con As ConexionNet 'Conexion a la base local
    Private conVentas As ConexionNet 'Conexion ventas
    Private RutaLogoEmpresa As String
    Private RutaLogoEmpresa2 As String
    Private direccionEmpresa As String
    Private telefono As String
    Private linea2 As String

    Private provincia As String
    Private ciudad As String
    Private telefono2 As String
    Private Telefono3 As String
    Private direccionFisca As String

    ''' <summary>
    ''' Selects both the subtotal formula and the tax legend written to each ticket row.
    ''' </summary>
    Private preciosIncluyenIva As Boolean
    Private cabeceraRucComercio As String

    ''' <summary>
    ''' The OleDb connection behind the adapter that loads the ticket table and later inserts the
    ''' new rows.
    ''' </summary>
    Private conector As OleDb.OleDbConnection

    ''' <summary>
    ''' numero is the invoice number, appended to the header and detail queries and copied to every
    ''' ticket row.
    ''' </summary>
    Public Sub CrearTicket(numero As Long)
        'Iniciar la consulta
        Dim tipoComprobante As String
        tipoComprobante = Principal.ObtenerComprobanteFiscal(con)

        Dim sql As String = ""
        ' Runs an update on the sales connection before any reading; nothing it returns is used
        ' afterwards.
        conVentas.GrabacionBD(ConstantesGenerales.ActualizarDocLoyaltyApp)

        Dim dataReader As DataTableReader

        Dim dt As DataTable
        dt = New DataTable

        Dim da As OleDb.OleDbDataAdapter
        Dim dc As OleDb.OleDbCommandBuilder
        ' Fill loads the table's columns so NewRow has every column assigned below; the command
        ' builder derives the insert command from the select, and GetInsertCommand(True) names its
        ' parameters after the columns.
        da = New OleDb.OleDbDataAdapter(ConstantesGenerales.CrearDT, conector)
        dc = New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = dc.GetInsertCommand(True)
        da.Fill(dt)


        '-----------------------------------------------------
        'INICIO DE DATOS GENERALES
        Dim fecha As Date
        Dim total As Double
        Dim nombreGrupoDatosFiscales As String = ""

        Dim cliente As String

        ' Defaults to the space constant and is replaced only by a non-null inscritoCliente value.
        cliente = ConstantesGenerales.espacioString


        sql = ConstantesGenerales.StringDatosEmpresa
        dataReader = con.ConsultaBD_DataTableReader(sql)

        ' If the company query returns several rows, the last non-null inscritoCliente value wins.
        While dataReader.Read
            Dim drNuevo As DataRow 'drNuevo hace referencia a una fila del DataTable
            drNuevo = dt.NewRow
            If Not IsDBNull(dataReader(ConstantesGenerales.inscritoCliente)) Then
                cliente = dataReader(ConstantesGenerales.inscritoCliente)
            End If
        End While


        'Declaracion de Variables Inicio
        Dim nombreCliente As String = ""
        Dim cedulaCliente As String = ""
        Dim direccionClientefoto As String = ""
        Dim Email As String = ""
        Dim datoCliente1 As String = ""
        Dim datoCliente2 As String = ""
        Dim datoCliente3 As String = ""
        Dim datoCliente4 As String = ""
        Dim datoCuentaBancaria As String = ""
        'Declaracion de Variables Fin


        sql = ConstantesGenerales.StringObtenerDatosCabeceraFactura & numero

        dataReader = con.ConsultaBD_DataTableReader(sql)

        ' With no header row, fecha keeps the default Date value, total stays 0 and all customer
        ' strings stay empty.
        If dataReader.Read() Then
            datoCuentaBancaria = ObtenerDatoCuentaBancaria(dataReader(ConstantesGenerales.numeroCuentaBancaria), ConstantesGenerales.campoCuentaBancaria)
            fecha = dataReader(ConstantesGenerales.fecha)

            ' A null invoice total becomes 0, and that value is later written to valTotalIva on
            ' every row.
            If IsDBNull(dataReader(ConstantesGenerales.TotalFactura)) Then
                total = 0
            Else
                total = dataReader(ConstantesGenerales.TotalFactura)
            End If

            If Not IsDBNull(dataReader(ConstantesGenerales.GrupoDatosFiscales)) Then
                nombreGrupoDatosFiscales = dataReader(ConstantesGenerales.GrupoDatosFiscales)
                ' Removes each Punto occurrence and replaces each ampersand symbol with letraY
                ' before the name goes on the ticket.
                nombreGrupoDatosFiscales = Replace(nombreGrupoDatosFiscales, ConstantesGenerales.Punto, ConstantesGenerales.CadenaVacia)
                nombreGrupoDatosFiscales = Replace(nombreGrupoDatosFiscales, ConstantesGenerales.simboloAmpersand, ConstantesGenerales.letraY)
            End If

            ' Customer details are looked up only when numeroOrden is greater than 0; otherwise
            ' nombreCliente and the other customer fields stay empty. The reader is reassigned to
            ' the customer query, so no header field can be read after this point.
            If (dataReader(ConstantesGenerales.numeroOrden) > 0) Then

                '-------------------------------------------------------------------------------
                'DATOS DEL CLIENTE COMPLETO RECUPERADO DESDE VARIABLE CLIENTE

                sql = ConstantesGenerales.ObtenerInformacionCliente & dataReader(ConstantesGenerales.idcliente)
                dataReader = con.ConsultaBD_DataTableReader(sql)
                'FIN DEL QUERY QUE LLAMA AL CLIENTE COMPLETO 

                'ASIGNACION DE VARIABLES
                If dataReader.Read() Then

                    nombreCliente = dataReader(ConstantesGenerales.nombre) & ConstantesGenerales.espacioString & dataReader(ConstantesGenerales.apellidoCliente)
                    ' IIf evaluates both branches, which is harmless here because reading the same
                    ' field twice gives the same value; each null field becomes an empty string.
                    cedulaCliente = IIf(IsDBNull(dataReader(ConstantesGenerales.rucCliente)), "", dataReader(ConstantesGenerales.rucCliente))
                    direccionClientefoto = IIf(IsDBNull(dataReader(ConstantesGenerales.direccionDomiclioCliente)), "", dataReader(ConstantesGenerales.direccionDomiclioCliente))
                    Email = IIf(IsDBNull(dataReader(ConstantesGenerales.correo)), "", dataReader(ConstantesGenerales.correo))
                    datoCliente1 = IIf(IsDBNull(dataReader(ConstantesGenerales.campoCliente1)), "", dataReader(ConstantesGenerales.campoCliente1))
                    datoCliente2 = IIf(IsDBNull(dataReader(ConstantesGenerales.campoCliente2)), "", dataReader(ConstantesGenerales.campoCliente2))
                    datoCliente3 = IIf(IsDBNull(dataReader(ConstantesGenerales.campoCliente3)), "", dataReader(ConstantesGenerales.campoCliente3))
                    datoCliente4 = IIf(IsDBNull(dataReader(ConstantesGenerales.campoCliente4)), "", dataReader(ConstantesGenerales.campoCliente4))
                End If

            End If

        End If


        ' Each detail row becomes one ticket row, and the header, company and customer values are
        ' repeated on every row.
        sql = ConstantesGenerales.ObtenerDetalleFactura & numero
        dataReader = con.ConsultaBD_DataTableReader(sql)

        While dataReader.Read

            Dim drNuevo As DataRow
            drNuevo = dt.NewRow

            drNuevo(ConstantesGenerales.dir1) = Me.direccionEmpresa
            drNuevo(ConstantesGenerales.telefono1) = Me.telefono
            ' An empty direccionFisca gives the ciudadInexistente text; otherwise
            ' timeLocalFechaFactura is appended to the address.
            drNuevo(ConstantesGenerales.direccionFiscal) = IIf(Me.direccionFisca <> "", Me.direccionFisca & ConstantesGenerales.timeLocalFechaFactura, ConstantesGenerales.ciudadInexistente)
            drNuevo(ConstantesGenerales.linea2) = Me.linea2
            drNuevo(ConstantesGenerales.telefono2) = Me.telefono2
            ' The provincia and ciudad columns hold combined text, each pairing a place with a
            ' phone number.
            drNuevo(ConstantesGenerales.provincia) = Me.provincia & ConstantesGenerales.espacioString & Me.telefono2

            drNuevo(ConstantesGenerales.clienteNA) = nombreCliente
            drNuevo(ConstantesGenerales.ciudad) = ConstantesGenerales.etiquetaTelefono & Me.Telefono3 & ConstantesGenerales.espacioString & Me.ciudad
            drNuevo(ConstantesGenerales.direccionCliente) = direccionClientefoto
            drNuevo(ConstantesGenerales.rucComercio) = cabeceraRucComercio
            drNuevo(ConstantesGenerales.cedulaCliente) = cedulaCliente
            drNuevo(ConstantesGenerales.columnaCliente2) = datoCliente2
            drNuevo(ConstantesGenerales.emailCliente) = Email
            drNuevo(ConstantesGenerales.columnaCliente1) = datoCliente1

            drNuevo(ConstantesGenerales.fechaHora) = fecha

            drNuevo(ConstantesGenerales.numFactura) = numero

            drNuevo(ConstantesGenerales.sector) = dataReader(ConstantesGenerales.formaPago)

            ' Source and target names differ here: total receives SubTotal0, montoIva receives the
            ' detail row's TotalFactura, and valTotalIva receives the header total.
            drNuevo(ConstantesGenerales.total) = dataReader(ConstantesGenerales.SubTotal0)

            drNuevo(ConstantesGenerales.montoIva) = dataReader(ConstantesGenerales.TotalFactura)
            drNuevo(ConstantesGenerales.codigoPunto) = dataReader(ConstantesGenerales.Cod_punto)

            drNuevo(ConstantesGenerales.valTotalIva) = total
            drNuevo(ConstantesGenerales.subtotal) = dataReader(ConstantesGenerales.SubTotalSinIva)
            ' When prices exclude tax, the subtotal is SubTotalSinIva plus valorIva. For example,
            ' SubTotalSinIva 10 and valorIva 1.2 give 11.2, while prices that include tax keep 10.
            If Not preciosIncluyenIva Then
                drNuevo(ConstantesGenerales.subtotal) = dataReader(ConstantesGenerales.SubTotalSinIva) + dataReader(ConstantesGenerales.valorIva)
            End If
            drNuevo(ConstantesGenerales.calculoIva) = dataReader(ConstantesGenerales.valorIva)

            If preciosIncluyenIva Then
                drNuevo(ConstantesGenerales.leyendaIva) = ConstantesGenerales.leyendaPrecioConIva
            Else
                drNuevo(ConstantesGenerales.leyendaIva) = ConstantesGenerales.leyendaPrecioSinIva
            End If

            drNuevo(ConstantesGenerales.descuentoFinal) = dataReader(ConstantesGenerales.descuento)

            ' RutaLogoEmpresa2 is preferred. Otherwise the default logo under the startup path is
            ' used and also stored in RutaLogoEmpresa. If neither file exists, imagen is left
            ' unset.
            If File.Exists(RutaLogoEmpresa2) Then
                drNuevo(ConstantesGenerales.imagen) = RutaLogoEmpresa2
            ElseIf File.Exists(Application.StartupPath & ConstantesGenerales.rutaLogoPorDefecto) Then
                RutaLogoEmpresa = Application.StartupPath & ConstantesGenerales.rutaLogoPorDefecto
                drNuevo(ConstantesGenerales.imagen) = RutaLogoEmpresa
            End If

            drNuevo(ConstantesGenerales.comprobanteFiscal) = tipoComprobante
            ' ActualizarDatosPedido is called once per detail row, with that row's order number
            ' and establishment code; its result goes into cod_punto2.
            drNuevo(ConstantesGenerales.cod_punto2) = ActualizarDatosPedido(dataReader(ConstantesGenerales.numeroPedido), dataReader(ConstantesGenerales.codigoEstablecimiento))
            drNuevo(ConstantesGenerales.columnaCliente3) = datoCliente3
            drNuevo(ConstantesGenerales.columnaCliente4) = datoCliente4
            drNuevo(ConstantesGenerales.nombreGrupoDatosFiscales) = nombreGrupoDatosFiscales
            drNuevo(ConstantesGenerales.cuentaBancaria) = datoCuentaBancaria
            drNuevo(ConstantesGenerales.inscrito) = cliente


            dt.Rows.Add(drNuevo)


        End While
        ' Only the current reader, the detail query's, is closed here.
        dataReader.Close()

        ' Update inserts every added row through the generated insert command, and only after that
        ' is the report printed.
        da.Update(dt)
        ImprimirReporte(ConstantesGenerales.reporteTicket)

    End Sub


    ''' <summary>
    ''' Builds the query from four constant parts, with informacionCampo inserted three times and
    ''' the account number appended. It returns the nombre column of the first row, or an empty
    ''' string when there is no row.
    ''' </summary>
    Private Function ObtenerDatoCuentaBancaria(ByVal cuentaBancaria As Long, ByVal informacionCampo As String) As String
        Dim informacionCuenta As String = ""
        Dim sql1 As String = ConstantesGenerales.ConsultaCuentaBancariaParte1 & informacionCampo & ConstantesGenerales.ConsultaCuentaBancariaParte2 & informacionCampo & ConstantesGenerales.ConsultaCuentaBancariaParte3 & informacionCampo & ConstantesGenerales.ConsultaCuentaBancariaParte4 & cuentaBancaria
        Dim dataReader As DataTableReader
        dataReader = con.ConsultaBD_DataTableReader(sql1)
        If dataReader.Read Then
            informacionCuenta = dataReader(ConstantesGenerales.nombre)

            ' The check ignores case, so a name such as "Cuenta Recaudacion" is returned as "cta".
            If LCase(informacionCuenta).Contains("recaudacion") Then
                informacionCuenta = "cta"
            End If

            dataReader.Close()
        End If

        Return informacionCuenta
    End Function

End Class
