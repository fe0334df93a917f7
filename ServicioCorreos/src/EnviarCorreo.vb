' Holds the mail-sending settings, the company contact data and the send-history writes of a mail
' sender. It is backed by a ConexionBD connection, and queries and column names come from
' StringTable2 entries. The constructor taking a connection and a Utilidades1 runs Initialize,
' which picks the date format, calls CargarDatos and then LoadContactData. The constructor taking
' message data only stores what it receives and reads nothing from the database.
' GuardarHistoricoEnvios builds insert text whose id comes from NextHistoryId. CargarTexto looks
' up one value chosen by sale type.
#Region "Librerías"
Imports CodeLookup
#End Region

Partial Public Class EnviarCorreo


#Region "Variables"

#Region "Variables empresa"
    ''' <summary>
    ''' Filled by the message constructor; _smtpUser and SmtpHost take the same StringTable2 entries
    ''' that the other constructor puts into SmtpServer and SmtpPassword2.
    ''' </summary>
    Dim _smtpUser, SmtpPassword, SmtpHost As String
    Dim Attachments2 As List(Of String)
    Dim MessageBody, MessageSubject, _senderName, BccRecipient As String
    ''' <summary>
    ''' Set by LoadContactData; each stays "" when no row is read or its column is DBNull.
    ''' </summary>
    Private CompanyName As String = ""
    Public nomContacto As String = ""

    Public nomProveedor As String = ""
    Private SupportPhone As String = ""
    Private SupportEmail As String = ""
    Private WebSite As String = ""
    Private _contactEmail As String = ""
    Private LegalNotice As String = ""
    Private _supplierPhone As String = ""
    Private Address As String = ""
    Private Footer As String = ""
    ''' <summary>
    ''' Written by CargarTexto; keeps its previous value when that lookup reads no row or is
    ''' skipped.
    ''' </summary>
    Private _lookupResult As String = ""
#End Region


#Region "Datos generales"

#Region "Envío"
    Private ResultStatus As Integer
    Private AvailableCredits As Integer = 0
    Private ClientId As String = StringTable2.GetString(99452)
    Private Attachments As String = ""

#End Region

#Region "BD"
    Private _database As ConexionBD.ConexionBD
#End Region


#End Region

#Region "Valores Recibidos"
    Public nomArchivo As String = ""
    Public Mensaje As String = ""
    Public destinatario As String = ""
    Public posicionEspera As System.Drawing.Point
    Public tamEspera As System.Drawing.Point

#End Region

#Region "Etiquetas"
    Private SmtpServer As String = ""
    Private SmtpUser As String = ""
    Private SmtpPassword2 As String = ""

#End Region

    Private _utilities As Utilidades.Utilidades1
    Dim Shipment As Envio


#Region "Envio Emails"
    ''' <summary>
    ''' Default format for the history date column, replaced in Initialize when the connection
    ''' string matches.
    ''' </summary>
    Private _dateFormat As String = StringTable2.GetString(100337)
    Private _sendThread As System.Threading.Thread
    Private _leadText As String = ""
    Private Suffix As String = ""
    Private Separator As String = ""

    ''' <summary>
    ''' Shared, so every instance locks on the same object.
    ''' </summary>
    Private Shared LockObject As Object = New Object()

#End Region

#Region "Conexion con el Formulario de Espera"
    Private _waitForm As Utilidades.frmEspera
#End Region



#End Region

