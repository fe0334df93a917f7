' Builds the XML record of an invoice that corrects an earlier one. The record holds the issuer,
' an optional client, the detail lines, the totals, the corrected invoice's reference and amounts,
' a link to the previous record and the calling software's data. The constructor only stores and
' rounds its inputs; CreaXMLFacturaElectronica then streams the namespaced layout from
' crearxmlFacturaVF2022 through an XmlTextWriter into a MemoryStream and loads that text into a
' new XmlDocument. Four other private writers emit the same data with unqualified element names,
' differing in how the previous invoice number is joined and whether the client block is always
' written. Every writer reads the fields set in the constructor and the same detail table, and
' wraps any failure in an exception prefixed with At.Strings.Error1006.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ServiceModel

Imports System.Web
Imports System.Xml
Imports System.Xml.Xsl


''' <summary>
''' Holds one invoice's data for XML output. Apart from _MemoryStream, fields are set only in
''' initializers and the constructor, so each CreaXMLFacturaElectronica call renders the same
''' invoice again, only with fresh timestamps.
''' </summary>
Public Class FacturaModificacionVF
    Dim _Xmldocument As XmlDocument
    ''' <summary>
    ''' Buffer between the XmlTextWriter and XmlDocument.Load; it is replaced by a new stream on
    ''' each CreaXMLFacturaElectronica call and closed when the writer is closed.
    ''' </summary>
    Dim _MemoryStream As MemoryStream
    Dim _numeroConsecutivo As String = ""
    ''' <summary>
    ''' Written verbatim as the Firma element at the end of the record; nothing in this class
    ''' computes it.
    ''' </summary>
    Dim _Huella As String = ""
    ''' <summary>
    ''' The issuer's name and identification fill the issuer block, the header identification and
    ''' the IdEmisorFactura of the corrected and previous invoice references, so it must be non-null
    ''' before any writer runs.
    ''' </summary>
    Dim _Emisor As EmisorPV
    ''' <summary>
    ''' Read only when a client block is written: in crearxmlFacturaVF2022 when _ConCliete is True,
    ''' and always in the two Receptor writers. In those paths it must be non-null.
    ''' </summary>
    Dim _Receptor As ReceptorPV
    Dim _NombreEmpresa As String = ""
    Dim _TablaDetalleRenglonesFactura As String = ""
    Dim _Refencias As String = ""
    Dim _UrlTest As String = ""
    Dim _dsDetalle As DataSet
    ''' <summary>
    ''' Source of the detail lines: every writer iterates the table named At.Base.Td and reads
    ''' columns At.Base.Uds, At.Base.Pre and At.Base.Imp from each row.
    ''' </summary>
    Dim _dsDesglose As DataSet
    ''' <summary>
    ''' Prefix joined directly to _numeroConsecutivo to form the invoice number, e.g. series "A" and
    ''' number "0042" give "A0042".
    ''' </summary>
    Dim _Series As String = ""
    Dim _TotalBase As Decimal = 0
    Dim _TotalServGravados As Decimal = 0
    Dim _TotalServExentos As Decimal = 0
    Dim _TotalMercanciasGravadas As Decimal = 0
    Dim _TotalMercanciasExentas As Decimal = 0
    Dim _TotalGravado As Decimal = 0
    Private _TotalExento As Decimal = 0
    Private _totalVenta As Decimal = 0
    Private _totalDescuentos As Decimal = 0
    Private _totalVentaNeta As Decimal = 0
    ''' <summary>
    ''' In every writer _TotalImpuesto becomes the CuotaTotal element and _totalVenta becomes
    ''' ImporteTotal.
    ''' </summary>
    Private _TotalImpuesto As Decimal = 0
    Private _TotalComprobante As Decimal = 0
    Private _TotalSinImpuesto As Decimal = 0

    Dim _Licencia As String
    Dim _NombreProg As String
    ''' <summary>
    ''' Controls the client block only in crearxmlFacturaVF2022; the two Receptor writers write the
    ''' client regardless of this flag.
    ''' </summary>
    Dim _ConCliete As Boolean = False
    ''' <summary>
    ''' Together with _serieFacturaAnt it decides chaining. A number above zero plus a non-empty
    ''' series produces a previous-record reference; 0, a negative number or an empty series yields
    ''' the first-record marker in the namespaced layout and no chaining block in the others.
    ''' </summary>
    Dim _numeroFacturaAnt As Long = 0
    Dim _serieFacturaAnt As String = ""
    Dim _fechafacturaAnt As String = ""
    ''' <summary>
    ''' Optional: when empty, the previous-record reference is still written, just without its Firma
    ''' or HuellaAnterior child.
    ''' </summary>
    Dim _SignatureAnt As String = ""
    ''' <summary>
    ''' Starts as At.Base.Lh() and is replaced in the constructor by the code picked from the
    ''' machine's UTC offset.
    ''' </summary>
    Dim _Huso As String = At.Base.Lh()
    Dim _numeroRetificado As String = ""
    Dim _baseRetificado As Decimal = 0
    Dim _cuotaRetificada As Decimal = 0
    Dim _serieRetificada As String = ""
    Dim _fechaRetificado As String = ""
    Dim _codRetificacion As String = ""
    Dim _VersionProg As String = ""
    Dim _CifEmpresa As String = ""
    Dim _regimenIva As String = ""
    Dim _regimenSimEq As String = At.Base.Rse
    Dim _TotalIRPF As Decimal = 0
    ''' <summary>
    ''' This default is written in EsRegimenSimplificado by crearxmlFacturaVF2022, and the
    ''' constructor switches it to At.Base.Rse when not in online mode. The other writers write
    ''' At.Base.Erg() directly and ignore this field.
    ''' </summary>
    Dim _EsRegimenSimplificado As String = At.Base.Erg()

    ''' <summary>
    ''' Only copies and normalizes inputs; no XML is produced until CreaXMLFacturaElectronica is
    ''' called. Positional callers should note that FechaAnterior comes before serieAnterior in the
    ''' parameter list, and that totalIRPF defaults to 0.
    ''' </summary>
    Public Sub New(modoOnline As Boolean, numeroConsecutivo As String, huella As String, emisor As EmisorPV, receptor As ReceptorPV, nombreEmpresa As String, dsDetalle As DataSet, dsDesglose As DataSet, serie As String, TotalServGravados As Decimal, TotalServExentos As Decimal, TotalMercanciasGravadas As Decimal, TotalMercanciasExentas As Decimal, TotalGravado As Decimal, TotalExento As Decimal, TotalVenta As Decimal, TotalDescuentos As Decimal, TotalVentaNeta As Decimal, TotalImpuesto As Decimal, TotalComprobante As Decimal, Licencia As String, NomProg As String, conCliete As Boolean, NumeroFacturaAnterior As Long, FechaAnterior As String, serieAnterior As String, signatureAnterior As String, numeroRetificado As String, baseRetificado As Decimal, cuotaretificada As Decimal, serieRetificada As String, fechaRetificado As String, CodRetificacion As String, VersionProg As String, cifEmpresa As String, regimenIva As String, regimenSimEq As String, Optional totalIRPF As Decimal = 0)

        _numeroConsecutivo = numeroConsecutivo
        _Huella = huella
        _Emisor = emisor
        _Receptor = receptor
        _NombreEmpresa = nombreEmpresa
        _dsDetalle = dsDetalle
        _dsDesglose = dsDesglose
        _Series = serie

        ' FormatNumber returns text rounded to two decimals, which is converted back to Decimal on
        ' assignment using the current culture, e.g. 10.456 becomes "10.46" and then 10.46.
        ' Decimal keeps the parsed scale, so 10.5 comes back as 10.50 and later prints with two
        ' decimals.
        _TotalServGravados = FormatNumber(TotalServGravados, 2)
        _TotalServExentos = FormatNumber(TotalServExentos, 2)
        _TotalMercanciasGravadas = FormatNumber(TotalMercanciasGravadas, 2)
        _TotalMercanciasExentas = FormatNumber(TotalMercanciasExentas, 2)
        _TotalGravado = FormatNumber(TotalGravado, 2)
        _TotalExento = FormatNumber(TotalExento, 2)
        _totalVenta = FormatNumber(TotalVenta, 2)
        _totalDescuentos = FormatNumber(TotalDescuentos, 2)
        _totalVentaNeta = FormatNumber(TotalVentaNeta, 2)
        _TotalImpuesto = FormatNumber(TotalImpuesto, 2)
        _TotalComprobante = FormatNumber(TotalComprobante, 2)
        ' Derived from the unrounded arguments and then rounded. For example, 121.006 minus 21.004
        ' gives 100.002, stored as 100.00, whereas subtracting the rounded fields (121.01 − 21.00)
        ' would give 100.01.
        _TotalSinImpuesto = FormatNumber(TotalComprobante - TotalImpuesto, 2)

        _numeroFacturaAnt = NumeroFacturaAnterior
        _serieFacturaAnt = serieAnterior
        _fechafacturaAnt = FechaAnterior
        _SignatureAnt = signatureAnterior
        _ConCliete = conCliete '#True# => incluir cliente en XML / #False# => no incluir cliente en XML
        _Licencia = Licencia
        _NombreProg = NomProg
        _numeroRetificado = numeroRetificado
        ' The corrected base and quota are rounded the same way before the writers print them in
        ' ImporteRectificacion.
        _baseRetificado = FormatNumber(baseRetificado, 2)
        _cuotaRetificada = FormatNumber(cuotaretificada, 2)
        _serieRetificada = serieRetificada
        _fechaRetificado = fechaRetificado
        _codRetificacion = CodRetificacion
        _VersionProg = VersionProg
        _CifEmpresa = cifEmpresa
        _regimenIva = regimenIva
        _regimenSimEq = regimenSimEq
        ' Without a digits argument, FormatNumber takes the number of decimal places from the
        ' regional settings, so this amount is not forced to two decimals like the others.
        _TotalIRPF = FormatNumber(totalIRPF)

        ' Reads the machine's time zone when the object is built, not when the XML is generated.
        _Huso = ObtenerCodigoHusoHorarioPorFechaEquipo()
        ' Offline mode overrides the default flag, so the namespaced XML then carries At.Base.Rse
        ' in EsRegimenSimplificado; online mode keeps At.Base.Erg().
        If Not modoOnline Then
            _EsRegimenSimplificado = At.Base.Rse
        End If
    End Sub


    ''' <summary>
    ''' Maps the whole hours of the local zone's standard offset to one of three codes: 1 gives
    ''' At.Base.Phs, 2 gives At.Base.Hds, and 0 or any other value gives At.Base.Lh().
    ''' </summary>
    Public Function ObtenerCodigoHusoHorarioPorFechaEquipo() As String

        Dim Huso As String

        Dim zone As TimeZoneInfo = TimeZoneInfo.Local 'local huso horario de la computadora
        ' BaseUtcOffset is the standard offset, so daylight saving never changes the result; a
        ' zone at UTC+1 yields 1 in both summer and winter.
        Dim offSet As TimeSpan = zone.BaseUtcOffset

        ' Hours drops the minutes, so UTC+5:30 gives 5 and falls into Case Else, as does every
        ' negative offset such as UTC-3.
        Select Case offSet.Hours
            Case 0
                Huso = At.Base.Lh()
            Case 1
                Huso = At.Base.Phs
            Case 2
                Huso = At.Base.Hds
            Case Else
                Huso = At.Base.Lh()
        End Select


        Return Huso

    End Function

    ''' <summary>
    ''' Returns a freshly parsed document on each call. FechaEmision and FechaHoraGeneracion come
    ''' from Date.Now, so two calls on the same instance give different timestamps.
    ''' </summary>
    Public Function CreaXMLFacturaElectronica() As XmlDocument
        Dim Myxmldoc As XmlDocument
        Try
            _MemoryStream = New MemoryStream
            ' The layout is produced as text into the stream and only then parsed, so the returned
            ' document reflects exactly what the writer emitted.
            Dim writer As XmlTextWriter = New XmlTextWriter(_MemoryStream, System.Text.Encoding.UTF8)
            Myxmldoc = New XmlDocument

            ' Writes the whole document and flushes the writer; without that flush the stream
            ' could be incomplete when Load reads it.
            crearxmlFacturaVF2022(writer)

            ' Writing leaves the position at the end of the data. Rewinding to 0 lets Load read
            ' the document from its first byte instead of finding nothing.
            _MemoryStream.Seek(0, System.IO.SeekOrigin.Begin)
            Myxmldoc.Load(_MemoryStream)

            ' Closing the writer also closes _MemoryStream, so it must come after Load; the stream
            ' cannot be read again afterwards.
            writer.Close()

            Return Myxmldoc

        Catch ex As Exception

            ' Errors from the writer, which arrive already wrapped with the Error1006 prefix, and
            ' errors from Load reach the caller as the same exception object.
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Writes the namespaced layout: a root in At.XMLElements.XmlNameSpace containing Cabecera and
    ''' Cuerpo, with all invoice data nested under Cuerpo, RegistroFactura and Encabezado. Elements
    ''' use three prefixes, and the root carries four attributes written with At.XMLElements.Xmlns
    ''' as their prefix.
    ''' </summary>
    Private Sub crearxmlFacturaVF2022(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            'Write the Xml nodes.
            writer.WriteStartElement(At.XMLElements.PrefijoRaiz, At.XMLElements.FacturaElectronica_a, At.XMLElements.XmlNameSpace)
            ' Later elements pass only a prefix with Nothing as namespace, so they rely on each
            ' prefix being bound in scope when they are written.
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.PrefijoRaiz, Nothing, At.XMLElements.XmlNameSpace)
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.PrefijoXSD, Nothing, At.XMLElements.XmlNameSpace_XSD)
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.PrefijoDatos, Nothing, At.XMLElements.XmlNameSpace_Datos)
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.PrefijoFirma, Nothing, At.XMLElements.XmlNameSpace_Firma)

            ' Cabecera is written empty and closed immediately; all data goes under Cuerpo.
            writer.WriteStartElement(At.XMLElements.PrefijoRaiz, At.XMLElements.Cabecera, Nothing)
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.PrefijoRaiz, At.XMLElements.Cuerpo, Nothing)
            writer.WriteStartElement(At.XMLElements.PrefijoXSD, At.XMLElements.RegistroFactura, Nothing)

            ' DatosEmision holds only the issuer and is closed before Encabezado opens, so
            ' Encabezado is its sibling inside RegistroFactura.
            writer.WriteStartElement(At.XMLElements.PrefijoXSD, At.XMLElements.DatosEmision, Nothing)

            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.Emisor, Nothing)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Nombre, Nothing, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Identificacion_Numero, Nothing, _Emisor.Identificacion_Numero)
            writer.WriteEndElement()

            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.PrefijoXSD, At.XMLElements.Encabezado, Nothing)
            ' IdEncabezado stays open until the run of closes at the end, so every element written
            ' from here up to Firma, outside its own start/end pair, is a direct child of it.
            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.IdEncabezado, Nothing)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Periodo, Nothing, At.XMLElements.RefPeriodo)

            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.IdentificacionFactura, Nothing)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.IdEmisorFactura, Nothing, _Emisor.Identificacion_Numero)
            ' No separator here: series "A" with consecutive "0042" gives "A0042". The corrected
            ' and previous invoice numbers in this layout use the same form.
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.NumeroFacturaElec, Nothing, _Series & _numeroConsecutivo)
            ' The issue date is the current machine time formatted with At.Base.P5h, not a date
            ' supplied by the caller.
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.FechaEmision, Nothing, Date.Now.ToString(At.Base.P5h))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.NombreEmisor, Nothing, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Rectificacion_Tipo, Nothing, _codRetificacion)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.CodigoMoneda, Nothing, At.XMLElements.CodMonedaEuro)

            'FACTURA ORIGINAL A RECTIFICAR
            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.DatosFactura, Nothing)
            ' Reference to the corrected invoice: the same issuer identification, its series and
            ' number joined without separator, and its date passed through as the caller gave it.
            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.FechaFacturaAnterior, Nothing)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.IdEmisorFactura, Nothing, _Emisor.Identificacion_Numero)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.NumeroFacturaElec, Nothing, _serieRetificada & _numeroRetificado)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.FechaEmision, Nothing, _fechaRetificado)
            writer.WriteEndElement()

            writer.WriteEndElement()

            ' The corrected amounts, already rounded in the constructor, are printed with the same
            ' text conversion as the totals.
            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.ImporteRectificacion, Nothing)
            ' Decimal.ToString uses the current culture. The first Replace removes every
            ' At.Base.Spm, and only then is At.Base.Spd turned into At.Base.Spm, so the characters
            ' produced by the second step survive; swapping the two calls would delete them.
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.BaseRectificada, Nothing, _baseRetificado.ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.CuotaRectificada, Nothing, _cuotaRetificada.ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
            writer.WriteEndElement()

            ' The invoice type is the fixed At.XMLElements.RefTipoFactura for every record built
            ' here.
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.TipoFactura, Nothing, At.XMLElements.RefTipoFactura)

            'DATOS DEL RECEPTOR (CLIENTE)
            If _ConCliete = True Then

                ' Written only when _ConCliete is True; Receptores holds exactly one Receptor
                ' here.
                writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.Receptores, Nothing)
                writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.Receptor, Nothing)
                ' Each client value is written only when non-empty, so a client with no data still
                ' yields an empty Receptor element.
                If Not String.IsNullOrEmpty(_Receptor.Nombre) Then

                    writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Nombre, Nothing, _Receptor.Nombre)

                End If

                ' National clients get their number directly under Receptor. Foreign clients get
                ' an Identificacion wrapper instead, and the national number element is not
                ' written for them.
                If Not _Receptor.Esextranjero Then
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then

                        writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Identificacion_Numero, Nothing, _Receptor.Identificacion_Numero)

                    End If

                Else
                    ' The wrapper is opened even when country, type and number are all empty,
                    ' giving an empty Identificacion element.
                    writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.Identificacion, Nothing)
                    If Not String.IsNullOrEmpty(_Receptor.CodigoPais) Then

                        writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Identificacion_CodigoPais, Nothing, _Receptor.CodigoPais)

                    End If
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Tipo) Then

                        writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Identificacion_Tipo, Nothing, _Receptor.Identificacion_Tipo)

                    End If
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then

                        ' For foreign clients the same number field is written as
                        ' Identificacion_Id rather than Identificacion_Numero.
                        writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Identificacion_Id, Nothing, _Receptor.Identificacion_Numero)

                    End If


                    writer.WriteEndElement()
                End If

                ' Closes Receptor and then Receptores; both opens and closes sit inside this If,
                ' so the nesting stays balanced when the client is left out.
                writer.WriteEndElement()
                writer.WriteEndElement()
            End If

            ' DetalleServicio is always written; an empty table yields it with no LineaDetalle
            ' children. If the At.Base.Td table is missing, Tables returns Nothing and the loop
            ' fails, which surfaces as the Error1006 exception.
            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.DetalleServicio, Nothing)

            'detalle de la factura
            For Each dr As DataRow In _dsDesglose.Tables(At.Base.Td).Rows

                ' One LineaDetalle per row, in table order; the regime key and type code are the
                ' same for every line.
                writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.LineaDetalle, Nothing)
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.ClaveRegimen, Nothing, _regimenIva)
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.CodigoTipo, Nothing, At.XMLElements.RefCodigoTipo)

                ' Cell values are converted with ToString and passed through the same two Replace
                ' steps as the totals; a DBNull cell becomes an empty element.
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Detalle_Cantidad, Nothing, dr(At.Base.Uds).ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Detalle_Precio_Unit, Nothing, dr(At.Base.Pre).ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Detalle_Precio_Total, Nothing, dr(At.Base.Imp).ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

            ' The tax total and overall amount are taken from the constructor's fields; neither is
            ' recomputed from the detail rows here.
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.CuotaTotal, Nothing, _TotalImpuesto.ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.ImporteTotal, Nothing, _totalVenta.ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))

            ' Encadenamiento is always present in this layout, holding either a RegistroAnterior
            ' reference or the PrimerRegistro marker.
            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.Encadenamiento, Nothing)

            ' Both conditions are needed: number 15 with series "B" chains to "B15", while number
            ' 0 or an empty series writes PrimerRegistro.
            If _numeroFacturaAnt > 0 AndAlso Not String.IsNullOrEmpty(_serieFacturaAnt) Then
                writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.RegistroAnterior, Nothing)
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.IdEmisorFactura, Nothing, _Emisor.Identificacion_Numero)
                ' Long.ToString has no padding, so number 7 with series "B" prints as "B7".
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.NumeroFacturaElec, Nothing, _serieFacturaAnt & _numeroFacturaAnt.ToString())
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.FechaEmision, Nothing, _fechafacturaAnt)
                ' The previous record's signature is optional; without it, RegistroAnterior holds
                ' only issuer, number and date.
                If Not String.IsNullOrEmpty(_SignatureAnt) Then
                    writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Firma, Nothing, _SignatureAnt)
                End If
                writer.WriteEndElement()
            Else
                ' The first-record marker carries At.Base.Erg() as its text.
                writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.PrimerRegistro, Nothing, At.Base.Erg())
            End If

            writer.WriteEndElement()

            ' The software block holds the company name and tax id from the constructor, the
            ' program name, the fixed system id At.Base.Lh(), the version, the licence as
            ' installation number and the regime flag that depends on online mode.
            writer.WriteStartElement(At.XMLElements.PrefijoDatos, At.XMLElements.SistemaInformatico, Nothing)

            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Nombre, Nothing, _NombreEmpresa)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Identificacion_Numero, Nothing, _CifEmpresa)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.NombreSistema, Nothing, _NombreProg)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.IdSistema, Nothing, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Version, Nothing, _VersionProg)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.NumeroInstalacion, Nothing, _Licencia)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.EsRegimenSimplificado, Nothing, _EsRegimenSimplificado)
            ' Both indicators always carry At.Base.Rse in this layout.
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.IndicadorSistemaA, Nothing, At.Base.Rse)
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.IndicadorSistemaB, Nothing, At.Base.Rse)
            writer.WriteEndElement()

            'HORA DE LA FIRMA DEL XML
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.FechaHoraGeneracion, Nothing, Date.Now.ToString(At.Base.P3h))
            ' The generation time uses format At.Base.P3h and comes from a separate Date.Now call
            ' from the issue date; the zone element is the fixed At.Base.Lh().
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.HusoHorario, Nothing, At.Base.Lh())

            ' Firma is the last child of IdEncabezado and holds _Huella exactly as passed in.
            writer.WriteElementString(At.XMLElements.PrefijoDatos, At.XMLElements.Firma, Nothing, _Huella)

            ' These five closes end IdEncabezado, Encabezado, RegistroFactura, Cuerpo and the
            ' root, in that order; adding or removing an open element above requires changing this
            ' count.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            ' WriteEndDocument finishes the document so that no element is left open.
            writer.WriteEndDocument()

            ' Flush pushes buffered text into the MemoryStream; CreaXMLFacturaElectronica relies
            ' on this before rewinding and loading.
            writer.Flush()


        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception whose message is At.Strings.Error1006
            ' followed by the original message. The original exception is not attached, so callers
            ' receive its text only.
            Throw New Exception(At.Strings.Error1006 & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes an unqualified layout: root FacturaElectronica with one attribute, a DatosEmision
    ''' holding a period and the issuer, then Encabezado/IdEncabezado with all invoice data. It has
    ''' no client block, writes the chaining block only when it applies, and prints amounts with
    ''' format At.Base.Fd.
    ''' </summary>
    Private Sub crearxmlFacturaVF2022Ori(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            'Write the Xml nodes.
            writer.WriteStartElement(At.XMLElements.FacturaElectronica)
            ' The two-argument overload writes an attribute named by At.XMLElements.Xmlns with
            ' At.XMLElements.Xmlns_XSD as its value; no prefix is involved.
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.Xmlns_XSD)
            writer.WriteStartElement(At.XMLElements.DatosEmision)
            ' The period appears here under DatosEmision and again under IdEncabezado.
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.Emisor)
            writer.WriteElementString(At.XMLElements.Nombre, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()

            ' IdEncabezado stays open until the three closes at the end, so everything written
            ' after IdentificacionFactura is its child.
            writer.WriteStartElement(At.XMLElements.Encabezado)
            writer.WriteStartElement(At.XMLElements.IdEncabezado)
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.IdentificacionFactura)
            writer.WriteElementString(At.XMLElements.IdEmisorFactura, _Emisor.Identificacion_Numero)
            writer.WriteElementString(At.XMLElements.NumeroFacturaElec, _Series & _numeroConsecutivo)
            writer.WriteElementString(At.XMLElements.FechaEmision, Date.Now.ToString(At.Base.P5h))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.NombreEmisor, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Rectificacion_Tipo, _codRetificacion)
            writer.WriteElementString(At.XMLElements.CodigoMoneda, At.XMLElements.CodMonedaEuro)

            writer.WriteStartElement(At.XMLElements.DatosFactura)
            writer.WriteStartElement(At.XMLElements.FechaFacturaAnterior)
            ' The corrected invoice reference holds only its joined series and number and its
            ' date, with no issuer identification.
            writer.WriteElementString(At.XMLElements.NumSerieFacturaRectificada, _serieRetificada & _numeroRetificado)
            writer.WriteElementString(At.XMLElements.FechaFacturaRectificada, _fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.ImporteRectificacion)
            ' Amounts use format At.Base.Fd with the current culture and pass through no Replace
            ' step.
            writer.WriteElementString(At.XMLElements.BaseRectificada, _baseRetificado.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.CuotaRectificada, _cuotaRetificada.ToString(At.Base.Fd))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.TipoFactura, At.XMLElements.RefTipoFactura)

            ' Detail lines follow the corrected amounts and invoice type directly, since this
            ' layout has no client block.
            writer.WriteStartElement(At.XMLElements.DetalleServicio)

            'detalle de la factura
            For Each dr As DataRow In _dsDesglose.Tables(At.Base.Td).Rows

                writer.WriteStartElement(At.XMLElements.LineaDetalle)
                writer.WriteElementString(At.XMLElements.ClaveRegimen, _regimenIva)
                writer.WriteElementString(At.XMLElements.CodigoTipo, At.XMLElements.RefCodigoTipo)

                writer.WriteElementString(At.XMLElements.Detalle_Cantidad, dr(At.Base.Uds).ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
                ' Quantity gets both Replace steps, but price and line total only have At.Base.Spd
                ' turned into At.Base.Spm, so any At.Base.Spm already in their text is kept.
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Unit, dr(At.Base.Pre).ToString().Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Total, dr(At.Base.Imp).ToString().Replace(At.Base.Spd, At.Base.Spm))

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

            ' Totals use the same At.Base.Fd format as the corrected amounts.
            writer.WriteElementString(At.XMLElements.CuotaTotal, _TotalImpuesto.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.ImporteTotal, _totalVenta.ToString(At.Base.Fd))

            ' Same condition as the namespaced writer, checked in the opposite order; when it
            ' fails, nothing is written and there is no first-record marker.
            If Not String.IsNullOrEmpty(_serieFacturaAnt) AndAlso _numeroFacturaAnt > 0 Then
                writer.WriteStartElement(At.XMLElements.EncadenamientoAnterior)
                writer.WriteStartElement(At.XMLElements.EmisorAnterior)
                writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
                writer.WriteEndElement()
                ' Series and number are joined without separator, e.g. "B" and 15 give "B15".
                writer.WriteElementString(At.XMLElements.NumSerieFacturaAnterior, _serieFacturaAnt & _numeroFacturaAnt.ToString())
                writer.WriteElementString(At.XMLElements.FechaFacturaAnt, _fechafacturaAnt)
                If Not String.IsNullOrEmpty(_SignatureAnt) Then
                    writer.WriteElementString(At.XMLElements.HuellaAnterior, _SignatureAnt)
                End If
                writer.WriteEndElement()
            End If

            ' Here Nombre carries the program name, and the regime flag is always At.Base.Erg(),
            ' whatever the online mode.
            writer.WriteStartElement(At.XMLElements.SistemaInformatico)
            writer.WriteElementString(At.XMLElements.Nombre, _NombreProg)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _CifEmpresa)
            writer.WriteElementString(At.XMLElements.IdSistema, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Version, _VersionProg)
            writer.WriteElementString(At.XMLElements.NumeroInstalacion, _Licencia)
            writer.WriteElementString(At.XMLElements.EsRegimenSimplificado, At.Base.Erg())
            writer.WriteEndElement()

            'HORA DE LA FIRMA DEL XML
            writer.WriteElementString(At.XMLElements.FechaHoraGeneracion, Date.Now.ToString(At.Base.P3h))
            ' The fixed zone value and then the huella as Firma follow the generation time, all as
            ' children of IdEncabezado.
            writer.WriteElementString(At.XMLElements.HusoHorario, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Firma, _Huella)

            ' Three closes end IdEncabezado, Encabezado and the root.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

            writer.Flush()


        Catch ex As Exception
            ' Failures are wrapped in a plain Exception carrying the Error1006 prefix and the
            ' original message.
            Throw New Exception(At.Strings.Error1006 & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unqualified layout with the same element sequence as crearxmlFacturaVF2022Ori; only the
    ''' previous invoice number differs, being joined with At.Base.Sg.
    ''' </summary>
    Private Sub FacturaVF_2021(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            'Write the Xml nodes.
            writer.WriteStartElement(At.XMLElements.FacturaElectronica)
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.Xmlns_XSD)
            writer.WriteStartElement(At.XMLElements.DatosEmision)
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.Emisor)
            writer.WriteElementString(At.XMLElements.Nombre, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.Encabezado)
            writer.WriteStartElement(At.XMLElements.IdEncabezado)
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.IdentificacionFactura)
            writer.WriteElementString(At.XMLElements.IdEmisorFactura, _Emisor.Identificacion_Numero)
            writer.WriteElementString(At.XMLElements.NumeroFacturaElec, _Series & _numeroConsecutivo)
            writer.WriteElementString(At.XMLElements.FechaEmision, Date.Now.ToString(At.Base.P5h))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.NombreEmisor, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Rectificacion_Tipo, _codRetificacion)
            writer.WriteElementString(At.XMLElements.CodigoMoneda, At.XMLElements.CodMonedaEuro)

            writer.WriteStartElement(At.XMLElements.DatosFactura)
            writer.WriteStartElement(At.XMLElements.FechaFacturaAnterior)
            writer.WriteElementString(At.XMLElements.NumSerieFacturaRectificada, _serieRetificada & _numeroRetificado)
            writer.WriteElementString(At.XMLElements.FechaFacturaRectificada, _fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.ImporteRectificacion)
            writer.WriteElementString(At.XMLElements.BaseRectificada, _baseRetificado.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.CuotaRectificada, _cuotaRetificada.ToString(At.Base.Fd))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.TipoFactura, At.XMLElements.RefTipoFactura)

            writer.WriteStartElement(At.XMLElements.DetalleServicio)

            'detalle de la factura
            For Each dr As DataRow In _dsDesglose.Tables(At.Base.Td).Rows

                writer.WriteStartElement(At.XMLElements.LineaDetalle)
                writer.WriteElementString(At.XMLElements.ClaveRegimen, _regimenIva)
                writer.WriteElementString(At.XMLElements.CodigoTipo, At.XMLElements.RefCodigoTipo)

                writer.WriteElementString(At.XMLElements.Detalle_Cantidad, dr(At.Base.Uds).ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Unit, dr(At.Base.Pre).ToString().Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Total, dr(At.Base.Imp).ToString().Replace(At.Base.Spd, At.Base.Spm))

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.CuotaTotal, _TotalImpuesto.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.ImporteTotal, _totalVenta.ToString(At.Base.Fd))

            ' The chaining block appears only for a positive number with a non-empty series;
            ' otherwise the record has no chaining element at all.
            If Not String.IsNullOrEmpty(_serieFacturaAnt) AndAlso _numeroFacturaAnt > 0 Then
                writer.WriteStartElement(At.XMLElements.EncadenamientoAnterior)
                writer.WriteStartElement(At.XMLElements.EmisorAnterior)
                writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
                writer.WriteEndElement()
                ' At.Base.Sg sits between series and number, as in "B" & At.Base.Sg & "15", while
                ' the corrected invoice number above is still joined without it.
                writer.WriteElementString(At.XMLElements.NumSerieFacturaAnterior, _serieFacturaAnt & At.Base.Sg & _numeroFacturaAnt.ToString())
                writer.WriteElementString(At.XMLElements.FechaFacturaAnt, _fechafacturaAnt)
                If Not String.IsNullOrEmpty(_SignatureAnt) Then
                    writer.WriteElementString(At.XMLElements.HuellaAnterior, _SignatureAnt)
                End If
                writer.WriteEndElement()
            End If

            ' Nombre carries the program name and Identificacion_Numero the company tax id.
            writer.WriteStartElement(At.XMLElements.SistemaInformatico)
            writer.WriteElementString(At.XMLElements.Nombre, _NombreProg)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _CifEmpresa)
            writer.WriteElementString(At.XMLElements.IdSistema, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Version, _VersionProg)
            writer.WriteElementString(At.XMLElements.NumeroInstalacion, _Licencia)
            writer.WriteElementString(At.XMLElements.EsRegimenSimplificado, At.Base.Erg())
            writer.WriteEndElement()

            'HORA DE LA FIRMA DEL XML
            writer.WriteElementString(At.XMLElements.FechaHoraGeneracion, Date.Now.ToString(At.Base.P3h))
            writer.WriteElementString(At.XMLElements.HusoHorario, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Firma, _Huella)

            ' Closes IdEncabezado, Encabezado and the root before WriteEndDocument.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

            writer.Flush()


        Catch ex As Exception
            ' Failures are wrapped with the Error1006 prefix, as in the other writers.
            Throw New Exception(At.Strings.Error1006 & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Like FacturaVF_2021, but always writes a client block after the invoice type regardless of
    ''' _ConCliete, so _Receptor must be set whenever this writer runs.
    ''' </summary>
    Private Sub FacturaVF_2022Receptor(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            'Write the Xml nodes.
            writer.WriteStartElement(At.XMLElements.FacturaElectronica)
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.Xmlns_XSD)
            writer.WriteStartElement(At.XMLElements.DatosEmision)
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.Emisor)
            writer.WriteElementString(At.XMLElements.Nombre, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.Encabezado)
            writer.WriteStartElement(At.XMLElements.IdEncabezado)
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.IdentificacionFactura)
            writer.WriteElementString(At.XMLElements.IdEmisorFactura, _Emisor.Identificacion_Numero)
            writer.WriteElementString(At.XMLElements.NumeroFacturaElec, _Series & _numeroConsecutivo)
            writer.WriteElementString(At.XMLElements.FechaEmision, Date.Now.ToString(At.Base.P5h))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.NombreEmisor, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Rectificacion_Tipo, _codRetificacion)
            writer.WriteElementString(At.XMLElements.CodigoMoneda, At.XMLElements.CodMonedaEuro)

            writer.WriteStartElement(At.XMLElements.DatosFactura)
            writer.WriteStartElement(At.XMLElements.FechaFacturaAnterior)
            writer.WriteElementString(At.XMLElements.NumSerieFacturaRectificada, _serieRetificada & _numeroRetificado)
            writer.WriteElementString(At.XMLElements.FechaFacturaRectificada, _fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.ImporteRectificacion)
            writer.WriteElementString(At.XMLElements.BaseRectificada, _baseRetificado.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.CuotaRectificada, _cuotaRetificada.ToString(At.Base.Fd))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.TipoFactura, At.XMLElements.RefTipoFactura)

            'DATOS DEL RECEPTOR (CLIENTE)
            writer.WriteStartElement(At.XMLElements.Receptores)
            ' A single Receptor inside Receptores; the name and national number are written only
            ' when non-empty.
            writer.WriteStartElement(At.XMLElements.Receptor)
            If Not String.IsNullOrEmpty(_Receptor.Nombre) Then
                writer.WriteElementString(At.XMLElements.Nombre, _Receptor.Nombre)
            End If
            ' The two separate Ifs on Esextranjero act as an If/Else: national clients get the
            ' number directly, foreign ones the Identificacion wrapper.
            If Not _Receptor.Esextranjero Then
                If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Receptor.Identificacion_Numero)
                End If
            End If
            If _Receptor.Esextranjero Then
                writer.WriteStartElement(At.XMLElements.Identificacion)
                If Not String.IsNullOrEmpty(_Receptor.CodigoPais) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_CodigoPais, _Receptor.CodigoPais)
                End If
                If Not String.IsNullOrEmpty(_Receptor.Identificacion_Tipo) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_Tipo, _Receptor.Identificacion_Tipo)
                End If
                If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_Id, _Receptor.Identificacion_Numero)
                End If
                ' The wrapper closes even when none of its three children was written.
                writer.WriteEndElement()
            End If
            ' Closes Receptor and Receptores before the detail block opens.
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.DetalleServicio)

            'detalle de la factura
            For Each dr As DataRow In _dsDesglose.Tables(At.Base.Td).Rows

                writer.WriteStartElement(At.XMLElements.LineaDetalle)
                writer.WriteElementString(At.XMLElements.ClaveRegimen, _regimenIva)
                writer.WriteElementString(At.XMLElements.CodigoTipo, At.XMLElements.RefCodigoTipo)

                writer.WriteElementString(At.XMLElements.Detalle_Cantidad, dr(At.Base.Uds).ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
                ' Price and line total receive only the second Replace step, unlike quantity.
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Unit, dr(At.Base.Pre).ToString().Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Total, dr(At.Base.Imp).ToString().Replace(At.Base.Spd, At.Base.Spm))

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.CuotaTotal, _TotalImpuesto.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.ImporteTotal, _totalVenta.ToString(At.Base.Fd))

            If Not String.IsNullOrEmpty(_serieFacturaAnt) AndAlso _numeroFacturaAnt > 0 Then
                writer.WriteStartElement(At.XMLElements.EncadenamientoAnterior)
                writer.WriteStartElement(At.XMLElements.EmisorAnterior)
                writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
                writer.WriteEndElement()
                ' The previous invoice number is joined with At.Base.Sg, as in FacturaVF_2021.
                writer.WriteElementString(At.XMLElements.NumSerieFacturaAnterior, _serieFacturaAnt & At.Base.Sg & _numeroFacturaAnt.ToString())
                writer.WriteElementString(At.XMLElements.FechaFacturaAnt, _fechafacturaAnt)
                If Not String.IsNullOrEmpty(_SignatureAnt) Then
                    writer.WriteElementString(At.XMLElements.HuellaAnterior, _SignatureAnt)
                End If
                writer.WriteEndElement()
            End If

            writer.WriteStartElement(At.XMLElements.SistemaInformatico)
            writer.WriteElementString(At.XMLElements.Nombre, _NombreProg)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _CifEmpresa)
            writer.WriteElementString(At.XMLElements.IdSistema, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Version, _VersionProg)
            writer.WriteElementString(At.XMLElements.NumeroInstalacion, _Licencia)
            writer.WriteElementString(At.XMLElements.EsRegimenSimplificado, At.Base.Erg())
            writer.WriteEndElement()

            'HORA DE LA FIRMA DEL XML
            writer.WriteElementString(At.XMLElements.FechaHoraGeneracion, Date.Now.ToString(At.Base.P3h))
            writer.WriteElementString(At.XMLElements.HusoHorario, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Firma, _Huella)

            ' Closes IdEncabezado, Encabezado and the root.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

            writer.Flush()


        Catch ex As Exception
            ' Failures are wrapped with the Error1006 prefix and the original message.
            Throw New Exception(At.Strings.Error1006 & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same element sequence as FacturaVF_2022Receptor: unqualified names, an
    ''' unconditional client block, At.Base.Fd amounts and At.Base.Sg in the previous invoice
    ''' number.
    ''' </summary>
    Private Sub FacturaVF_2022ReceptorB(writer As XmlTextWriter)

        Try

            writer.WriteStartDocument()
            'Write the Xml nodes.
            writer.WriteStartElement(At.XMLElements.FacturaElectronica)
            writer.WriteAttributeString(At.XMLElements.Xmlns, At.XMLElements.Xmlns_XSD)
            writer.WriteStartElement(At.XMLElements.DatosEmision)
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.Emisor)
            writer.WriteElementString(At.XMLElements.Nombre, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.Encabezado)
            writer.WriteStartElement(At.XMLElements.IdEncabezado)
            writer.WriteElementString(At.XMLElements.Periodo, At.XMLElements.RefPeriodo)
            writer.WriteStartElement(At.XMLElements.IdentificacionFactura)
            writer.WriteElementString(At.XMLElements.IdEmisorFactura, _Emisor.Identificacion_Numero)
            writer.WriteElementString(At.XMLElements.NumeroFacturaElec, _Series & _numeroConsecutivo)
            writer.WriteElementString(At.XMLElements.FechaEmision, Date.Now.ToString(At.Base.P5h))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.NombreEmisor, _Emisor.Nombre)
            writer.WriteElementString(At.XMLElements.Rectificacion_Tipo, _codRetificacion)
            writer.WriteElementString(At.XMLElements.CodigoMoneda, At.XMLElements.CodMonedaEuro)

            writer.WriteStartElement(At.XMLElements.DatosFactura)
            writer.WriteStartElement(At.XMLElements.FechaFacturaAnterior)
            writer.WriteElementString(At.XMLElements.NumSerieFacturaRectificada, _serieRetificada & _numeroRetificado)
            writer.WriteElementString(At.XMLElements.FechaFacturaRectificada, _fechaRetificado)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.ImporteRectificacion)
            writer.WriteElementString(At.XMLElements.BaseRectificada, _baseRetificado.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.CuotaRectificada, _cuotaRetificada.ToString(At.Base.Fd))
            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.TipoFactura, At.XMLElements.RefTipoFactura)

            'DATOS DEL RECEPTOR (CLIENTE)
            writer.WriteStartElement(At.XMLElements.Receptores)
            ' The client's name and identification are optional; a client with no values gives an
            ' empty Receptor.
            writer.WriteStartElement(At.XMLElements.Receptor)
            If Not String.IsNullOrEmpty(_Receptor.Nombre) Then
                writer.WriteElementString(At.XMLElements.Nombre, _Receptor.Nombre)
            End If
            If Not _Receptor.Esextranjero Then
                If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Receptor.Identificacion_Numero)
                End If
            End If
            ' Foreign clients get country, type and number inside Identificacion, each only when
            ' non-empty.
            If _Receptor.Esextranjero Then
                writer.WriteStartElement(At.XMLElements.Identificacion)
                If Not String.IsNullOrEmpty(_Receptor.CodigoPais) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_CodigoPais, _Receptor.CodigoPais)
                End If
                If Not String.IsNullOrEmpty(_Receptor.Identificacion_Tipo) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_Tipo, _Receptor.Identificacion_Tipo)
                End If
                If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then
                    writer.WriteElementString(At.XMLElements.Identificacion_Id, _Receptor.Identificacion_Numero)
                End If
                writer.WriteEndElement()
            End If
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement(At.XMLElements.DetalleServicio)

            'detalle de la factura
            For Each dr As DataRow In _dsDesglose.Tables(At.Base.Td).Rows

                ' One line per row of the At.Base.Td table, each with the fixed regime key
                ' _regimenIva and code At.XMLElements.RefCodigoTipo.
                writer.WriteStartElement(At.XMLElements.LineaDetalle)
                writer.WriteElementString(At.XMLElements.ClaveRegimen, _regimenIva)
                writer.WriteElementString(At.XMLElements.CodigoTipo, At.XMLElements.RefCodigoTipo)

                writer.WriteElementString(At.XMLElements.Detalle_Cantidad, dr(At.Base.Uds).ToString().Replace(At.Base.Spm, "").Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Unit, dr(At.Base.Pre).ToString().Replace(At.Base.Spd, At.Base.Spm))
                writer.WriteElementString(At.XMLElements.Detalle_Precio_Total, dr(At.Base.Imp).ToString().Replace(At.Base.Spd, At.Base.Spm))

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

            writer.WriteElementString(At.XMLElements.CuotaTotal, _TotalImpuesto.ToString(At.Base.Fd))
            writer.WriteElementString(At.XMLElements.ImporteTotal, _totalVenta.ToString(At.Base.Fd))

            If Not String.IsNullOrEmpty(_serieFacturaAnt) AndAlso _numeroFacturaAnt > 0 Then
                writer.WriteStartElement(At.XMLElements.EncadenamientoAnterior)
                writer.WriteStartElement(At.XMLElements.EmisorAnterior)
                writer.WriteElementString(At.XMLElements.Identificacion_Numero, _Emisor.Identificacion_Numero)
                writer.WriteEndElement()
                ' Same chaining condition and At.Base.Sg-joined number as the other unqualified
                ' writers.
                writer.WriteElementString(At.XMLElements.NumSerieFacturaAnterior, _serieFacturaAnt & At.Base.Sg & _numeroFacturaAnt.ToString())
                writer.WriteElementString(At.XMLElements.FechaFacturaAnt, _fechafacturaAnt)
                If Not String.IsNullOrEmpty(_SignatureAnt) Then
                    writer.WriteElementString(At.XMLElements.HuellaAnterior, _SignatureAnt)
                End If
                writer.WriteEndElement()
            End If

            writer.WriteStartElement(At.XMLElements.SistemaInformatico)
            writer.WriteElementString(At.XMLElements.Nombre, _NombreProg)
            writer.WriteElementString(At.XMLElements.Identificacion_Numero, _CifEmpresa)
            writer.WriteElementString(At.XMLElements.IdSistema, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Version, _VersionProg)
            writer.WriteElementString(At.XMLElements.NumeroInstalacion, _Licencia)
            writer.WriteElementString(At.XMLElements.EsRegimenSimplificado, At.Base.Erg())
            writer.WriteEndElement()

            'HORA DE LA FIRMA DEL XML
            writer.WriteElementString(At.XMLElements.FechaHoraGeneracion, Date.Now.ToString(At.Base.P3h))
            writer.WriteElementString(At.XMLElements.HusoHorario, At.Base.Lh())
            writer.WriteElementString(At.XMLElements.Firma, _Huella)

            ' Three closes end IdEncabezado, Encabezado and the root before WriteEndDocument.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

            writer.Flush()


        Catch ex As Exception
            ' Failures are rethrown as a plain Exception with the Error1006 prefix and the
            ' original message.
            Throw New Exception(At.Strings.Error1006 & ex.Message)
        End Try
    End Sub
End Class
