' Builds a discount listing for one sale or quote. For each body line it loads that line's
' discounts, adds one DatosListados record per discount, and adds to a grand total the line's
' smallest discount times its quantity. ExtraerDescuentos gathers the discounts from two tables
' keyed by line number. The header row then supplies the description stamped on every record.
' CargarDatosVehiculo separately fills the DatosOTVehiculo fields, and every query here goes
' through conexion, so it must be set first.
Partial Public Class GenerarListadoVF

    Dim conexion As ConexionNet
    Dim CodigoEmpresa As String
    Dim NombreEmpresa As String
    Dim tieneOrdenTrabajo As Boolean

    ''' <summary>
    ''' When greater than zero, rows whose NUMVENTADEV equals this value join the body lines being
    ''' listed.
    ''' </summary>
    Friend NumeroLineaDevolucion As Integer
    Dim DatosOTVehiculoVIN As String
    Dim DatosOTVehiculoPuertas As String
    Dim DatosOTVehiculoBastidor As String
    Dim DatosOTVehiculoModelo As String
    Dim DatosOTVehiculoMotor As String
    Dim DatosOTVehiculoColor As String
    Dim DatosOTVehiculoTelefono As String
    Dim DatosOTVehiculoDesc10 As String
    Dim DatosOTVehiculoDesc11 As String


    ''' <summary>
    ''' The vehicle row is matched by OT_IdCliente and inner-joined to its owner's PC_CLI row (same
    ''' CIAQ and IDEMPRESA, owner OT_IdCliente equal to OT_IdPropietario), so the telephone is the
    ''' owner's and a vehicle without a matching owner returns no row. Only the first row is read,
    ''' nulls become empty strings, and with no row the fields keep their earlier values.
    ''' </summary>
    Public Sub CargarDatosVehiculo(codVehiculo As Integer)
        Dim con As String
        Dim dr As DataTableReader

        con = "SELECT " &
                    " PC_CLIC.TELEFONO,  " &
                    " PC_CLIV.OT_BASTIDOR,  " &
                    " PC_CLIV.OT_MOTOR,  " &
                    " PC_CLIV.OT_COLOR,  " &
                    " PC_CLIV.OT_PUERTAS,  " &
                    " PC_CLIV.VO_MODMAT TEXTO6,  " &
                    " PC_CLIV.OT_VIN,  " &
                    " PC_CLIV.OT_DESC10,  " &
                    " PC_CLIV.OT_DESC11" &
                    " FROM PC_CLI PC_CLIV " &
                    " INNER JOIN PC_CLI PC_CLIC ON (PC_CLIV.CIAQ = PC_CLIC.CIAQ AND PC_CLIV.IDEMPRESA = PC_CLIC.IDEMPRESA AND PC_CLIV.OT_IdPropietario = PC_CLIC.OT_IdCliente)" &
                    " WHERE PC_CLIV.OT_IdCliente = " & codVehiculo

        dr = conexion.ConsultaBD_DataTableReader(con)

        If dr.Read Then
            DatosOTVehiculoTelefono = IIf(IsDBNull(dr("TELEFONO")), "", dr("TELEFONO"))
            DatosOTVehiculoBastidor = IIf(IsDBNull(dr("OT_BASTIDOR")), "", dr("OT_BASTIDOR"))
            DatosOTVehiculoMotor = IIf(IsDBNull(dr("OT_MOTOR")), "", dr("OT_MOTOR"))
            DatosOTVehiculoColor = IIf(IsDBNull(dr("OT_COLOR")), "", dr("OT_COLOR"))
            DatosOTVehiculoPuertas = IIf(IsDBNull(dr("OT_PUERTAS")), "", dr("OT_PUERTAS"))
            ' VO_MODMAT is aliased TEXTO6 in the query, so the model is read under that name.
            DatosOTVehiculoModelo = IIf(IsDBNull(dr("TEXTO6")), "", dr("TEXTO6"))
            DatosOTVehiculoVIN = IIf(IsDBNull(dr("OT_VIN")), "", dr("OT_VIN"))
            DatosOTVehiculoDesc10 = IIf(IsDBNull(dr("OT_DESC10")), "", dr("OT_DESC10"))
            DatosOTVehiculoDesc11 = IIf(IsDBNull(dr("OT_DESC11")), "", dr("OT_DESC11"))

        End If

        dr.Close()

    End Sub

    ''' <summary>
    ''' Merges a line's discounts from PC_CABD and then PC_HCABD into one map from description to
    ''' total. Dictionary.Add throws when a description repeats, within one table or across both, so
    ''' each DESCRIP must be unique per line. An empty map means the line has no discounts.
    ''' </summary>
    Private Function ExtraerDescuentos(numLinea As Integer) As Dictionary(Of String, Double)
        Dim resultado As New Dictionary(Of String, Double)
        Dim cadena = ""


        cadena = "SELECT PC_CABD.DESCRIP, PC_CABD.TOTAL FROM PC_CABD WHERE PC_CABD.NUMLINEA = " & numLinea
        Dim dr As DataTableReader
        dr = conexion.ConsultaBD_DataTableReader(cadena)

        Do While dr.Read
            resultado.Add(dr("DESCRIP"), dr("TOTAL"))
        Loop
        dr.Close()

        cadena = "SELECT PC_HCABD.DESCRIP, PC_HCABD.TOTAL FROM PC_HCABD WHERE PC_HCABD.NUMLINEA = " & numLinea
        dr = conexion.ConsultaBD_DataTableReader(cadena)

        Do While dr.Read
            resultado.Add(dr("DESCRIP"), dr("TOTAL"))
        Loop
        dr.Close()

        Return resultado

    End Function

    Public Sub CrearListadoPrevisionDistribucion()
        esOrdenTrabajo = True
        Dim tablaCabeceraVentas As String = CodigoEmpresa
        Dim RellenandoRegistro1 As Boolean = False

        Dim resultado As List(Of FacturacionElectronicaPV.DatosListados) = New List(Of FacturacionElectronicaPV.DatosListados)
        Dim ClienteTelefono As String = ""
        Dim baseImponible As Double = 0
        Dim totalPagado As Double = 0
        Dim totalDescuento As Double = 0
        Dim precioReal As Double = 0
        Dim dtmFechaCabecera As Date = Date.Now
        Dim ArticuloNombre As String = ""
        Dim ArticuloCodigo As String = ""
        Dim ArticuloCantidad As Double = 0
        Dim UsuarioNombre As String = ""
        Dim Vehiculo As String = ""
        Dim Prescriptor As Long = 0
        Dim NumeroOrden As Long = 0

        ' Quotes read PC_CABP and PC_CUEP instead of the sales header and body tables.
        Dim tablaCabecera As String = "PC_CABV"
        Dim tablaCuerpo As String = "PC_CUE"
        If esPresupuesto = True Then
            tablaCabecera = "PC_CABP"
            tablaCuerpo = "PC_CUEP"
        End If
        Dim csSettings As String = "NC"
        If UCase(NombreEmpresa) = "JBO" Then csSettings = "NO CONSTA"
        tieneOrdenTrabajo = EsConOrden(tablaCabecera, NumeroVentaImprimir)

        Dim cadena = "SELECT " & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    "" & tablaCuerpo &
                    ""
        If esPresupuesto = False Then
            cadena = cadena & ""
        End If
        ' Body lines are selected by NumeroVentaImprimir, widened by the OR below when
        ' NumeroLineaDevolucion is set.
        cadena = cadena & ".* FROM " & tablaCuerpo & " WHERE " & tablaCuerpo & ".NUMVENTA = " & NumeroVentaImprimir
        If NumeroLineaDevolucion > 0 Then
            cadena = cadena & " OR " & tablaCuerpo & ".NUMVENTADEV = " & NumeroLineaDevolucion
        End If

        Dim dr As DataTableReader
        dr = conexion.ConsultaBD_DataTableReader(cadena)
        Dim Descuentos As Dictionary(Of String, Double)

        Dim importeUnitarioDescontadoMinimo As Double
        Do While dr.Read
            'Datos por línea
            ArticuloCantidad = dr("UNIDADES")
            ArticuloNombre = dr("DETALLE")

            Prescriptor = IIf(IsDBNull(dr("PRESCRIPTOR")), 0, dr("PRESCRIPTOR"))
            NumeroOrden = IIf(IsDBNull(dr("NUMORDEN")), 0, dr("NUMORDEN"))

            Descuentos = ExtraerDescuentos(dr("NUMLINEA"))

            ' Reset per line. A zero or negative minimum is overwritten by the next discount, so
            ' such a value survives only when it is enumerated last. Example: totals 0, 4, 3 give
            ' 0, then 4, then 3, and with quantity 2 the line adds 6 to totalDescuento.
            importeUnitarioDescontadoMinimo = 0
            For Each dato As KeyValuePair(Of String, Double) In Descuentos
                Dim DescuentoCodigo As String = dato.Key
                Dim DescuentoImporte As Double = dato.Value
                If importeUnitarioDescontadoMinimo <= 0 Then
                    importeUnitarioDescontadoMinimo = DescuentoImporte
                End If
                If DescuentoImporte < importeUnitarioDescontadoMinimo Then
                    importeUnitarioDescontadoMinimo = DescuentoImporte
                End If
                ' One record per discount, so a line without discounts yields no record. Numerico2
                ' covers the whole quantity, e.g. 3 units at 1.5 give 4.5.
                Dim registro = New FacturacionElectronicaPV.DatosListados
                registro.Texto1 = IIf(IsDBNull(dr("DESC7")), "", dr("DESC7"))
                registro.Texto2 = ArticuloNombre
                registro.Numerico4 = ArticuloCantidad
                registro.Numerico1 = DescuentoImporte
                registro.Texto3 = DescuentoCodigo
                registro.Numerico2 = ArticuloCantidad * DescuentoImporte
                resultado.Add(registro)
            Next

            ' Only the smallest discount of each line counts toward the grand total, not the sum
            ' of the line's discounts.
            totalDescuento = totalDescuento + (importeUnitarioDescontadoMinimo * ArticuloCantidad)
        Loop
        dr.Close()

        Dim strOT_VehiculoDesc7 As String = ""

        Dim dtmDesde As Date
        Dim dtmHasta As Date
        cadena = "" & tablaCabecera &
                    "" & tablaCabecera &
                    "" & tablaCabecera &
                    "" & tablaCabecera &
                    "" & tablaCabecera &
                    "" & tablaCabecera &
                    "" & tablaCabecera &
                    "" & tablaCabecera &
                    "" & NumeroVentaImprimir
        dr = conexion.ConsultaBD_DataTableReader(cadena)
        ' Only the first header row is used. A null FINGREEN falls back to the current time and a
        ' null DESC7 leaves the description empty.
        If dr.Read Then
            Vehiculo = dr("OT_VEHICULO")

            dtmDesde = dr("FECHA_ENT")
            dtmHasta = IIf(IsDBNull(dr("FINGREEN")), Date.Now, dr("FINGREEN"))
            strOT_VehiculoDesc7 = IIf(IsDBNull(dr("DESC7")), "", dr("DESC7"))
        End If
        dr.Close()

        ' The grand total is known only after all lines are read, so a second pass gives every
        ' record the same total, header description and company code.
        For Each reg In resultado
            reg.Texto10 = "GENERIA: " & strOT_VehiculoDesc7
            reg.Numerico3 = totalDescuento
            reg.Texto35 = CodigoEmpresa
        Next

        ' Callers read the listing from listaResultado, which is empty when no line had discounts.
        listaResultado = resultado
    End Sub


End Class