#Region "Constructores"
    Private _imagePath As String = ""
    Private MailType As String
    ''' <summary>
    ''' _database must be assigned before Initialize, because Initialize reads _database.conexion
    ''' and runs queries.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        _utilities = _ut
        _database = _bd
        'Etiquetas
        SmtpServer = StringTable2.GetString(100358)
        SmtpUser = ""
        SmtpPassword2 = StringTable2.GetString(100371)

        Initialize()
    End Sub

    Dim PromoCode As String = ""

    ''' <summary>
    ''' Does not call Initialize, so contact fields stay "" and _dateFormat keeps its default for
    ''' instances built this way.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal nomRemitente As String, ByVal asunto As String, _
                   ByVal mensaje As String, ByVal destinatarios As String, ByVal listaAdjuntos As List(Of String), Optional ByVal _rutaImagen As String = "", Optional ByVal _nom_promocion As String = "Puntual", Optional ByVal nomRemitenteAmostrar As String = "")
        _database = _bd

        'Etiquetas
        _smtpUser = StringTable2.GetString(100358)
        SmtpPassword = ""
        SmtpHost = StringTable2.GetString(100371)
        Attachments2 = listaAdjuntos
        MessageBody = mensaje
        MessageSubject = asunto
        BccRecipient = destinatarios
        _senderName = nomRemitente
        _imagePath = _rutaImagen
        MailType = _nom_promocion

        ' Display name falls back to the sender: with nomRemitente "Ventas" and
        ' nomRemitenteAmostrar "", PromoCode becomes "Ventas".
        If nomRemitenteAmostrar.Length = 0 Then
            PromoCode = _senderName
        Else
            PromoCode = nomRemitenteAmostrar
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 when the counter query reads no row. Otherwise it returns the stored value and
    ''' writes value+1 back, so a stored 41 yields 41 and leaves 42.
    ''' </summary>
    Private Function NextHistoryId() As Long
        Dim idRemesa As Long = 1
        Dim consulta As String = StringTable2.GetString(81)
        Dim dtr As System.Data.DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            idRemesa = dtr.Item(StringTable2.GetString(213))
            _database.Update_BD_Local(StringTable2.GetString(224), _
                                                     StringTable2.GetString(257) & CStr(idRemesa + 1) & _
                                                     StringTable2.GetString(270), StringTable2.GetString(273))
        End If
        Return idRemesa
    End Function

    Public Sub GuardarHistoricoEnvios(ByVal codDestinatario As Long, ByVal tipoDestinatario As String, ByVal direccion As String, ByVal descripcion As String, ByVal codEmpleado As Long)
        ' Each value is appended after its prefix entry and followed by entry 270. Text values
        ' have single quotes doubled, so O'Neil becomes O''Neil. Numbers go in unquoted. The date
        ' uses _dateFormat and the time uses the current culture's short time.
        Dim consulta As String = StringTable2.GetString(322) & NextHistoryId() & StringTable2.GetString(270)
        consulta += StringTable2.GetString(341) & codDestinatario & StringTable2.GetString(270)
        consulta += StringTable2.GetString(364) & Replace(tipoDestinatario, "'", "''") & StringTable2.GetString(270)
        consulta += StringTable2.GetString(389) & Replace(direccion, "'", "''") & StringTable2.GetString(270)
        consulta += StringTable2.GetString(410) & DateTime.Now.ToString(_dateFormat) & StringTable2.GetString(270)
        consulta += StringTable2.GetString(423) & DateTime.Now.ToShortTimeString & StringTable2.GetString(270)
        consulta += StringTable2.GetString(434) & Replace(descripcion, "'", "''") & StringTable2.GetString(270)
        consulta += StringTable2.GetString(469) & codEmpleado & StringTable2.GetString(270)


        ' The counter has already advanced in NextHistoryId before this insert is issued.
        _database.Insert_BD_Local(StringTable2.GetString(494), consulta, "")
    End Sub
    ''' <summary>
    ''' Same row as the shorter overload plus question and answer codes, appended in that order
    ''' after the employee code.
    ''' </summary>
    Public Sub GuardarHistoricoEnvios(ByVal codDestinatario As Long, ByVal tipoDestinatario As String, ByVal direccion As String, ByVal descripcion As String, ByVal codEmpleado As Long, ByVal codPregunta As Long, ByVal codRespuesta As Long)

        Dim consulta As String = StringTable2.GetString(322) & NextHistoryId() & StringTable2.GetString(270)
        consulta += StringTable2.GetString(341) & codDestinatario & StringTable2.GetString(270)
        consulta += StringTable2.GetString(364) & Replace(tipoDestinatario, "'", "''") & StringTable2.GetString(270)
        consulta += StringTable2.GetString(389) & Replace(direccion, "'", "''") & StringTable2.GetString(270)
        consulta += StringTable2.GetString(410) & DateTime.Now.ToString(_dateFormat) & StringTable2.GetString(270)
        consulta += StringTable2.GetString(423) & DateTime.Now.ToShortTimeString & StringTable2.GetString(270)
        consulta += StringTable2.GetString(434) & Replace(descripcion, "'", "''") & StringTable2.GetString(270)
        consulta += StringTable2.GetString(469) & codEmpleado & StringTable2.GetString(270)
        consulta += StringTable2.GetString(537) & codPregunta & StringTable2.GetString(270)
        consulta += StringTable2.GetString(562) & codRespuesta & StringTable2.GetString(270)

        _database.Insert_BD_Local(StringTable2.GetString(494), consulta, "")
    End Sub

    ''' <summary>
    ''' The date format is settled first, and CargarDatos runs before LoadContactData.
    ''' </summary>
    Private Sub Initialize()
        ' Matching ignores case because the connection string is lowercased; with Or both tests
        ' are always evaluated.
        If LCase(_database.conexion.ConnectionString).Contains(StringTable2.GetString(589)) _
           Or LCase(_database.conexion.ConnectionString).Contains(StringTable2.GetString(598)) Then
            _dateFormat = StringTable2.GetString(653)
        End If
        CargarDatos()

        LoadContactData()
    End Sub

    ''' <summary>
    ''' tipoVenta is uppercased before matching. An unmatched type leaves txtDespachos empty, so no
    ''' query runs and _lookupResult is unchanged.
    ''' </summary>
    Public Sub CargarTexto(ByVal tipoVenta As String)
        Dim txtDespachos As String = ""
        Select Case UCase(tipoVenta)
            Case StringTable2.GetString(670)
                txtDespachos = StringTable2.GetString(723)
            Case StringTable2.GetString(685)
                txtDespachos = StringTable2.GetString(760)
            Case StringTable2.GetString(700)
                txtDespachos = StringTable2.GetString(797)
            Case Else
        End Select
        If txtDespachos.Length > 0 Then
            Dim consulta As String = StringTable2.GetString(830) & txtDespachos & StringTable2.GetString(929)
            ' The store filter is nested inside the client filter, so with idCliente -1 and tienda
            ' 5 neither filter is added.
            If _database.idCliente > -1 Then
                consulta += StringTable2.GetString(932) & _database.idCliente
                If _database.tienda > -1 Then
                    consulta += StringTable2.GetString(963) & _database.tienda
                End If
            End If

            Dim dtrDias As System.Data.DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
            If dtrDias.Read Then
                ' DBNull becomes "", so callers see an empty string rather than a null value.
                _lookupResult = IIf(IsDBNull(dtrDias.Item(StringTable2.GetString(988))), "", dtrDias.Item(StringTable2.GetString(988)))
            End If
            dtrDias.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the first row of the contact query; later rows are ignored.
    ''' </summary>
    Private Sub LoadContactData()
        Dim consulta As String = StringTable2.GetString(999)

        Dim dtr As System.Data.DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            CompanyName = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1173))), "", dtr.Item(StringTable2.GetString(1173)))
            SupportPhone = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1186))), "", dtr.Item(StringTable2.GetString(1186)))
            LegalNotice = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1205))), "", dtr.Item(StringTable2.GetString(1205)))
            _supplierPhone = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1224))), "", dtr.Item(StringTable2.GetString(1224)))
            WebSite = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1243))), "", dtr.Item(StringTable2.GetString(1243)))
            _contactEmail = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1248))), "", dtr.Item(StringTable2.GetString(1248)))
            SupportEmail = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1255))), "", dtr.Item(StringTable2.GetString(1255)))
            Address = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1272))), "", dtr.Item(StringTable2.GetString(1272)))
            Footer = IIf(IsDBNull(dtr.Item(StringTable2.GetString(1279))), "", dtr.Item(StringTable2.GetString(1279)))

        End If

        ' Both flags are recomputed on every call, whether or not a contact row was read.
        _isDefaultClient = IsDefaultClient()

        _isConfidential = IsTestDatabase()
    End Sub

    ''' <summary>
    ''' True only when idCliente is 1 and the lowercased connection string contains entry 1290. And
    ''' does not short-circuit, so the connection string is read even when idCliente differs.
    ''' </summary>
    Private Function IsTestDatabase() As Boolean
        Dim valor As Boolean = False
        If _database.idCliente = 1 And LCase(_database.conexion.ConnectionString).Contains(StringTable2.GetString(1290)) Then
            valor = True
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Set by LoadContactData from IsDefaultClient; stays False for instances built by the message
    ''' constructor.
    ''' </summary>
    Private _isDefaultClient As Boolean = False

    ''' <summary>
    ''' Set by LoadContactData from IsTestDatabase.
    ''' </summary>
    Private _isConfidential As Boolean = False

    ''' <summary>
    ''' True exactly when idCliente equals 1, with no check on the connection string.
    ''' </summary>
    Private Function IsDefaultClient() As Boolean
        Dim valor As Boolean = False
        If _database.idCliente = 1 Then
            valor = True
        End If
        Return valor
    End Function


#End Region


End Class
