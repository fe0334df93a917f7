' Builds the XML document for one event record of an invoicing system. It takes its data from
' public properties set by the caller, plus Friend SIF_ and huella properties filled inside the
' assembly. GenerarXML walks a fixed sequence: version, the obliged issuer block from the SIF_
' values, the system block from NombreRazon and NIF, optional third party data, the event's time
' and type, a branch chosen by EventoTipo, and finally the chaining block with the previous and
' current hash. Every leaf goes through CrearNodoPrimero, which appends at the end, so the order
' of calls is the element order of the output. Two Select Case mappers turn the enums into text
' codes, and three small helpers cut lengths and compare flags.
Option Strict On
Option Explicit On

Imports System.Xml

''' <summary>
''' Representa los datos de un evento del sistema informatico de facturacion
''' y genera su XML.
''' </summary>
Public Class RegistroEvento

    ''' <summary>
    ''' Namespace URI given to the root and to every element created in GenerarXML; XMLNS_DS is only
    ''' written as an xmlns:ds attribute on the root.
    ''' </summary>
    Private Const XMLNS_SIF As String = "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/EventosSIF.xsd"
    Private Const XMLNS_DS As String = "http://www.w3.org/2000/09/xmldsig#"

#Region "DATOS DEL EVENTO"

    ''' <summary>
    ''' Internal numbering of event kinds. These numbers are not written to the XML:
    ''' ConvertirTipoEvento turns each into its text code, and GenerarXML picks its branch from this
    ''' value.
    ''' </summary>
    Public Enum TipoEvento
        InicioNoVerifactu = 1
        FinNoVerifactu = 2
        DeteccionAnomaliasFacturacion = 3
        AnomaliasIntegridadFacturacion = 4
        DeteccionAnomaliasEventos = 5
        AnomaliasIntegridadEventos = 6
        RestauracionCopiaSeguridad = 7
        ExportacionRegFacturacion = 8
        ExportacionRegEventos = 9
        ResumenEventos = 10
        Otros = 90
    End Enum

    ''' <summary>
    ''' Anomaly kinds, written only for the four anomaly event types, through ConvertirTipoAnomalia.
    ''' </summary>
    Public Enum TipoAnomalia
        IntegridadHuella = 1
        IntegridadFirma = 2
        IntegridadOtros = 3
        TrazabilidadCadenaRegistroNoPrimero = 4
        TrazabilidadCadenaRegistroNoUltimo = 5
        TrazabilidadCadenaOtrosError = 6
        TrazabilidadCadenaHuellaNoCorresponde = 7
        TrazabilidadCadenaHuellaCampoNoCorresponde = 8
        TrazabilidadCadenaHuellaOtrosError = 9
        TrazabilidadCadenaOtrosError2 = 10
        TrazabilidadFechasAnterior = 11
        TrazabilidadFechasPosterior = 12
        TrazabilidadFechasPosteriorActual = 13
        TrazabilidadFechasOtros = 14
        TrazabilidadOtrosError = 15
        Otros = 90
    End Enum

    ''' <summary>
    ''' Default read from the project resources when the object is created; written unchanged as the
    ''' first child of the root.
    ''' </summary>
    Public Property IDVersion As String = My.Resources.RegistroEventoIDVersion
    Public Property NombreRazon As String
    Public Property NIF As String
    ''' <summary>
    ''' Left at its default 0, which is neither member, this property causes the
    ''' EventoEmitidoPorTercero element to be omitted altogether.
    ''' </summary>
    Public Property EventoEmitidoPorTercero As TipoTercero
    Public Enum TipoTercero
        Destinatario = 1
        Tercero = 2
    End Enum
    Public Property TerceroNombreRazon As String
    Public Property TerceroNIF As String
    Public Property TerceroCodigoPais As String ' solo si es tercero extranjero
    Public Property TerceroIDType As String     ' solo si es tercero extranjero
    Public Property TerceroID As String         ' solo si es tercero extranjero
    ''' <summary>
    ''' Set once per instance at construction, so an object built now and serialised later carries
    ''' its creation time unless the caller overwrites it. It is also the upper end of the
    ''' exportation window.
    ''' </summary>
    Public Property EventoFechaHora As Date = System.DateTime.Now ' fecha hora
    Public Property EventoTipo As TipoEvento
    Public Property EventoAnomalia As TipoAnomalia
    Public Property AnomaliaDetalles As String
    ''' <summary>
    ''' While True, the Huella block writes PrimerEvento "S" and ignores the three EventoAnterior
    ''' properties below; they are only read after this is set to False.
    ''' </summary>
    Public Property EsPrimerEvento As Boolean = True
    Public Property EventoAnteriorTipo As TipoEvento
    Public Property EventoAnteriorFechaHora As Date
    Public Property EventoAnteriorHuella As String

#End Region

#Region "DATOS INTERNOS"

    ''' <summary>
    ''' Written as TipoHuella; GenerarXML falls back to a fixed code only when this is blank.
    ''' </summary>
    Friend Property TipoHuella As String = "C14"
    ''' <summary>
    ''' Written as-is as the closing Huella element. Nothing in this class computes it, so left at
    ''' its default the element is emitted empty.
    ''' </summary>
    Friend Property HuellaActual As String = ""

    ' Datos adicionales del SIF
    Friend Property SIF_NombreRazon As String
    ''' <summary>
    ''' When blank, the obliged issuer is identified by an IDOtro block instead of a NIF.
    ''' </summary>
    Friend Property SIF_NIFSIF As String
    Friend Property SIF_IDOtro As String

    Friend Property SIF_NombreSistemaInformatico As String
    Friend Property SIF_IdSistemaInformatico As String
    Friend Property SIF_Version As String
    Friend Property SIF_NumeroInstalacion As String
    ''' <summary>
    ''' Each of these three flags is written only when it equals N or S, ignoring case; any other
    ''' value, including null, drops the element.
    ''' </summary>
    Friend Property SIF_FlagSoloVerifactu As String
    Friend Property SIF_FlagMultiOT As String
    Friend Property SIF_FlagMultiplesOT As String

#End Region

    ''' <summary>
    ''' Factory that fills only the system-side identity. Null arguments become empty strings, both
    ''' values are trimmed, and the NIF is upper-cased with invariant rules, so " ab1 " becomes
    ''' "AB1". The SIF_ properties used for the obliged issuer block stay unset.
    ''' </summary>
    Friend Shared Function PVSoloNifYNombre(ByVal prnombrerazon As String, ByVal prnif As String) As RegistroEvento
        PVSoloNifYNombre = New RegistroEvento
        PVSoloNifYNombre.NombreRazon = If(prnombrerazon, "").Trim
        PVSoloNifYNombre.NIF = If(prnif, "").Trim.ToUpperInvariant
    End Function

    ''' <summary>
    ''' Returns a fresh document on each call. The object is only read, so two calls give the same
    ''' tree as long as no property changes in between.
    ''' </summary>
    Public Function GenerarXML() As XmlDocument
        Dim xmlDoc As New XmlDocument
        ' The root's qualified name has no prefix, so it is an element named sum1 in the SIF
        ' namespace, while every child uses the sum1: prefix bound to that same URI.
        Dim elRoot As XmlElement = xmlDoc.CreateElement("sum1", XMLNS_SIF)
        elRoot.SetAttribute("xmlns:ds", XMLNS_DS)
        xmlDoc.AppendChild(elRoot)
        CrearNodoPrimero(xmlDoc, elRoot, "sum1:IDVersion", IDVersion, XMLNS_SIF)
        Dim elCabecera As XmlElement = xmlDoc.CreateElement("sum1:Cabecera", XMLNS_SIF)
        elRoot.AppendChild(elCabecera)
        Dim elObligadoEmision As XmlElement = xmlDoc.CreateElement("sum1:ObligadoEmision", XMLNS_SIF)
        elCabecera.AppendChild(elObligadoEmision)
        ' Capped to 120 characters. A null SIF_NombreRazon still produces an empty NombreRazon
        ' element, because both helpers map null to an empty string.
        CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:NombreRazon", LimitarCaracteres(SIF_NombreRazon, 120), XMLNS_SIF)
        If Not String.IsNullOrWhiteSpace(SIF_NIFSIF) Then
            CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:NIF", SIF_NIFSIF, XMLNS_SIF)
        Else
            ' Usar ID fiscal alternativo
            Dim elIDFiscalAlternativo As XmlElement = xmlDoc.CreateElement("sum1:IDOtro", XMLNS_SIF)
            elObligadoEmision.AppendChild(elIDFiscalAlternativo)
            CrearNodoPrimero(xmlDoc, elIDFiscalAlternativo, "sum1:IDType", "03", XMLNS_SIF)
            ' If() only replaces Nothing, so an empty SIF_IDOtro is written as an empty ID. With
            ' Nothing and SIF_NumeroInstalacion "0042", the ID becomes "CFE0042"; anything over 20
            ' characters is cut.
            CrearNodoPrimero(xmlDoc, elIDFiscalAlternativo, "sum1:ID", LimitarLongitud(If(SIF_IDOtro, "CFE" & SIF_NumeroInstalacion), 20), XMLNS_SIF)
        End If
        ' Only this system element is optional; the next three are always written, empty if their
        ' source is null. IdSistemaInformatico keeps just two characters, so "ABC" becomes "AB".
        If Not String.IsNullOrWhiteSpace(SIF_NombreSistemaInformatico) Then CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:NombreSistemaInformatico", LimitarLongitud(SIF_NombreSistemaInformatico, 30), XMLNS_SIF)
        CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:IdSistemaInformatico", LimitarLongitud(SIF_IdSistemaInformatico, 2), XMLNS_SIF)
        CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:Version", LimitarLongitud(SIF_Version, 50), XMLNS_SIF)
        CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:NumeroInstalacion", LimitarLongitud(SIF_NumeroInstalacion, 100), XMLNS_SIF)
        ' The flag is written as given, not normalised, so "s" passes the check and appears in
        ' lower case.
        If CoincideConAlguno(SIF_FlagSoloVerifactu, "N", "S") Then CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:TipoUsoPosibleSoloVerifactu", SIF_FlagSoloVerifactu, XMLNS_SIF)
        If CoincideConAlguno(SIF_FlagMultiOT, "N", "S") Then CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:TipoUsoPosibleMultiOT", SIF_FlagMultiOT, XMLNS_SIF)
        If CoincideConAlguno(SIF_FlagMultiplesOT, "N", "S") Then CrearNodoPrimero(xmlDoc, elObligadoEmision, "sum1:IndicadorMultiplesOT", SIF_FlagMultiplesOT, XMLNS_SIF)
        ' This block takes the public NombreRazon and NIF, the ones PVSoloNifYNombre sets. The NIF
        ' is neither trimmed nor capped here.
        Dim elEventoEmisor As XmlElement = xmlDoc.CreateElement("sum1:SistemaInformatico", XMLNS_SIF)
        elCabecera.AppendChild(elEventoEmisor)
        CrearNodoPrimero(xmlDoc, elEventoEmisor, "sum1:NombreRazon", LimitarCaracteres(NombreRazon, 120), XMLNS_SIF)
        CrearNodoPrimero(xmlDoc, elEventoEmisor, "sum1:NIF", NIF, XMLNS_SIF)
        If EventoEmitidoPorTercero <> 0 Then
            ' Destinatario writes "D"; Tercero or any other nonzero value writes an empty element.
            Dim sTipoTercero As String = If(EventoEmitidoPorTercero = TipoTercero.Destinatario, "D", "")
            CrearNodoPrimero(xmlDoc, elCabecera, "sum1:EventoEmitidoPorTercero", sTipoTercero, XMLNS_SIF)
        End If
        ' Incluir subnodo solo si se ha definido el nombre: Alta por tercero
        If Not String.IsNullOrWhiteSpace(TerceroNombreRazon) Then
            ' This block depends only on TerceroNombreRazon, not on EventoEmitidoPorTercero, so
            ' the two are set independently.
            Dim elTerceroEmisor As XmlElement = xmlDoc.CreateElement("sum1:Tercero", XMLNS_SIF)
            elCabecera.AppendChild(elTerceroEmisor)
            CrearNodoPrimero(xmlDoc, elTerceroEmisor, "sum1:NombreRazon", LimitarCaracteres(TerceroNombreRazon, 120), XMLNS_SIF)
            If Not String.IsNullOrWhiteSpace(TerceroNIF) Then
                CrearNodoPrimero(xmlDoc, elTerceroEmisor, "sum1:NIF", TerceroNIF, XMLNS_SIF)
            Else
                ' Usar ID fiscal alternativo de tercero extranjero
                Dim elIDFiscalAlternativo As XmlElement = xmlDoc.CreateElement("sum1:IDOtro", XMLNS_SIF)
                elTerceroEmisor.AppendChild(elIDFiscalAlternativo)
                ' Each IDOtro child is optional on its own; with all three blank, the IDOtro
                ' element is still written, empty.
                If Not String.IsNullOrWhiteSpace(TerceroCodigoPais) Then
                    CrearNodoPrimero(xmlDoc, elIDFiscalAlternativo, "sum1:CodigoPais", TerceroCodigoPais, XMLNS_SIF)
                End If
                If Not String.IsNullOrWhiteSpace(TerceroIDType) Then
                    CrearNodoPrimero(xmlDoc, elIDFiscalAlternativo, "sum1:IDType", TerceroIDType, XMLNS_SIF)
                End If
                If Not String.IsNullOrWhiteSpace(TerceroID) Then
                    CrearNodoPrimero(xmlDoc, elIDFiscalAlternativo, "sum1:ID", LimitarLongitud(TerceroID, 20), XMLNS_SIF)
                End If
            End If
        End If
        ' Datos del registro de evento
        CrearNodoPrimero(xmlDoc, elCabecera, "sum1:FechaHoraHusoGenEvento", EventoFechaHora.ToString("yyyy-MM-ddTHH:mm:sszzz", System.Globalization.CultureInfo.InvariantCulture), XMLNS_SIF)
        ' EventoTipo left at 0 maps to "999999" here and takes the final Else branch below. The
        ' timestamp just written uses zzz, which appends the UTC offset as +hh:mm, while
        ' InvariantCulture keeps the separators fixed.
        CrearNodoPrimero(xmlDoc, elCabecera, "sum1:TipoEvento", ConvertirTipoEvento(EventoTipo), XMLNS_SIF)
        ' Only one of the following branches runs. Each writes its own CadenaEventos wrapper,
        ' except the final Else, which adds nothing but optional details.
        If EventoTipo = TipoEvento.ResumenEventos Then

            Dim elCadenaEventos As XmlElement = xmlDoc.CreateElement("sum1:CadenaEventos", XMLNS_SIF)
            elCabecera.AppendChild(elCadenaEventos)
            Dim elEvnAnt As XmlElement = xmlDoc.CreateElement("sum1:EventoAnterior", XMLNS_SIF)
            elCadenaEventos.AppendChild(elEvnAnt)
            Dim elHuellaAnt As XmlElement = xmlDoc.CreateElement("sum1:TipoEvento", XMLNS_SIF)
            elEvnAnt.AppendChild(elHuellaAnt)
            ' This branch writes fixed literal content: nested TipoEvento elements, an empty
            ' HuellaAnterior and four empty DatoResumen elements. None of it comes from the
            ' object's properties.
            CrearNodoPrimero(xmlDoc, elHuellaAnt, "sum1:TipoEvento", "13289", XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elHuellaAnt, "sum1:HuellaAnterior", "", XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elEvnAnt, "sum1:DatoResumen1", "", XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elEvnAnt, "sum1:DatoResumen2", "", XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elEvnAnt, "sum1:DatoResumen3", "", XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elEvnAnt, "sum1:DatoResumen4", "", XMLNS_SIF)
            If Not String.IsNullOrWhiteSpace(AnomaliaDetalles) Then
                ' Unlike in the anomaly branches, details here go straight under Cabecera, after
                ' CadenaEventos.
                CrearNodoPrimero(xmlDoc, elCabecera, "sum1:DetallesAnomalia", LimitarLongitud(AnomaliaDetalles, 100), XMLNS_SIF)
            End If

        ElseIf EventoTipo = TipoEvento.DeteccionAnomaliasFacturacion OrElse
            EventoTipo = TipoEvento.AnomaliasIntegridadFacturacion Then

            ' The two billing anomaly types nest TipoAnomalia and optional details under Anomalia.
            ' The event-chain types below use AnomaliaCadenaEventos instead and are otherwise the
            ' same. Details are cut to 100 characters.
            Dim elCadenaEventos As XmlElement = xmlDoc.CreateElement("sum1:CadenaEventos", XMLNS_SIF)
            elCabecera.AppendChild(elCadenaEventos)
            Dim elAnomalia As XmlElement = xmlDoc.CreateElement("sum1:Anomalia", XMLNS_SIF)
            elCadenaEventos.AppendChild(elAnomalia)
            ' EventoAnomalia left at 0 falls to the Else of ConvertirTipoAnomalia and gives
            ' "999999".
            Dim sTipoAnomalia As String = ConvertirTipoAnomalia(EventoAnomalia)
            CrearNodoPrimero(xmlDoc, elAnomalia, "sum1:TipoAnomalia", sTipoAnomalia, XMLNS_SIF)
            If Not String.IsNullOrWhiteSpace(AnomaliaDetalles) Then
                CrearNodoPrimero(xmlDoc, elAnomalia, "sum1:DetallesAnomalia", LimitarLongitud(AnomaliaDetalles, 100), XMLNS_SIF)
            End If

        ElseIf EventoTipo = TipoEvento.DeteccionAnomaliasEventos OrElse
            EventoTipo = TipoEvento.AnomaliasIntegridadEventos Then

            Dim elCadenaEventos As XmlElement = xmlDoc.CreateElement("sum1:CadenaEventos", XMLNS_SIF)
            elCabecera.AppendChild(elCadenaEventos)
            Dim elAnomalia As XmlElement = xmlDoc.CreateElement("sum1:AnomaliaCadenaEventos", XMLNS_SIF)
            elCadenaEventos.AppendChild(elAnomalia)
            Dim sTipoAnomalia As String = ConvertirTipoAnomalia(EventoAnomalia)
            CrearNodoPrimero(xmlDoc, elAnomalia, "sum1:TipoAnomalia", sTipoAnomalia, XMLNS_SIF)
            If Not String.IsNullOrWhiteSpace(AnomaliaDetalles) Then
                CrearNodoPrimero(xmlDoc, elAnomalia, "sum1:DetallesAnomalia", LimitarLongitud(AnomaliaDetalles, 100), XMLNS_SIF)
            End If

        ElseIf EventoTipo = TipoEvento.ExportacionRegFacturacion Then
            ' Inventar periodo de exportacion entre fechas. (CASO DE PRUEBA)
            Dim elCadenaEventos As XmlElement = xmlDoc.CreateElement("sum1:CadenaEventos", XMLNS_SIF)
            elCabecera.AppendChild(elCadenaEventos)
            Dim elDatosExp As XmlElement = xmlDoc.CreateElement("sum1:DatosExportacion", XMLNS_SIF)
            elCadenaEventos.AppendChild(elDatosExp)
            ' The window is one hour ending at EventoFechaHora: for 10:30 local time, Desde is
            ' 09:30 and Hasta is 10:30, both with the same offset suffix.
            CrearNodoPrimero(xmlDoc, elDatosExp, "sum1:FechaHoraHusoGenDesde", EventoFechaHora.AddHours(-1).ToString("yyyy-MM-ddTHH:mm:sszzz", System.Globalization.CultureInfo.InvariantCulture), XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elDatosExp, "sum1:FechaHoraHusoGenHasta", EventoFechaHora.ToString("yyyy-MM-ddTHH:mm:sszzz", System.Globalization.CultureInfo.InvariantCulture), XMLNS_SIF)

        ElseIf EventoTipo = TipoEvento.ExportacionRegEventos Then
            ' Inventar periodo de exportacion entre fechas. (CASO DE PRUEBA)
            Dim elCadenaEventos As XmlElement = xmlDoc.CreateElement("sum1:CadenaEventos", XMLNS_SIF)
            elCabecera.AppendChild(elCadenaEventos)
            Dim elDatosExp As XmlElement = xmlDoc.CreateElement("sum1:DatosExportacionEv", XMLNS_SIF)
            elCadenaEventos.AppendChild(elDatosExp)
            CrearNodoPrimero(xmlDoc, elDatosExp, "sum1:FechaHoraHusoGenDesde", EventoFechaHora.AddHours(-1).ToString("yyyy-MM-ddTHH:mm:sszzz", System.Globalization.CultureInfo.InvariantCulture), XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elDatosExp, "sum1:FechaHoraHusoGenHasta", EventoFechaHora.ToString("yyyy-MM-ddTHH:mm:sszzz", System.Globalization.CultureInfo.InvariantCulture), XMLNS_SIF)

        Else
            ' TipoEvento.RestauracionCopiaSeguridad/ ETC
            If Not String.IsNullOrWhiteSpace(AnomaliaDetalles) Then
                ' This branch covers InicioNoVerifactu, FinNoVerifactu,
                ' RestauracionCopiaSeguridad, Otros and any unlisted value.
                CrearNodoPrimero(xmlDoc, elCabecera, "sum1:DetallesAnomalia", LimitarLongitud(AnomaliaDetalles, 100), XMLNS_SIF)
            End If
        End If

        ' Always written after the type-specific block and before TipoHuella and the current
        ' Huella, so the reference to the previous event comes third from last in Cabecera.
        Dim elHuella As XmlElement = xmlDoc.CreateElement("sum1:Huella", XMLNS_SIF)
        elCabecera.AppendChild(elHuella)
        If EsPrimerEvento Then
            CrearNodoPrimero(xmlDoc, elHuella, "sum1:PrimerEvento", "S", XMLNS_SIF)
        Else
            ' A null EventoAnteriorHuella gives an empty Huella child, and an
            ' EventoAnteriorFechaHora never set is formatted from Date.MinValue.
            Dim elEventoAnterior As XmlElement = xmlDoc.CreateElement("sum1:EventoAnterior", XMLNS_SIF)
            elHuella.AppendChild(elEventoAnterior)
            CrearNodoPrimero(xmlDoc, elEventoAnterior, "sum1:TipoEvento", ConvertirTipoEvento(EventoAnteriorTipo), XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elEventoAnterior, "sum1:FechaHoraHusoGenEvento", EventoAnteriorFechaHora.ToString("yyyy-MM-ddTHH:mm:sszzz", System.Globalization.CultureInfo.InvariantCulture), XMLNS_SIF)
            CrearNodoPrimero(xmlDoc, elEventoAnterior, "sum1:Huella", EventoAnteriorHuella, XMLNS_SIF)
        End If
        ' A blank TipoHuella, including null, falls back to the fixed code; otherwise the
        ' property's own value is written.
        CrearNodoPrimero(xmlDoc, elCabecera, "sum1:TipoHuella", If(String.IsNullOrWhiteSpace(TipoHuella), "13289", TipoHuella), XMLNS_SIF)
        ' HuellaActual must already hold its final value before GenerarXML is called, as this
        ' method only writes it.
        CrearNodoPrimero(xmlDoc, elCabecera, "sum1:Huella", HuellaActual, XMLNS_SIF)
        Return xmlDoc
    End Function

    ''' <summary>
    ''' Maps each event kind to its text code. Case Else catches Otros as well as 0 or any integer
    ''' cast to the enum that is not one of its members.
    ''' </summary>
    Private Shared Function ConvertirTipoEvento(ByVal tipoevt As TipoEvento) As String
        Select Case tipoevt
            Case TipoEvento.InicioNoVerifactu
                Return "13289"
            Case TipoEvento.FinNoVerifactu
                Return "13540"
            Case TipoEvento.DeteccionAnomaliasFacturacion
                Return "214908"
            Case TipoEvento.AnomaliasIntegridadFacturacion
                Return "10193"
            Case TipoEvento.DeteccionAnomaliasEventos
                Return "214913"
            Case TipoEvento.AnomaliasIntegridadEventos
                Return "214918"
            Case TipoEvento.RestauracionCopiaSeguridad
                Return "214923"
            Case TipoEvento.ExportacionRegFacturacion
                Return "214928"
            Case TipoEvento.ExportacionRegEventos
                Return "214933"
            Case TipoEvento.ResumenEventos
                Return "90512"
            Case Else ' TipoEvento.Otros
                Return "999999"
        End Select
    End Function

    ''' <summary>
    ''' Same shape as ConvertirTipoEvento; unlisted values, including the default 0, map to
    ''' "999999".
    ''' </summary>
    Private Shared Function ConvertirTipoAnomalia(ByVal tipoAnomal As TipoAnomalia) As String
        Select Case tipoAnomal
            Case TipoAnomalia.IntegridadHuella
                Return "13289"
            Case TipoAnomalia.IntegridadFirma
                Return "13540"
            Case TipoAnomalia.IntegridadOtros
                Return "214908"
            Case TipoAnomalia.TrazabilidadCadenaRegistroNoPrimero
                Return "10193"
            Case TipoAnomalia.TrazabilidadCadenaRegistroNoUltimo
                Return "214913"
            Case TipoAnomalia.TrazabilidadCadenaOtrosError
                Return "214918"
            Case TipoAnomalia.TrazabilidadCadenaHuellaNoCorresponde
                Return "214923"
            Case TipoAnomalia.TrazabilidadCadenaHuellaCampoNoCorresponde
                Return "214928"
            Case TipoAnomalia.TrazabilidadCadenaHuellaOtrosError
                Return "214933"
            Case TipoAnomalia.TrazabilidadCadenaOtrosError2
                Return "90512"
            Case TipoAnomalia.TrazabilidadFechasAnterior
                Return "90517"
            Case TipoAnomalia.TrazabilidadFechasPosterior
                Return "214938"
            Case TipoAnomalia.TrazabilidadFechasPosteriorActual
                Return "214943"
            Case TipoAnomalia.TrazabilidadFechasOtros
                Return "214948"
            Case TipoAnomalia.TrazabilidadOtrosError
                Return "214953"
            Case Else ' TipoAnomalia.Otros
                Return "999999"
        End Select
    End Function

    ''' <summary>
    ''' Creates one leaf element, sets its text and appends it as the last child of elParent, so
    ''' successive calls keep their call order.
    ''' </summary>
    Private Shared Sub CrearNodoPrimero(ByVal xmlDoc As XmlDocument, ByVal elParent As XmlElement, ByVal qualifiedName As String, ByVal cdata As String, ByVal nsURI As String)
        Dim xe As XmlElement = xmlDoc.CreateElement(qualifiedName, nsURI)
        ' InnerText escapes markup characters, so a value like "A&B" is stored as text; null gives
        ' an empty element instead of an exception.
        xe.InnerText = If(cdata, String.Empty)
        elParent.AppendChild(xe)
    End Sub

