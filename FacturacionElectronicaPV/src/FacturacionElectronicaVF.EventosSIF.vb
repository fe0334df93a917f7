' Builds, stores and signs event records for an invoicing information system, chaining each event
' to the previous one of the same taxpayer and year through a SHA-256 fingerprint. Construction
' fixes the storage root and loads the system configuration, which every later call shares.
' CrearEvento reads the issuing taxpayer from DATOS_EMP and finds the newest stored event in that
' taxpayer's year folder to get the previous type, time and fingerprint. It then fills a
' RegistroEvento, hashes a base string built by GenerarHuella, and writes the XML plus a sidecar
' fingerprint file. Finally it tries to sign the XML with a certificate whose name and password
' came from that same database read.
Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports FacturacionElectronicaPV.FuncionesComunes

''' <summary>
''' Servicio de generación y firma de eventos SIF (Veri*Factu).
'''
''' RUTAS:
'''  - Los XML de eventos se guardan en basePathEventos organizados por NIF del obligado y año:
'''      {basePathEventos}\{NIF}\{Año}\{fecha}_{tipo}.xml
'''    Junto a cada XML se guarda un archivo .huella con la huella del evento.
'''
'''  - Si no se indica basePathEventos se usa la ruta por defecto:
'''      Application.StartupPath\Facturas_Verifactu\Eventos
'''
''' FIRMA:
'''  Una vez guardado, el XML del evento se firma con XAdES. Un error en la firma
'''  no impide devolver la ruta y la huella del evento.
''' </summary>
Public Class ServicioEventosVF

    ' --- SIF: datos configurables del sistema (se rellenan una vez al construir) ---

    ''' <summary>Contenedor de todos los valores configurables del SIF.</summary>
    Public Class SIFConfig
        ''' <summary>
        ''' Every value defaults to an empty string, so a partly filled config passed to the third
        ''' constructor still yields strings unless a caller sets Nothing explicitly.
        ''' </summary>
        Public Property NombreRazon        As String = ""
        Public Property NIFSIF             As String = ""
        Public Property IDOtro             As String = ""
        Public Property NombreSistemaInformatico As String = ""
        Public Property IdSistemaInformatico     As String = ""
        Public Property Version            As String = ""
        Public Property NumeroInstalacion  As String = ""
        Public Property TipoUsoPosibleSoloVerifactu As String = ""
        Public Property TipoUsoPosibleMultiOT       As String = ""
        Public Property IndicadorMultiplesOT        As String = ""
    End Class

    ''' <summary>
    ''' Kept for database queries; the constructors also copy it into the shared Principal.bd.
    ''' </summary>
    Private ReadOnly bd As ConexionNet
    Private ReadOnly basePathEventos As String   ' Ruta raíz de eventos
    Private ReadOnly sif             As SIFConfig
    ''' <summary>
    ''' One instance serves both new fingerprints in CrearEvento and fingerprints recomputed from
    ''' stored files, so both use the same base-string layout.
    ''' </summary>
    Private ReadOnly genHuella       As New GenerarHuella()
    Private ReadOnly tipoPrograma    As String
    Private ReadOnly terminal        As String
    ''' <summary>
    ''' Empty until ObtenerObligadoEmisor runs, which happens at the start of each CrearEvento call,
    ''' before the signing step reads them.
    ''' </summary>
    Private pwdCertifEvento          As String = ""
    Private nombreCertEvento         As String = ""

    Private Const NS_EVT = "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/EventosSIF.xsd"
    Private Const NS_DS = "http://www.w3.org/2000/09/xmldsig#"

    ''' <summary>
    ''' Constructor con tipo de programa y terminal; usa la ruta de eventos por defecto.
    ''' </summary>
    Public Sub New(conexion As ConexionNet, tipoPrograma As String, terminal As String)
        bd = conexion
        ' Also stored in the shared Principal.bd, so code reading that shared field sees this
        ' connection; the most recently constructed service sets it.
        Principal.bd = conexion
        ' tipoPrograma and terminal must be assigned before CargarSIF, which reads both.
        Me.tipoPrograma = tipoPrograma
        Me.terminal = terminal
        Me.basePathEventos = RutaEventosPorDefecto()
        sif = CargarSIF(Principal.bd)
    End Sub

    ''' <summary>
    ''' Constructor con ruta de eventos explícita.
    ''' Si basePathEventos es Nothing o vacío, se usa la ruta por defecto.
    ''' </summary>
    Public Sub New(conexion As ConexionNet, basePathEventos As String)
        bd = conexion
        Principal.bd = conexion
        ' Trailing backslashes or slashes are stripped so Path.Combine joins cleanly; Nothing, or
        ' a string made only of separators, ends empty and falls back to the default path.
        Me.basePathEventos = If(basePathEventos, "").TrimEnd(Path.DirectorySeparatorChar, "/"c)
        If String.IsNullOrEmpty(Me.basePathEventos) Then Me.basePathEventos = RutaEventosPorDefecto()
        Me.tipoPrograma = Principal.tipo_programa
        ' With no terminal argument, the version lookup in CargarSIF uses terminal "00" and the
        ' program type from Principal.tipo_programa.
        Me.terminal = "00"
        sif = CargarSIF(Principal.bd)
    End Sub

    ''' <summary>
    ''' Constructor con ruta de eventos y configuración SIF explícitas.
    ''' Si sif es Nothing, la configuración se carga desde BBDD.
    ''' </summary>
    Public Sub New(conexion As ConexionNet, basePathEventos As String, sif As SIFConfig)
        bd = conexion
        Principal.bd = conexion
        Me.basePathEventos = If(basePathEventos, "").TrimEnd(Path.DirectorySeparatorChar, "/"c)
        If String.IsNullOrEmpty(Me.basePathEventos) Then Me.basePathEventos = RutaEventosPorDefecto()
        Me.tipoPrograma = Principal.tipo_programa
        Me.terminal = "00"
        ' A supplied config is used as given and the database load is skipped entirely.
        Me.sif = If(sif, CargarSIF(Principal.bd))
    End Sub

    ' ========================== RUTA POR DEFECTO ==============================

    ''' <summary>
    ''' Ruta de eventos por defecto:
    '''   Application.StartupPath\Facturas_Verifactu\Eventos
    ''' Se usa si no se proporciona basePathEventos en el constructor.
    ''' </summary>
    Private Function RutaEventosPorDefecto() As String
        ' Uses the WinForms startup folder, so the default location depends on where the
        ' executable runs.
        Dim ruta = Path.Combine(Application.StartupPath, "Facturas_Verifactu", "Eventos")
        Return ruta.TrimEnd(Path.DirectorySeparatorChar, "/"c)
    End Function

    ' ========== PUNTO DE ENTRADA: CREAR EVENTO COMPLETO ==========

    ''' <summary>
    ''' Construye el XML del evento, lo guarda en disco y lo firma.
    ''' Devuelve la ruta del XML generado y la huella calculada,
    ''' o Nothing si no se puede obtener el obligado emisor.
    ''' </summary>
    Public Function CrearEvento(tipo As RegistroEvento.TipoEvento,
                                Optional anomalia As RegistroEvento.TipoAnomalia? = Nothing,
                                Optional anomaliaDetalles As String = Nothing,
                                Optional emitidoPor As RegistroEvento.TipoTercero? = Nothing,
                                Optional terceroNombre As String = Nothing,
                                Optional terceroNIF As String = Nothing,
                                Optional terceroCodPais As String = Nothing,
                                Optional terceroIDType As String = Nothing,
                                Optional terceroID As String = Nothing,
                                Optional fechaHora As Date? = Nothing,
                                Optional resumen_NumEv As Integer = 0,
                                Optional resumen_NumAlta As Integer = 0,
                                Optional resumen_SumaCuotaAlta As Decimal = 0,
                                Optional resumen_SumaImporteAlta As Decimal = 0,
                                Optional resumen_NumAnul As Integer = 0) As ResultadoEvento

        ' Obtener obligado emisor desde BBDD
        Dim obligado = ObtenerObligadoEmisor()
        ' Without a taxpayer NIF there is no folder to chain into, so nothing is written and the
        ' caller receives Nothing.
        If obligado Is Nothing OrElse String.IsNullOrEmpty(obligado.NIF) Then
            Return Nothing
        End If
        ' This one instant drives the year folder, the file name and the hashed timestamp, keeping
        ' all three consistent.
        Dim ahora = If(fechaHora, DateTime.Now)
        ' The chain is scoped per NIF and per year, so the first event of each year starts a new
        ' chain.
        Dim control = ObtenerControlEvento(obligado.NIF, ahora.Year)
        Dim reg As RegistroEvento = RegistroEvento.Crear(obligado.Nombre, obligado.NIF)
        reg.EventoFechaHora = ahora
        reg.EventoTipo = tipo
        ' An event is marked first only when no earlier event is found for this NIF and year; the
        ' previous-event fields then stay unset and an empty previous fingerprint is hashed.
        reg.EsPrimerEvento = Not control.Existe

        ' Identificación del tercero (si aplica)
        If emitidoPor.HasValue Then reg.EventoEmitidoPorTercero = emitidoPor.Value
        ' The third-party identity fields are copied only when a name is given; NIF, country and
        ' ID arguments are ignored otherwise.
        If Not String.IsNullOrWhiteSpace(terceroNombre) Then
            reg.TerceroNombreRazon = terceroNombre
            reg.TerceroNIF = terceroNIF
            reg.TerceroCodigoPais = terceroCodPais
            reg.TerceroIDType = terceroIDType
            reg.TerceroID = terceroID
        End If

        ' Anomalía
        If anomalia.HasValue Then reg.EventoAnomalia = anomalia.Value
        If Not String.IsNullOrWhiteSpace(anomaliaDetalles) Then reg.AnomaliaDetalles = anomaliaDetalles

        ' Evento anterior (si no es el primero)
        If Not reg.EsPrimerEvento Then
            reg.EventoAnteriorTipo = control.TipoAnterior
            reg.EventoAnteriorFechaHora = control.FechaAnterior
            reg.EventoAnteriorHuella = control.HuellaAnterior
        End If

        ' SIF
        Dim idSistema = If(String.IsNullOrWhiteSpace(sif.IdSistemaInformatico), "VF", CalcularIdSistemaInformatico(sif.IdSistemaInformatico))
        reg.SIF_NombreRazon = If(String.IsNullOrWhiteSpace(sif.NombreRazon), CalcularNombreRazon(), sif.NombreRazon)
        reg.SIF_NIFSIF = sif.NIFSIF
        reg.SIF_IDOtro = sif.IDOtro
        'El nombre del sistema informático no puede superar los 30 carácteres
        reg.SIF_NombreSistemaInformatico = CalcularNombreSistemaInformatico(sif.NombreSistemaInformatico, 30, ObtenerNombreProgramaActual())
        reg.SIF_IdSistemaInformatico = idSistema
        reg.SIF_Version = sif.Version
        reg.SIF_NumeroInstalacion = sif.NumeroInstalacion
        reg.SIF_FlagSoloVerifactu = sif.TipoUsoPosibleSoloVerifactu
        reg.SIF_FlagMultiOT = sif.TipoUsoPosibleMultiOT
        reg.SIF_FlagMultiplesOT = sif.IndicadorMultiplesOT

        ' Cálculo huella
        Dim tipoDoc = CalcularTipoDocEvento(tipo)
        ' The T and Z are written as literal characters around the value of ahora, formatted with
        ' invariant culture.
        Dim evtFechaHora = ahora.ToString("yyyy-MM-dd\THH:mm:ss\Z", CultureInfo.InvariantCulture)
        ' Putting the previous event's fingerprint into the base string links each event to its
        ' predecessor; changing any field or its format here breaks the match with fingerprints
        ' recomputed in CalcularHuellaAnterior.
        Dim huellaAnt = If(reg.EsPrimerEvento, "", control.HuellaAnterior)
        Dim cadenaBase = genHuella.GenerarCadenaBaseEvento(sif.NIFSIF, sif.IDOtro,
            idSistema, sif.Version, sif.NumeroInstalacion, tipoDoc, huellaAnt, evtFechaHora)
        Dim hash = genHuella.GenerarHuellaSHA256(cadenaBase)

        ' ═══ RELLENAR HUELLA EN EL OBJETO, luego generar XML ═══
        reg.TipoHuella = "01"
        reg.HuellaActual = hash
        Dim xml = reg.GenerarXML()

        ' ── Ruta ────────────────────────────────────────────────────────────
        '   Convención dentro de la carpeta de eventos:
        '     {NIF}\{Anio}\{fecha}_{tipoDoc}.xml
        Dim rutaEvento As String
        ' The XML is saved unsigned, and the .huella sidecar holds the same hash, which the next
        ' call reads back as its previous fingerprint.
        rutaEvento = GuardarEventoXml(xml, obligado.NIF, ahora, tipoDoc, hash)

        'Si se ha creado el archivo, lo firmamos con XAdES
        Try
            Dim directorioArchivo As String = System.IO.Path.GetDirectoryName(rutaEvento) + System.IO.Path.DirectorySeparatorChar
            Dim fileName As String = System.IO.Path.GetFileName(rutaEvento)
            ' The certificate is looked for in the startup folder under the name read from
            ' CERT_NAME_EV_VF; an empty name leaves only the folder path.
            Dim rutaCertificado As String = Application.StartupPath + System.IO.Path.DirectorySeparatorChar + nombreCertEvento
            Dim firmaVF As New FirmaVF
            ' Signing works on the saved file at its final path, after the fingerprint has been
            ' computed and stored.
            firmaVF.FirmaXML_Evento_Verifactu(directorioArchivo + fileName, rutaCertificado, False, pwdCertifEvento)
        Catch ex As Exception
        End Try

        Return New ResultadoEvento With {.Ruta = rutaEvento, .Huella = hash}
    End Function

    ' ========== ATAJOS PARA CADA TIPO DE EVENTO ==========

    Public Function Evento_InicioNoVerifactu(Optional fechaHora As Date? = Nothing) As ResultadoEvento
        ' Each shortcut fixes the event type and passes only the time, so third-party and anomaly
        ' fields stay empty.
        Return CrearEvento(RegistroEvento.TipoEvento.InicioNoVerifactu, fechaHora:=fechaHora)
    End Function

    Public Function Evento_FinNoVerifactu(Optional fechaHora As Date? = Nothing) As ResultadoEvento
        Return CrearEvento(RegistroEvento.TipoEvento.FinNoVerifactu, fechaHora:=fechaHora)
    End Function

    Public Function Evento_RestauracionCopia(Optional detalle As String = Nothing,
                                             Optional fechaHora As Date? = Nothing) As ResultadoEvento
        ' The free-text detail is carried in the record's anomaly details field.
        Return CrearEvento(RegistroEvento.TipoEvento.RestauracionCopiaSeguridad,
                           anomaliaDetalles:=detalle, fechaHora:=fechaHora)
    End Function

    Public Function Evento_Resumen(Optional detalle As String = Nothing,
                                   Optional fechaHora As Date? = Nothing,
                                   Optional numEventos As Integer = 0,
                                   Optional numAlta As Integer = 0,
                                   Optional sumaCuotaAlta As Decimal = 0,
                                   Optional sumaImporteAlta As Decimal = 0,
                                   Optional numAnul As Integer = 0) As ResultadoEvento
        ' The summary counts and totals are forwarded to CrearEvento's resumen parameters along
        ' with the summary type.
        Return CrearEvento(RegistroEvento.TipoEvento.ResumenEventos,
                           anomaliaDetalles:=detalle, fechaHora:=fechaHora,
                           resumen_NumEv:=numEventos, resumen_NumAlta:=numAlta,
                           resumen_SumaCuotaAlta:=sumaCuotaAlta,
                           resumen_SumaImporteAlta:=sumaImporteAlta,
                           resumen_NumAnul:=numAnul)
    End Function


    ' ========== CONTROL DE ENCADENAMIENTO ==========

    ''' <summary>
    ''' Obtiene el ultimo evento de un año/obligado leyendo los archivos guardados.
    ''' </summary>
    Private Function ObtenerControlEvento(NIF As String,
                                          anio As Integer) As ControlEvento

        ' Defaults returned when no earlier event is found: Existe is False and the previous
        ' fingerprint is empty.
        Dim result As New ControlEvento With {
            .Existe = False,
            .TipoAnterior = RegistroEvento.TipoEvento.InicioNoVerifactu,
            .FechaAnterior = Date.MinValue,
            .HuellaAnterior = ""}

        ' Uppercasing matches the folder name GuardarEventoXml creates, so lookups find the files
        ' whatever the case of the NIF passed in.
        Dim directorio = Path.Combine(basePathEventos, NIF.ToUpperInvariant(),
                                      anio.ToString())

        If Not Directory.Exists(directorio) Then Return result

        ' Buscar el evento mas reciente (orden alfabetico = cronologico)
        Dim xmlFiles = Directory.GetFiles(directorio, "*.xml")
        Dim xsigFiles() As String
        Dim ultimo As String
        If xmlFiles IsNot Nothing AndAlso xmlFiles.Length > 0 Then
            Array.Sort(xmlFiles)
            Dim ultimoXml = xmlFiles(xmlFiles.Length - 1)
            ' Only the newest XML is checked; if its .huella sidecar exists, type and date come
            ' from the file name and the fingerprint from the sidecar, without opening the XML.
            Dim ultimoXsig = Path.ChangeExtension(ultimoXml, ".huella")
            If File.Exists(ultimoXsig) Then
                result.TipoAnterior = CalcularTipoEventoDesdeRuta(ultimoXsig)
                result.FechaAnterior = CalcularFechaEventoDesdeRuta(ultimoXsig)
                result.HuellaAnterior = LeerHuellaFirma(ultimoXsig)
                result.Existe = True
                Return result
            End If
        End If

        ' Otherwise the newest .xsig file is used, and its fingerprint is recomputed from its
        ' contents instead of being read.
        xsigFiles = Directory.GetFiles(directorio, "*.xsig")
        If xsigFiles Is Nothing OrElse xsigFiles.Length = 0 Then
            Return result
        End If

        Array.Sort(xsigFiles)

        ultimo = xsigFiles(xsigFiles.Length - 1)
        result.TipoAnterior = CalcularTipoEventoDesdeRuta(ultimo)
        result.FechaAnterior = CalcularFechaEventoDesdeRuta(ultimo)
        result.HuellaAnterior = CalcularHuellaAnterior(ultimo)
        result.Existe = True

        Return result
    End Function

    ''' <summary>
    ''' Rebuilds a stored event's fingerprint from its type code, timestamp and recorded previous
    ''' hash, combined with the current SIF config; the result equals the original only if that
    ''' config is unchanged since the event was written.
    ''' </summary>
    Private Function CalcularHuellaAnterior(rutaXml As String) As String

        Dim doc As New XmlDocument()
        doc.Load(rutaXml)

        Dim tipoDocumento = ObtenerTextoNodo(doc, "//*[local-name()='TipoDocumentoEvento']")
        Dim tipoEvento = ObtenerTipoEventoDesdeCadena(tipoDocumento)

        ' The stored text is mapped to the enum and back, so a name such as "FinNoVerifactu"
        ' becomes "02" and an unrecognised value becomes "XX".
        Dim tipoDocEvento = CalcularTipoDocEvento(tipoEvento)
        Dim evtFechaHora = ObtenerTextoNodo(doc, "//*[local-name()='EventoFechaHora']")
        Dim evtHash = ObtenerTextoNodo(doc, "//*[local-name()='EventoHashAnterior']")

        Dim idSistema = If(String.IsNullOrWhiteSpace(sif.IdSistemaInformatico), "VF", CalcularIdSistemaInformatico(sif.IdSistemaInformatico))
        If String.IsNullOrWhiteSpace(idSistema) Then idSistema = "VF"

        Dim cadenaBase = genHuella.GenerarCadenaBaseEvento(
            sif.NIFSIF, sif.IDOtro, idSistema, sif.Version,
            sif.NumeroInstalacion, tipoDocEvento, evtHash, evtFechaHora)
        Return genHuella.GenerarHuellaSHA256(cadenaBase)

    End Function

    Private Function GuardarEventoXml(xml As XmlDocument,
                                      NIF As String,
                                      fechaHora As Date,
                                      tipoDocEvento As String,
                                      huella As String) As String

        ' CreateDirectory does nothing when the folder already exists, so the first event of a NIF
        ' or year creates its folders.
        Dim directorio = Path.Combine(basePathEventos, NIF.ToUpperInvariant(), fechaHora.Year.ToString())
        Directory.CreateDirectory(directorio)

        ' The name is the timestamp in FEC_NOMBRE_ARCHIVOS format plus the two-character type
        ' code, which CalcularFechaEventoDesdeRuta and CalcularTipoEventoDesdeRuta later parse
        ' back.
        Dim baseNombre = String.Format("{0:" & FEC_NOMBRE_ARCHIVOS & "}_{1}", fechaHora, tipoDocEvento)
        Dim rutaXml = Path.Combine(directorio, baseNombre & ".xml")
        Dim rutaHuella = Path.Combine(directorio, baseNombre & ".huella")

        ' Saving to a .tmp file first means the final name appears only once the content is fully
        ' written; a file with the same name, such as another event of the same type at the same
        ' formatted time, is replaced.
        Dim rutaXmlTemp = rutaXml & ".tmp"
        xml.Save(rutaXmlTemp)

        If File.Exists(rutaXml) Then File.Delete(rutaXml)
        File.Move(rutaXmlTemp, rutaXml)

        Dim rutaHuellaTemp = rutaHuella & ".tmp"
        ' The "Huella=" prefix is stripped again by LeerHuellaFirma.
        File.WriteAllText(rutaHuellaTemp, "Huella=" & huella)

        If File.Exists(rutaHuella) Then File.Delete(rutaHuella)
        File.Move(rutaHuellaTemp, rutaHuella)

        Return rutaXml

    End Function

    Private Function ObtenerObligadoEmisor() As ObligadoEmisor
        ' Only the first row of DATOS_EMP is read.
        Dim sql As String = "SELECT NOMBRE, RFC, PWD_CERT_EV_VF, CERT_NAME_EV_VF" & " FROM DATOS_EMP"
        Dim datos As New ObligadoEmisor
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dtr Is Nothing Then Return Nothing
        Using dtr
            If dtr.Read() Then
                ' The certificate password and name are stored as a side effect before the
                ' empty-field check, so they are kept even when the method returns Nothing.
                pwdCertifEvento = GetReaderString(dtr, "PWD_CERT_EV_VF")
                nombreCertEvento = GetReaderString(dtr, "CERT_NAME_EV_VF")
                datos.Nombre = GetReaderString(dtr, "NOMBRE")
                ' The RFC column is used as the NIF and uppercased to match the folder naming.
                datos.NIF = GetReaderString(dtr, "RFC").ToUpperInvariant()
                If String.IsNullOrEmpty(datos.Nombre) OrElse String.IsNullOrEmpty(datos.NIF) Then Return Nothing
                Return datos
            End If
        End Using
        Return Nothing
    End Function

    Private Function GetReaderString(dtr As DataTableReader,
                                     columnName As String,
                                     Optional defaultValue As String = "") As String
        ' GetOrdinal throws when the column does not exist; DBNull gives defaultValue, and any
        ' other value is converted to text and trimmed.
        Dim i As Integer = dtr.GetOrdinal(columnName)
        If dtr.IsDBNull(i) Then Return defaultValue
        Dim o = dtr.GetValue(i)
        If o Is Nothing Then Return defaultValue
        Return o.ToString().Trim()
    End Function

    Private Function CalcularTipoDocEvento(tipo As RegistroEvento.TipoEvento) As String
        ' The codes mirror ObtenerTipoEventoDesdeCadena; any other enum value, such as Otros,
        ' yields "XX".
        Select Case tipo
            Case RegistroEvento.TipoEvento.InicioNoVerifactu : Return "01"
            Case RegistroEvento.TipoEvento.FinNoVerifactu : Return "02"
            Case RegistroEvento.TipoEvento.DeteccionAnomaliasFacturacion : Return "03"
            Case RegistroEvento.TipoEvento.AnomaliasIntegridadFacturacion : Return "04"
            Case RegistroEvento.TipoEvento.DeteccionAnomaliasEventos : Return "05"
            Case RegistroEvento.TipoEvento.AnomaliasIntegridadEventos : Return "06"
            Case RegistroEvento.TipoEvento.RestauracionCopiaSeguridad : Return "07"
            Case RegistroEvento.TipoEvento.ExportacionRegFacturacion : Return "08"
            Case RegistroEvento.TipoEvento.ExportacionRegEventos : Return "09"
            Case RegistroEvento.TipoEvento.ResumenEventos : Return "90"
            Case Else : Return "XX"
        End Select
    End Function


    Private Function ObtenerTextoNodo(doc As XmlDocument, xpath As String) As String
        Dim nodo = doc.SelectSingleNode(xpath)
        ' A missing node gives an empty string rather than Nothing, so callers can pass the result
        ' straight into the base string.
        If nodo Is Nothing OrElse nodo.InnerText Is Nothing Then Return ""
        Return nodo.InnerText.Trim()
    End Function

    Private Function LeerHuellaFirma(rutaHuella As String) As String
        Dim contenido = File.ReadAllText(rutaHuella).Trim()
        ' Accepts the sidecar with or without the "Huella=" prefix, matched case-insensitively, so
        ' a bare hash is read as is.
        If contenido.StartsWith("Huella=", StringComparison.OrdinalIgnoreCase) Then
            contenido = contenido.Substring("Huella=".Length)
        End If
        Return contenido.Trim()
    End Function

    Private Function CalcularFechaEventoDesdeRuta(rutaXml As String) As DateTime
        Dim nombre = Path.GetFileNameWithoutExtension(rutaXml)
        ' The date is the text before the first underscore; if it does not parse with
        ' FEC_NOMBRE_ARCHIVOS, the file's creation time is returned instead.
        Dim i = nombre.IndexOf("_"c)
        Dim baseNom = If(i > 0, nombre.Substring(0, i), nombre)
        Dim fecha As DateTime
        If DateTime.TryParseExact(baseNom,
                                  FEC_NOMBRE_ARCHIVOS,
                                  CultureInfo.InvariantCulture,
                                  DateTimeStyles.None, fecha) Then
            Return fecha
        End If
        Return File.GetCreationTime(rutaXml)
    End Function

    Private Function CalcularTipoEventoDesdeRuta(rutaXml As String) As RegistroEvento.TipoEvento
        Dim nombre = Path.GetFileNameWithoutExtension(rutaXml)
        ' The type is the text after the last underscore, so a name ending "_07" gives
        ' RestauracionCopiaSeguridad; only a name with no underscore, or one ending in it, makes
        ' the code open the file.
        Dim i As Integer = nombre.LastIndexOf("_"c)
        If i >= 0 AndAlso i < nombre.Length - 1 Then
            Dim codigo = nombre.Substring(i + 1)
            Return ObtenerTipoEventoDesdeCadena(codigo)
        End If
        ' Respaldo: abrir XML
        Dim doc As New XmlDocument()
        doc.Load(rutaXml)
        Dim tipoDocumento = ObtenerTextoNodo(doc, "//*[local-name()='TipoDocumentoEvento']")
        Return ObtenerTipoEventoDesdeCadena(tipoDocumento)
    End Function

    Private Function ObtenerTipoEventoDesdeCadena(cadena As String) As RegistroEvento.TipoEvento
        ' Both the two-digit codes and the enum names are accepted, plus "Resumen" for the
        ' summary; anything else, including Nothing, gives Otros.
        Select Case (If(cadena, "")).Trim()
            Case "01" : Return RegistroEvento.TipoEvento.InicioNoVerifactu
            Case "02" : Return RegistroEvento.TipoEvento.FinNoVerifactu
            Case "03" : Return RegistroEvento.TipoEvento.DeteccionAnomaliasFacturacion
            Case "04" : Return RegistroEvento.TipoEvento.AnomaliasIntegridadFacturacion
            Case "05" : Return RegistroEvento.TipoEvento.DeteccionAnomaliasEventos
            Case "06" : Return RegistroEvento.TipoEvento.AnomaliasIntegridadEventos
            Case "07" : Return RegistroEvento.TipoEvento.RestauracionCopiaSeguridad
            Case "08" : Return RegistroEvento.TipoEvento.ExportacionRegFacturacion
            Case "09" : Return RegistroEvento.TipoEvento.ExportacionRegEventos
            Case "90" : Return RegistroEvento.TipoEvento.ResumenEventos
            Case "InicioNoVerifactu" : Return RegistroEvento.TipoEvento.InicioNoVerifactu
            Case "FinNoVerifactu" : Return RegistroEvento.TipoEvento.FinNoVerifactu
            Case "DeteccionAnomaliasFacturacion" : Return RegistroEvento.TipoEvento.DeteccionAnomaliasFacturacion
            Case "AnomaliasIntegridadFacturacion" : Return RegistroEvento.TipoEvento.AnomaliasIntegridadFacturacion
            Case "DeteccionAnomaliasEventos" : Return RegistroEvento.TipoEvento.DeteccionAnomaliasEventos
            Case "AnomaliasIntegridadEventos" : Return RegistroEvento.TipoEvento.AnomaliasIntegridadEventos
            Case "RestauracionCopiaSeguridad" : Return RegistroEvento.TipoEvento.RestauracionCopiaSeguridad
            Case "ExportacionRegFacturacion" : Return RegistroEvento.TipoEvento.ExportacionRegFacturacion
            Case "ExportacionRegEventos" : Return RegistroEvento.TipoEvento.ExportacionRegEventos
            Case "Resumen" : Return RegistroEvento.TipoEvento.ResumenEventos
        End Select
        Return RegistroEvento.TipoEvento.Otros
    End Function

    Private Function CargarSIF(bd As ConexionNet) As SIFConfig

        Dim nombreProgramaActual As String = ""
        Dim nombreSistema As String = ""
        Dim numSerieSistema As String = ""
        ' The version is read for the current terminal, then passed with the other locals to
        ' ObtenerLicenciaProgramaVeriFactu; the config is built from these locals after that call.
        Dim version As String = ObtenerVersion(Me.bd, terminal)
        ObtenerLicenciaProgramaVeriFactu(tipoPrograma, nombreSistema, nombreProgramaActual, numSerieSistema, version)
        Dim nombreRazon As String = "DESARROLLOS EJEMPLO"
        ' When the program type contains this substring, the business name and serial are replaced
        ' with fixed values; CalcularNombreRazon applies the same test.
        If tipoPrograma.ToLower().Contains("solvazo") Then
            nombreRazon = "PROVEEDOR ALTERNATIVO"
            numSerieSistema = "EJE000101AA1"
        End If
        ' The ID is reduced to two characters here, and CrearEvento reduces it again, which leaves
        ' a two-character value such as "CA" unchanged.
        Dim idSistemaInf As String = CalcularIdSistemaInformatico(nombreSistema)
        Return New SIFConfig With {
            .NombreRazon = nombreRazon,
            .NIFSIF = numSerieSistema,
            .IDOtro = "",
            .NombreSistemaInformatico = nombreSistema,
            .IdSistemaInformatico = idSistemaInf,
            .Version = version,
            .NumeroInstalacion = nombreProgramaActual,
            .TipoUsoPosibleSoloVerifactu = "",
            .TipoUsoPosibleMultiOT = "",
            .IndicadorMultiplesOT = ""
        }
    End Function

    Private Shared Function CalcularIdSistemaInformatico(cadenaATrabajar As String) As String
        If String.IsNullOrEmpty(cadenaATrabajar) Then Return "VF"
        ' Keeps only letters and digits, so "Punto-Venta 2" becomes "PuntoVenta2" and then "PU"; a
        ' single character is padded, so "x" gives "XZ", and input with no letters or digits gives
        ' "VF".
        Dim solo As String = New String(cadenaATrabajar.Where(Function(c) Char.IsLetterOrDigit(c)).ToArray())
        If String.IsNullOrEmpty(solo) Then Return "VF"
        If solo.Length = 1 Then Return (solo.ToUpperInvariant() & "Z").Substring(0, 2)
        Return solo.ToUpperInvariant().Substring(0, 2)
    End Function

    Private Shared Function CalcularNombreSistemaInformatico(cadenaATrabajar As String, lonMax As Integer, Optional valorPorDefecto As String = "") As String
        Dim r As String
        ' Blank or Nothing input takes the default; longer text keeps only its first lonMax
        ' characters, so a 40-character name is cut to 30.
        r = If(String.IsNullOrWhiteSpace(cadenaATrabajar), valorPorDefecto, cadenaATrabajar)
        If r Is Nothing Then r = ""
        If r.Length > lonMax Then r = r.Substring(0, lonMax)
        Return r
    End Function

    Private Function CalcularNombreRazon() As String
        ' Used only when the configured business name is blank, choosing between two fixed names
        ' on the same substring test as CargarSIF.
        If tipoPrograma.ToLower().Contains("solvazo") Then
            Return "PROVEEDOR ALTERNATIVO"
        End If
        Return "DESARROLLOS EJEMPLO"
    End Function

    Private Function ObtenerNombreProgramaActual() As String
        ' Supplies the fallback system name when none is configured.
        Return If(String.IsNullOrWhiteSpace(tipoPrograma), "PuntoVenta", tipoPrograma)
    End Function


    ' ========== CLASES AUXILIARES ==========

    Private Class ControlEvento
        Public Property Existe As Boolean
        Public Property TipoAnterior As RegistroEvento.TipoEvento
        Public Property FechaAnterior As Date
        Public Property HuellaAnterior As String
    End Class

    ''' <summary>
    ''' Returned by CrearEvento with the path of the saved XML and the fingerprint written to its
    ''' sidecar.
    ''' </summary>
    Public Class ResultadoEvento
        Public Property Ruta As String
        Public Property Huella As String
    End Class

    ''' <summary>
    ''' Filled from the first DATOS_EMP row; a blank Nombre or NIF causes ObtenerObligadoEmisor to
    ''' return Nothing instead.
    ''' </summary>
    Private Class ObligadoEmisor
        Public Property Nombre As String
        Public Property NIF As String
    End Class

End Class
