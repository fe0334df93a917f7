' Builds the header and settings for printed listings and tickets: the constructor loads company
' and store identity, logos, ticket layout and printer type from the database, then decides
' whether a data-protection text and the Ticketbai flag apply. Every query goes through the shared
' ConexionNet, reads only the first row and closes its reader before the next query. Callers then
' set the public flags and DatosListados lists, such as budget, return or work-order mode and the
' sale or credit-note numbers, before producing a listing. A separate helper turns a vehicle id
' into a text line of its client's data.
Partial Public Class GenerarListado

    ''' <summary>
    ''' Shared connection for every query; the constructor assigns it first because every later step
    ''' reads through it.
    ''' </summary>
    Private bd As ConexionNet
    Private nombEmpresa As String
    Private nombTienda As String
    Private dirEmpresa As String
    Private dirTienda As String
    Private ciudadTienda As String
    Private ciudadEmpresa As String
    Private nifEmpresa As String
    Private nifTienda As String
    Private tlfEmpresa As String
    Private tlfTienda As String

    Private logoEmpresa1 As String
    Private logoEmpresa2 As String
    Private logoEmpresa3 As String
    Private logoEmpresa4 As String

    Private logoTienda1 As String
    Private logoTienda2 As String

    Private masInfoEmpresa As Boolean = False
    Private MuestraUnidadesProducto As Boolean
    Private cabeceraTallaColor As String = ""
    ''' <summary>
    ''' Falls back to 1 when the column is DBNull, but stays 0 if no settings row is found.
    ''' </summary>
    Private maxFILAS As Integer
    ''' <summary>
    ''' Keeps 3 when no settings row is read; a stored 2 is also turned into 3 after loading.
    ''' </summary>
    Private tipoImpresora As Integer = 3

    Private esCesta As Boolean = False
    ''' <summary>
    ''' Not changed by obtnerDatosClienteXVehiculo, whose local variable of the same name hides this
    ''' field.
    ''' </summary>
    Public codCliente As Long = -1
    Public esDevolucionProductos As Boolean = False
    Public listaResultado As List(Of DatosListados)
    Public listaSubInforme As List(Of DatosListados)
    Public listaObservaciones As List(Of DatosListados)

    Public TieneIRPF As Boolean = False

    Public NumeroAbonoImprimir As Long = -1
    Public NumeroVentaImprimir As Long = -1
    Public esPresupuesto As Boolean = True
    Public MuestraPagos As Boolean = False

    Friend nombreImpresora As String
    Friend fechaTime As DateTime
    Friend copiasTicket As Integer
    ''' <summary>
    ''' Defaults of 1 survive only when no settings row is read; a DBNull column also yields 1.
    ''' </summary>
    Friend anchoTicket As Integer = 1
    Friend margenDerechaTicket As Integer = 1
    Friend maximoLineasTicket As Integer = -1
    Friend MargenSupTicket As Integer = -1
    Friend FinLineasTicket As Integer = -1

    'Presupuestos 
    Public esOrdenTrabajo As Boolean = False

    Public esRecogida As Boolean = False

    Private textoProteccionDatos As String = ""
    Private cliente As String
    Private texFactura As String
    Private texPresupuesto As String
    Private texAbono As String
    Private texVenta As String
    Private textoAnterior As String
    Private texDiasValidez As String
    Private texNumRCliente As String
    Private texNumRTienda As String
    Private TextoEspacioCantidad As String

    Public TicketbaiActivado As Boolean = False
    Public MuestraProteccionDatos As Boolean = False
    Public esAbonoTicket As Boolean = False

    Private textoEspacioDescripcion As String
    Private textoEspacioPrecio As String
    Private textoEspacioTotal As String
    Private textoDescuento As String
    Private textoComisionVenta As String
    Private textoPlazosPago As String
    Private texTotal As String
    Private textoIRPF As String

    ''' <summary>
    ''' Order matters: connection, then esCesta from the connection string, then company data, then
    ''' the protection text, and Ticketbai last.
    ''' </summary>
    Public Sub New(_bd As ConexionNet)
        bd = _bd
        If LCase(bd._conexion.ConnectionString).Contains("") Or LCase(bd._conexion.ConnectionString).Contains("") Or LCase(bd._conexion.ConnectionString).Contains("") Then esCesta = True
        CargarDatosEmpresa()
        ' The text is shown only when the check query returns a row and the fetched text is
        ' non-empty; otherwise MuestraProteccionDatos stays False and the text stays "".
        If MostarTextoProteccionDatos() Then
            Dim texto As String = ObtenerTextoProteccionDatos()
            If texto.Length > 0 Then
                textoProteccionDatos = texto
                MuestraProteccionDatos = True
            End If
        End If
        TieneActivadoTicketbai(bd)
    End Sub

    ''' <summary>
    ''' Public and takes its own connection, so it can be called again later. TicketbaiActivado is
    ''' True only when the first row's column matches the fixed value; with no row it is False and a
    ''' write is issued through GrabacionBD.
    ''' </summary>
    Public Sub TieneActivadoTicketbai(bd As ConexionNet)
        Dim dRConsulta As DataTableReader = bd.ConsultaBD_DataTableReader("")
        If dRConsulta.Read Then
            If dRConsulta("") = "" Then
                TicketbaiActivado = True
            Else
                TicketbaiActivado = False
            End If
        Else
            TicketbaiActivado = False
            bd.GrabacionBD("")
        End If
        dRConsulta.Close()
    End Sub

    ''' <summary>
    ''' Returns True whenever the query yields at least one row; the row's contents are not
    ''' inspected.
    ''' </summary>
    Public Function MostarTextoProteccionDatos() As Boolean
        Dim muestra As Boolean = False
        Dim consulta As String = ""
        Dim dRConsulta As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dRConsulta.Read Then muestra = True
        dRConsulta.Close()
        Return muestra
    End Function

    Public Function ObtenerTextoProteccionDatos() As String
        Dim texto As String = ""
        Dim consulta As String = ""
        Dim dRConsulta As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' DBNull becomes "", so the constructor's length check treats a null text the same as a
        ' missing one.
        If dRConsulta.Read Then texto = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
        dRConsulta.Close()
        Return texto
    End Function

    ''' <summary>
    ''' Uses only the first row. If there is none, the string fields stay Nothing rather than "".
    ''' The Boolean fields and tipoImpresora are assigned directly, with no DBNull fallback.
    ''' </summary>
    Private Sub CargarDatosEmpresa()
        Dim consulta As String = ""
        Dim dRConsulta As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dRConsulta.Read Then
            nombEmpresa = IIf(IsDBNull(dRConsulta("referencia_solodigitos")), "", dRConsulta("referencia_solodigitos"))
            nombTienda = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            dirEmpresa = IIf(IsDBNull(dRConsulta("cif")), "", dRConsulta("cif"))
            nifTienda = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            ciudadTienda = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            ciudadEmpresa = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            nifEmpresa = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            tlfTienda = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            tlfEmpresa = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            logoEmpresa1 = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            logoEmpresa2 = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            logoEmpresa3 = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            logoEmpresa4 = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            maxFILAS = IIf(IsDBNull(dRConsulta("")), 1, dRConsulta(""))
            dirTienda = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            MuestraUnidadesProducto = dRConsulta("")
            margenDerechaTicket = IIf(IsDBNull(dRConsulta("")), 1, dRConsulta(""))
            anchoTicket = IIf(IsDBNull(dRConsulta("")), 1, dRConsulta(""))
            logoTienda1 = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            masInfoEmpresa = dRConsulta("")
            tipoImpresora = dRConsulta("")
            logoTienda2 = IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
        End If
        dRConsulta.Close()
        ' Maps printer type 2 onto 3, so later code sees one value for both.
        If tipoImpresora = 2 Then tipoImpresora = 3
        ' Reset before the second query so it ends as "" when that query returns no row.
        cabeceraTallaColor = ""
        consulta = ""
        dRConsulta = bd.ConsultaBD_DataTableReader(consulta)
        If dRConsulta.Read Then cabeceraTallaColor = dRConsulta("")
        dRConsulta.Close()
    End Sub

    ''' <summary>
    ''' Returns "" when the vehicle has no mapping row, its client id is DBNull or not positive, or
    ''' the client row is missing. For example, vehicle 7 mapped to client 42 yields the client
    ''' fields joined with " | " between the first two parts.
    ''' </summary>
    Public Function obtnerDatosClienteXVehiculo(codigoVehiculo As Long) As String
        Dim cadenaDatosVehiculo As String = ""
        Dim codCliente As Long = -1
        Dim consulta As String
        Dim dRConsulta As DataTableReader
        consulta = "SELECT * FROM gi_map_cliente_vehiculo where id_vehiculo = " & codigoVehiculo
        dRConsulta = bd.ConsultaBD_DataTableReader(consulta)
        If dRConsulta.Read Then
            codCliente = IIf(IsDBNull(dRConsulta("id_cliente")), -1, dRConsulta("id_cliente"))
        End If
        dRConsulta.Close()
        ' A DBNull id became -1, so this guard skips the second query for unmapped vehicles and
        ' for ids of 0 or less.
        If codCliente > 0 Then
            consulta = "SELECT * FROM gi_clientes where id_cliente = " & codCliente
            dRConsulta = bd.ConsultaBD_DataTableReader(consulta)
            If dRConsulta.Read Then
                ' Each part falls back to "" for DBNull, so the separator still appears even when
                ' a field is empty.
                cadenaDatosVehiculo = "" & IIf(IsDBNull(dRConsulta("referencia_solodigitos")), "", dRConsulta("referencia_solodigitos"))
                cadenaDatosVehiculo = cadenaDatosVehiculo & " | " & IIf(IsDBNull(dRConsulta("cif")), "", dRConsulta("cif"))
                cadenaDatosVehiculo = cadenaDatosVehiculo & "" & IIf(IsDBNull(dRConsulta("")), "", dRConsulta(""))
            End If
            dRConsulta.Close()
        End If
        Return cadenaDatosVehiculo
    End Function

End Class