#Region "Helpers de limitación"

    ''' <summary>
    ''' Cuts by UTF-16 code units: a 130-character name keeps its first 120. Null returns an empty
    ''' string, so callers never get Nothing back.
    ''' </summary>
    Private Shared Function LimitarCaracteres(ByVal valor As String, ByVal maxChars As Integer) As String
        Dim s As String = If(valor, "")
        If s.Length > maxChars Then s = s.Substring(0, maxChars)
        Return s
    End Function

    ''' <summary>
    ''' Behaves exactly like LimitarCaracteres.
    ''' </summary>
    Private Shared Function LimitarLongitud(ByVal valor As String, ByVal maxChars As Integer) As String
        Return LimitarCaracteres(valor, maxChars)
    End Function

    ' Si valor coincide con alguno listado en values (ignore case)
    Private Shared Function CoincideConAlguno(ByVal valor As String, ByVal ParamArray values As String()) As Boolean
        ' Null, empty or whitespace-only input always fails, even if values contains such an
        ' entry.
        If String.IsNullOrWhiteSpace(valor) Then
            Return False
        Else
            For Each limitado As String In values
                ' Ordinal comparison ignoring case, so "n" matches "N" regardless of the current
                ' culture; an empty values list returns False.
                If String.Equals(valor, limitado, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
        End If
        Return False
    End Function

#End Region

End Class
