' Builds an electronic invoice as an XML document from data handed to the constructor: header
' values, buyer and seller, detail and breakdown datasets, the previous invoice's chaining data
' and a set of totals. The constructor stores everything in fields, rounding every total to two
' decimals, and picks a time zone code from the machine's clock. CreaXMLFacturaElectronica then
' lets CrearXmlFacturaElectronica write through an XmlTextWriter into a memory stream and reloads
' that stream as an XmlDocument. The constructor must therefore run before any XML is built.
Partial Public Class FacturaElectronicaVF

    Dim m_Doc As Xml.XmlDocument
    ''' <summary>
    ''' Replaced by a fresh stream on each call to CreaXMLFacturaElectronica.
    ''' </summary>
    Dim ms As IO.MemoryStream
    Dim m_numeroConsecutivo As String
    Dim m_huella As String = ""
    Dim m_emisor As EmisorPV
    Dim m_receptor As ReceptorPV
    Dim m_nombreEmpresa As String
    Dim m_cadenaAuxiliar1 As String
    Dim m_cadenaAuxiliar2 As String
    Dim m_dsDetalle As DataSet
    Dim m_dsDesglose As DataSet
    Dim m_numerodefactura As String
    Dim m_serie As String
    Dim m_importeAuxiliar As Decimal
    Dim m_TotalServGravados As Decimal
    Dim m_TotalServExentos As Decimal
    Dim m_TotalMercanciasGravadas As Decimal
    Dim m_TotalMercanciasExentas As Decimal
    Dim m_TotalGravado As Decimal
    Dim m_TotalExento As Decimal
    Dim m_TotalVenta As Decimal
    Dim m_TotalDescuentos As Decimal
    Dim m_TotalVentaNeta As Decimal
    Dim m_TotalImpuesto As Decimal
    Dim m_TotalComprobante As Decimal
    Dim m_LicenciaLocal As String
    Dim m_NomProg As String
    Dim m_conCliente As Boolean
    Dim m_NumeroFacturaAnterior As Long
    Dim m_FechaAnterior As String
    Dim m_serieAnterior As String
    Dim m_signatureAnterior As String
    Dim m_versionProg As String
    Dim m_FechaVenta As Date
    Dim m_CIFEmpresa As String
    Dim m_regimenIva As String
    Dim m_regimenSimEq As String

    Dim m_totalIRPF As Decimal

    Dim m_fechaOperacion As DateTime

    ''' <summary>
    ''' The constructor always overwrites this with the value derived from the local time zone.
    ''' </summary>
    Dim m_CodigoHusoHorario As String = "Europe/Madrid"
    ''' <summary>
    ''' Starts empty, and the constructor sets it empty again when not in online mode.
    ''' </summary>
    Dim m_versionSistema As String = ""

#Region "Inicializar Factura"
    Public Sub New(modoOnline As Boolean, numeroConsecutivo As String, huella As String, emisor As EmisorPV, receptor As ReceptorPV, nombreEmpresa As String, dsDetalle As DataSet, dsDesglose As DataSet, serie As String, TotalServGravados As Decimal, TotalServExentos As Decimal, TotalMercanciasGravadas As Decimal, TotalMercanciasExentas As Decimal, TotalGravado As Decimal,
                   TotalExento As Decimal, TotalVenta As Decimal, TotalDescuentos As Decimal, TotalVentaNeta As Decimal, totalImpuesto As Decimal, TotalComprobante As Decimal, Licencia As String, NomProg As String, conCliente As Boolean, NumeroFacturaAnterior As Long, FechaAnterior As String, serieAnterior As String, signatureAnterior As String, versionProg As String, FechaVenta As Date, cifEmpresa As String, regimenIva As String, regimenSimEq As String, Optional ByVal totalIRPF As Decimal = 0, Optional fechaOperacion As DateTime = Nothing)
        m_numeroConsecutivo = numeroConsecutivo
        m_huella = huella
        m_emisor = emisor
        m_receptor = receptor
        m_nombreEmpresa = nombreEmpresa
        m_dsDetalle = dsDetalle
        m_dsDesglose = dsDesglose
        m_serie = serie
        ' FormatNumber returns a string rounded to two decimals, which is converted back to
        ' Decimal. For example, 10.5 becomes "10.50" and then 10.50.
        m_TotalServGravados = FormatNumber(TotalServGravados, 2)
        m_TotalServExentos = FormatNumber(TotalServExentos, 2)
        m_TotalMercanciasGravadas = FormatNumber(TotalMercanciasGravadas, 2)
        m_TotalMercanciasExentas = FormatNumber(TotalMercanciasExentas, 2)
        m_TotalGravado = FormatNumber(TotalGravado, 2)
        m_TotalExento = FormatNumber(TotalExento, 2)
        m_TotalVenta = FormatNumber(TotalVenta, 2)
        m_TotalDescuentos = FormatNumber(TotalDescuentos, 2)
        m_TotalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        m_TotalImpuesto = FormatNumber(totalImpuesto, 2)
        m_TotalComprobante = FormatNumber(TotalComprobante, 2)
        m_NumeroFacturaAnterior = NumeroFacturaAnterior
        m_serieAnterior = serieAnterior
        m_FechaAnterior = FechaAnterior
        m_signatureAnterior = signatureAnterior
        m_LicenciaLocal = Licencia
        m_NomProg = NomProg
        m_conCliente = conCliente
        m_versionProg = versionProg
        m_FechaVenta = FechaVenta
        m_CIFEmpresa = cifEmpresa
        m_regimenIva = regimenIva
        m_regimenSimEq = regimenSimEq
        ' The IRPF total is kept positive whatever its input sign, so -15.5 is stored as 15.50.
        m_totalIRPF = FormatNumber(Math.Abs(totalIRPF), 2)

        ' Copia el parámetro recibido en una variable local, para poder poner el
        ' valor por defecto '0' en tiempo de ejecución'.
        m_fechaOperacion = fechaOperacion
        ' Si el parámetro opcional no se proporcionó en la llamada, o si se proporcionó el
        ' valor por defecto, se establece a la fecha de la factura.
        If m_fechaOperacion = Nothing Then
            m_fechaOperacion = m_FechaVenta
        End If

        m_CodigoHusoHorario = ObtenerCodigoHusoHorarioPorFechaEquipo()

        ' In offline mode the system version is forced to empty. In online mode it keeps its
        ' initial empty value, because nothing shown assigns it.
        If Not modoOnline Then
            m_versionSistema = ""
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Uses BaseUtcOffset, the standard offset without daylight saving, and only its whole Hours
    ''' part. An offset of +1 gives "Europe/Berlin". A +5:30 offset truncates to 5 and gives
    ''' "Europe/Madrid". Negative offsets, and any offset other than 0, 1 or 2, also give
    ''' "Europe/Madrid".
    ''' </summary>
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String
        Dim hora As Integer
        Dim husoHorario = TimeZoneInfo.Local
        Dim diferencia = husoHorario.BaseUtcOffset
        hora = diferencia.Hours

        Select Case hora
            Case 0
                Return "Europe/Madrid"
            Case 1
                Return "Europe/Berlin"
            Case 2
                Return "Europe/Helsinki"
            Case Else
                Return "Europe/Madrid"
        End Select
    End Function

    Public Function CreaXMLFacturaElectronica() As Xml.XmlDocument
        Try
            ' Each call starts a new stream, so output from an earlier call is not mixed in.
            ms = New IO.MemoryStream
            Dim xwOrdenesPedidos As New System.Xml.XmlTextWriter(ms, System.Text.Encoding.UTF8)
            Dim xXmlDoc As New Xml.XmlDocument
            CrearXmlFacturaElectronica(xwOrdenesPedidos)
            ' The writer leaves the stream positioned at its end. Rewinding to the start lets Load
            ' read the whole document instead of finding nothing.
            ms.Seek(0, System.IO.SeekOrigin.Begin)
            xXmlDoc.Load(ms)
            ' The writer is closed only after the document has been loaded, because closing an
            ' XmlTextWriter also closes the stream underneath it.
            xwOrdenesPedidos.Close()
            Return xXmlDoc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
