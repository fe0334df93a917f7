Imports System.Net
Imports System.ServiceModel

Public Class CompruebaAzControlHorario

    Public DescuentoAz As Double = 0
    Private ControlHorario As Boolean = False
    Private bd As ConexionNet
    ''' <summary>
    ''' Stays -1 until the constructor stores the program code, which is then passed to every
    ''' service call and price lookup.
    ''' </summary>
    Private codAplicacion As Integer = -1
    Private gestor As String = ""
    ''' <summary>
    ''' Most lookups build their key from DiscoDuroProteger followed by rutaFicheroProteger.
    ''' ObtenerUltimaFechaPromocion and the local update condition use ficheroProteger instead.
    ''' </summary>
    Private DiscoDuroProteger As String = ""
    Private ficheroProteger As String = ""
    Private rutaFicheroProteger As String = ""
    Private CodigosPromocion As String

    ''' <summary>
    ''' Constructor de la clase. Iniciamos valores y comprobamos
    ''' </summary>
    Public Sub New(bd As ConexionNet, _disco As String, _proc As String, _procAzure As String, _codProg As Integer)
        ' All four fields must be stored before ComprobarAZ runs, because it and the methods it
        ' calls read them to build queries and service arguments.
        Me.bd = bd
        DiscoDuroProteger = _disco
        ficheroProteger = _proc
        rutaFicheroProteger = _procAzure
        codAplicacion = _codProg
        gestor = LoadString(4796)
        CodigosPromocion = CodigosPromocion
        ' The check runs inside the constructor, so creating an instance can ping a host and call
        ' the remote service before the caller gets the object back.
        ComprobarAZ()
    End Sub

    ''' <summary>
    ''' Validamos si nuestra licencia se ha actualizado
    ''' </summary>
    Private Sub ComprobarAZ()
        ' The operator is And, not AndAlso, so the ping and all three connection-string checks
        ' always run. LCase lowers only the connection string, so a loaded text with uppercase
        ' letters can never match.
        If TieneConexionAInternet() And
            Not LCase(bd._conexion.ConnectionString).Contains(LoadString(627)) And
            Not LCase(bd._conexion.ConnectionString).Contains(LoadString(636)) And
            Not LCase(bd._conexion.ConnectionString).Contains(LoadString(691)) Then

            Dim valor As String = ""
            Dim license As String = ""
            Dim serie As String = ""
            Dim fechaactual As DateTime = Date.Now
            Dim cod As Long = 0
            Dim licencia As String = ""
            Dim nif As String = ""
            Dim srnif As String = ""
            Dim ceCliente As Long = 0
            Dim aplicacion As String = ""
            Dim conta As Integer = 1
            Dim consultaLicencia As String = ""

            Dim dtrLicenciaLocal As DataTableReader
            Dim tieneregistro As Boolean = True

            tieneregistro = True
            If tieneregistro Then
                ' A row for this disk and path sends control to the licensed update. No row sends
                ' it to the demo update.
                consultaLicencia = LoadString(740) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886)
                dtrLicenciaLocal = bd.ConsultaBD_DataTableReader(consultaLicencia)
                If dtrLicenciaLocal.Read Then

                    ComprobarFechaLicencia(conta, fechaactual, codAplicacion)

                Else
                    ComprobarFechaLicenciaDemo(conta, fechaactual, codAplicacion)

                End If
            Else
                ControlHorario = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Devuelve si la empresa tiene la opcion de ticketbai activada
    ''' </summary>
    Public Function TieneActivadoTicketbai() As Boolean
        ' Returns True only when a row exists and its column equals the loaded comparison text. If
        ' no row is found, a statement is written before returning False.
        Dim ret As Boolean = False
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(LoadString(889))
        If dtr.Read Then
            If dtr(LoadString(457)) = LoadString(468) Then
                ret = True
            Else
                ret = False
            End If
        Else
            ret = False
            bd.GrabacionBD(LoadString(1025))
        End If
        dtr.Close()
        Return ret
    End Function

    ''' <summary>
    ''' obtener precio basico y completo
    ''' </summary>
    Public Sub ObtenerPrecios()
        Dim price As Double = 0
        Try
            ' ServicePointManager.SecurityProtocol is process-wide, so this TLS 1.2 setting also
            ' applies to every later connection the program opens.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim endPointConf As New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim endPointDir As New EndpointAddress(LoadString(1179))
            Dim servicio = New ChannelFactory(Of ActualizacionesAzure.IService1)(endPointConf, endPointDir)
            Dim proxy As ActualizacionesAzure.IService1 = servicio.CreateChannel()

            ' Each price is written as a pair of statements: a fixed one first, then one with the
            ' price embedded. The price is turned into text with the current culture's number
            ' format.
            If proxy.EstaActivo() Then
                price = proxy.ObtenerPrecioBasico(codAplicacion)
                bd.GrabacionBD(LoadString(1282))
                bd.GrabacionBD(LoadString(1403) & price & LoadString(1541))

                price = proxy.ObtenerPrecioCompleto(codAplicacion)
                bd.GrabacionBD(LoadString(1546))
                bd.GrabacionBD(LoadString(1671) & price & LoadString(1541))

            End If

            ' The proxy from ChannelFactory also implements IClientChannel. The cast is needed
            ' because the service contract interface itself has no Close.
            Dim wcfClient = CType(proxy, IClientChannel)
            wcfClient.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' obtenemos la fecha de la ultima promocion aplicada en esta licencia
    ''' </summary>
    Friend Function ObtenerUltimaFechaPromocion() As Long
        ' Returns 0 when no row is found or the column is DBNull. Otherwise the stored value is
        ' converted implicitly to Long.
        Dim fechaUltimaApro As Long = 0
        Dim consultaFechaPromo As String = LoadString(2084) & DiscoDuroProteger & ficheroProteger & LoadString(886)
        Dim dtrFechaApro As DataTableReader = bd.ConsultaBD_DataTableReader(consultaFechaPromo)
        If dtrFechaApro.Read Then
            If Not IsDBNull(dtrFechaApro(LoadString(2207))) Then
                fechaUltimaApro = dtrFechaApro(LoadString(2207))
            End If
        End If
        dtrFechaApro.Close()
        Return fechaUltimaApro
    End Function
    ''' <summary>
    ''' Splits a code into three parts joined by the separator text. For "123" the parts are 1, 2,
    ''' 3. For "1234" they are 1, 23, 4, or 12, 3, 4 when tipo_programa matches. For "123456" they
    ''' are 12, 34, 6, so characters between index 4 and the last one are dropped. Codes shorter
    ''' than three characters return "".
    ''' </summary>
    Private Function FormatearNumCod(ByVal codNum As String) As String
        Dim m_ReturnValue As String = ""
        If codNum.Length = 3 Then
            m_ReturnValue = codNum.Substring(0, 1) & LoadString(2222) & codNum.Substring(1, 1) & LoadString(2222) & codNum.Substring(codNum.Length - 1, 1)
        ElseIf codNum.Length = 4 Then
            m_ReturnValue = codNum.Substring(0, 1) & LoadString(2222) & codNum.Substring(1, 2) & LoadString(2222) & codNum.Substring(codNum.Length - 1, 1)
            If Principal.tipo_programa = LoadString(2225) Then
                m_ReturnValue = codNum.Substring(0, 2) & LoadString(2222) & codNum.Substring(2, 1) & LoadString(2222) & codNum.Substring(codNum.Length - 1, 1)
            End If
        ElseIf codNum.Length > 4 Then
            m_ReturnValue = codNum.Substring(0, 2) & LoadString(2222) & codNum.Substring(2, 2) & LoadString(2222) & codNum.Substring(codNum.Length - 1, 1)
        End If

        Return m_ReturnValue
    End Function

    ''' <summary>
    ''' Se actualiza en Azure el control horario de la licencia y se guarda la respuesta en la licencia local
    ''' </summary>
    Friend Sub ComprobarFechaLicencia(ByVal conta As Integer, ByVal fechaactual As DateTime, ByVal codAplicacion As Integer)
        Dim comprobar As Boolean = True
        ' The key is read first without the dot variant. If that value is blank, it is read again
        ' with the dot variant.
        Dim clave As String = SerieDevueltaProteger(False)
        If Trim(clave).Length = 0 Then
            clave = SerieDevueltaProteger(True)
        End If
        If comprobar Then
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim endPointConf As New BasicHttpBinding(BasicHttpSecurityMode.Transport)
                Dim endPointDir As New EndpointAddress(LoadString(1179))
                Dim servicio = New ChannelFactory(Of ActualizacionesAzure.IService1)(endPointConf, endPointDir)
                Dim proxy As ActualizacionesAzure.IService1 = servicio.CreateChannel()

                ' EstaActivo is checked first, so the update is sent only while the service
                ' reports itself active.
                If proxy.EstaActivo() Then
                    Dim key As String = SerieDevueltaProteger(False)
                    Dim dev As String = ""
                    ' The service receives the key, the disk and path texts, the program code, an
                    ' empty string, two -1 values and the current time. Its returned text decides
                    ' whether anything is saved locally.
                    dev = proxy.ActualizarLicenciaControlHorario(key, DiscoDuroProteger, rutaFicheroProteger, codAplicacion, dev, -1, -1, Date.Now)
                    ' Set True as soon as the update call returns, even when the reply is empty.
                    ControlHorario = True
                    If dev.Length > 0 Then
                        ' A non-empty reply is embedded between two loaded texts and written
                        ' through Update_BD_Local. The row is selected by a condition built from
                        ' ficheroProteger.
                        bd.Update_BD_Local(LoadString(2259), LoadString(4775) & dev & LoadString(2307), "", False, LoadString(2310) & DiscoDuroProteger & ficheroProteger & LoadString(886), False, "", "", "", -1)
                    End If
                End If

                Dim wcfClient = CType(proxy, IClientChannel)
                wcfClient.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as ComprobarFechaLicencia. The differences are that the key is read
    ''' with the dot variant and the update goes to ActualizarDemoControlHorario.
    ''' </summary>
    Friend Sub ComprobarFechaLicenciaDemo(ByVal conta As Integer, ByVal fechaactual As DateTime, ByVal codAplicacion As Integer)
        Dim comprobar As Boolean = True
        Dim clave As String = SerieDevueltaProteger(False)
        If Trim(clave).Length = 0 Then
            clave = SerieDevueltaProteger(True)
        End If
        If comprobar Then
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim endPointConf As New BasicHttpBinding(BasicHttpSecurityMode.Transport)
                Dim endPointDir As New EndpointAddress(LoadString(1179))
                Dim servicio = New ChannelFactory(Of ActualizacionesAzure.IService1)(endPointConf, endPointDir)
                Dim proxy As ActualizacionesAzure.IService1 = servicio.CreateChannel()

                If proxy.EstaActivo() Then
                    ' Unlike the licensed path, the key sent here always comes from the dot
                    ' variant of the query.
                    Dim key As String = SerieDevueltaProteger(True)
                    Dim urlPromocion As String = ObtenerUrlRedireccion()
                    Dim dev As String = ""
                    dev = proxy.ActualizarDemoControlHorario(key, DiscoDuroProteger, rutaFicheroProteger, codAplicacion, dev, -1, -1, Date.Now)
                    ControlHorario = True
                    If dev.Length > 0 Then
                        bd.Update_BD_Local(LoadString(2259), LoadString(4775) & dev & LoadString(2307), "", False, LoadString(2310) & DiscoDuroProteger & ficheroProteger & LoadString(886), False, "", "", "", -1)
                    End If
                End If

                Dim wcfClient = CType(proxy, IClientChannel)
                wcfClient.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Takes the third character of the second '-' segment. For "AB-XYZ9" the result is "Z". If
    ''' there are fewer than two segments or the segment is shorter than three characters, the
    ''' default loaded text is returned.
    ''' </summary>
    Private Function ObtenerSerieServidor(ByVal linea1 As String) As String
        Dim serieServidor As String = LoadString(2504)
        Try
            Dim codModSerie() As String = linea1.Split("-"c)
            Dim codDev As String = codModSerie(1)
            serieServidor = codDev.Substring(2, 1)
        Catch ex As Exception

        End Try
        Return serieServidor
    End Function
    ''' <summary>
    ''' Returns the license text from the service, or "" when any step of the call throws.
    ''' </summary>
    Private Function ObtenerLicenciaAzure(ByVal simulador As String, ByVal codAplicacion As Integer) As String
        Dim licenciaDev As String = ""

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim endPointConf As New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim endPointDir As New EndpointAddress(LoadString(1179))
            Dim servicio = New ChannelFactory(Of ActualizacionesAzure.IService1)(endPointConf, endPointDir)
            Dim proxy As ActualizacionesAzure.IService1 = servicio.CreateChannel()
            licenciaDev = proxy.ObtenerLicencia_X_LicenciaTemporal(simulador, codAplicacion)

            Dim wcfClient = CType(proxy, IClientChannel)
            wcfClient.Close()
        Catch ex As Exception
            licenciaDev = ""
        End Try

        Return licenciaDev
    End Function
    ''' <summary>
    ''' True only when a row exists and its stored date is fewer than 30 day boundaries before now.
    ''' A date saved 29 days ago gives True, 30 days ago gives False. A future date gives a negative
    ''' difference and so also True.
    ''' </summary>
    Private Function LicenciaCadaceMes() As Boolean
        Dim ret As Boolean = False
        Dim consultaFecha As String = LoadString(2507) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886)
        Dim dtrFecha As DataTableReader = bd.ConsultaBD_DataTableReader(consultaFecha)
        If dtrFecha.Read Then
            Dim fechaGrabacionLicencia As Date = dtrFecha(LoadString(457))
            If DateDiff(DateInterval.Day, fechaGrabacionLicencia, Date.Now) < 30 Then
                ret = True
            End If
        End If
        dtrFecha.Close()
        Return ret
    End Function


    ''' <summary>
    ''' Obtenemos la primera linea de la licencia
    ''' </summary>
    Friend Function SerieDevueltaProteger(ByVal conciuyePUNTO As Boolean) As String
        Dim clave As String = ""
        ' IIf evaluates both LoadString calls, and the flag then picks which text goes into the
        ' query.
        Dim consultaLicencia As String = LoadString(2675) & IIf(conciuyePUNTO, LoadString(2778), LoadString(2799)) & LoadString(2820) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886)
        Dim dtrLicenciaLocal As DataTableReader = bd.ConsultaBD_DataTableReader(consultaLicencia)
        If dtrLicenciaLocal.Read Then
            ' IIf evaluates both branches, which works here because reading a DBNull column value
            ' does not throw. An empty result means either no row or a null column.
            clave = IIf(IsDBNull(dtrLicenciaLocal(LoadString(457))), "", dtrLicenciaLocal(LoadString(457)))
        End If
        dtrLicenciaLocal.Close()
        Return clave
    End Function

    Public Function TieneConexionAInternet() As Boolean
        Dim conectadoAInternet As Boolean = False
        ' On Error Resume Next keeps errors from the availability check or the ping from reaching
        ' the caller. The ping waits at most 1000 ms.
        On Error Resume Next
        If My.Computer.Network.IsAvailable Then
            If My.Computer.Network.Ping(LoadString(2851), 1000) Then
                conectadoAInternet = True
            End If
        End If
        On Error GoTo 0
        Return conectadoAInternet
    End Function

    ''' <summary>
    ''' Comprobamos que la fecha de la licencia no supere en mas de 13 meses la fecha actual
    ''' </summary>
    Private Function FechaLicenciaAdecuada(ByVal lineaSerie As String) As Boolean
        Dim ret As Boolean = False
        ' Fields come from '-' segments. The month is segment 0 from index 3, so "A1203" gives 3.
        ' The day is segment 1 from index 2, so "xx15" gives 15. The year is a loaded prefix
        ' followed by segment 3 from index 3.
        If lineaSerie.Length > 0 Then
            Try
                Dim codModSerie() As String = lineaSerie.Split("-"c)
                Dim prefijo As Integer = codModSerie(0).Substring(1, 2)
                Dim mes As Integer = codModSerie(0).Substring(3)
                Dim dia As Integer = codModSerie(2).Substring(2, 2)
                Dim anioCompleto As Integer = LoadString(2878) & codModSerie(3).Substring(3)
                Dim fechaAComprobar As Date = New Date(anioCompleto, mes, dia)
                ' A date later than now plus 13 months is rejected. Any parse failure,
                ' out-of-range segment or invalid date is caught and returns False, and an empty
                ' line also returns False.
                Dim fechaCaducidadAdmitida As Date = Date.Now.AddMonths(13)

                If fechaAComprobar > fechaCaducidadAdmitida Then
                    ret = False
                Else
                    ret = True
                End If
            Catch ex As Exception
                ret = False
            End Try
        End If
        Return ret
    End Function

    Private Sub GuardarEstadoPromocion()
        Dim serieServidor As String = ""
        Dim consultaCliente As String = LoadString(2883) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886)
        Dim dtrCliente As DataTableReader = bd.ConsultaBD_DataTableReader(consultaCliente)
        If dtrCliente.Read Then
            If Not IsDBNull(dtrCliente(LoadString(457))) Then
                serieServidor = dtrCliente(LoadString(457))
            End If
        End If
        dtrCliente.Close()
        ' The client code keeps its loaded default unless the column is non-null. Two loaded texts
        ' are removed from it before it is converted with CLng.
        Dim CeCliente As String = LoadString(2254)
        Dim simuladorLinkValue As String = LoadString(3033)
        Dim consultaCE As String = LoadString(3050) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886)
        Dim dtrCE As DataTableReader = bd.ConsultaBD_DataTableReader(consultaCE)
        If dtrCE.Read Then
            If Not IsDBNull(dtrCE(LoadString(3220))) Then
                CeCliente = dtrCE(LoadString(3220))
                CeCliente = CeCliente.Replace(LoadString(3233), "")
                CeCliente = CeCliente.Replace(LoadString(3254), "")

                If IsDBNull(dtrCE(LoadString(3265))) Then
                    simuladorLinkValue = LoadString(3033)
                Else
                    ' A value of 50 keeps the default link text and 100 selects the other one. Any
                    ' other non-null value leaves the earlier choice unchanged.
                    If dtrCE(LoadString(3265)) = 50 Then
                        simuladorLinkValue = LoadString(3033)
                    ElseIf dtrCE(LoadString(3265)) = 100 Then
                        simuladorLinkValue = LoadString(3276)
                    End If
                End If

            End If
        End If
        dtrCE.Close()

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim endPointConf As New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim endPointDir As New EndpointAddress(LoadString(1179))
            Dim servicio = New ChannelFactory(Of ActualizacionesAzure.IService1)(endPointConf, endPointDir)
            Dim proxy As ActualizacionesAzure.IService1 = servicio.CreateChannel()
            If proxy.EstaActivo() Then
                ' CLng throws on a non-numeric client code. That throw happens inside the Try, so
                ' it is swallowed like any service failure.
                proxy.GuardarEstadoPromocion(simuladorLinkValue, serieServidor, CLng(CeCliente))
            End If
            Dim wcfClient = CType(proxy, IClientChannel)
            wcfClient.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Uses the same 50/100 mapping as GuardarEstadoPromocion. Any other value, a null column or no
    ''' row returns "".
    ''' </summary>
    Private Function ObtenerUrlRedireccion() As String
        Dim promoUrl As String = ""
        Dim consultaPromoUrl As String = LoadString(3293) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886)
        Dim dtrPromoUrl As DataTableReader = bd.ConsultaBD_DataTableReader(consultaPromoUrl)
        If dtrPromoUrl.Read Then
            If Not IsDBNull(dtrPromoUrl(LoadString(3265))) Then
                If dtrPromoUrl(LoadString(3265)) = 50 Then
                    promoUrl = LoadString(3033)
                ElseIf dtrPromoUrl(LoadString(3265)) = 100 Then
                    promoUrl = LoadString(3276)
                End If
            End If
        End If
        dtrPromoUrl.Close()
        Return promoUrl
    End Function
    Private Sub AvisarVersionNoValida(ByVal clienteLinkAviso As String, ByVal tipoAviso As String, ByVal fechaIncio As Date, _
                                    ByVal fechaFin As Date, ByVal porcentaje As Double, ByVal version As Long)
        Dim idLicencia As Long = 0
        ' The lookup combines the client link with the disk and path. If a matching row has a
        ' nonzero id, the method writes nothing.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(LoadString(3471) & clienteLinkAviso & LoadString(3631) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886))
        If dtr.Read Then
            idLicencia = dtr(LoadString(3664))
        End If
        dtr.Close()
        If idLicencia = 0 Then
            ' With no existing id, a statement keyed on disk and path is written first, then the
            ' warning with its type and start date. Dates and numbers are embedded as text in the
            ' current culture's format.
            bd.GrabacionBD(LoadString(3681) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886))
            bd.GrabacionBD(LoadString(3835) & clienteLinkAviso & LoadString(3993) & tipoAviso & LoadString(4022) & fechaIncio & LoadString(4027) & DiscoDuroProteger & rutaFicheroProteger & LoadString(1541))
            ' The percentage and the end date with version are written only when tipoAviso differs
            ' from the loaded default type text.
            If Not tipoAviso = LoadString(2504) Then
                bd.GrabacionBD(LoadString(4036) & clienteLinkAviso & LoadString(4180) & porcentaje & LoadString(4027) & DiscoDuroProteger & rutaFicheroProteger & LoadString(1541))
                bd.GrabacionBD(LoadString(4199) & clienteLinkAviso & LoadString(4357) & fechaFin & LoadString(4027) & DiscoDuroProteger & rutaFicheroProteger & LoadString(4384) & version & LoadString(4391))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Two statements run in order: one keyed on disk and path, then one that embeds the
    ''' confirmation code.
    ''' </summary>
    Private Sub GrabarCodigoConfirmacionFactura(ByVal codigoConfirmacionPromocion As Long)
        bd.GrabacionBD(LoadString(4394) & DiscoDuroProteger & rutaFicheroProteger & LoadString(886))
        bd.GrabacionBD(LoadString(4564) & codigoConfirmacionPromocion & LoadString(4730) & DiscoDuroProteger & rutaFicheroProteger & LoadString(1541))
    End Sub
End Class
