''' <summary>
''' Checks and refreshes a viewer licence against a remote WCF service and keeps the results in
''' local database tables. The constructor stores the connection and the disk, process and program
''' keys, then runs comprueba. When the machine is online and the connection string contains none of
''' three excluded fragments, comprueba calls ActualizaLic if a VisorVars row exists for disco &amp;
''' proc_azure, and ActualizaDemo if not. Both read the stored licence through
''' LicenciaActualVisorAzure, send it to the service, set _activado and write any reply back to
''' LicenciasVisorAzure. Every service call builds its own HTTPS channel with TLS 1.2 and catches
''' every exception.
''' </summary>
Public Class CompruebaAzVisor
    ''' <summary>
    ''' Starts False and becomes True only in ActualizaLic or ActualizaDemo, once the service's
    ''' update call has returned without throwing.
    ''' </summary>
    Dim _activado As Boolean = False
    Dim obj_BD As ConexionNet
    Public DescuentoAz As Double = 0

#Disable Warning IDE0044 ' Agregar modificador 'readonly
    Dim emp As String = ""
#Enable Warning IDE0044 ' Agregar modificador 'readonly
    ''' <summary>
    ''' Most queries key their rows by the concatenation disco &amp; proc_azure, but a few use disco
    ''' &amp; PROC instead. The two keys address the same rows only when PROC equals proc_azure.
    ''' </summary>
    Dim disco As String = ""
    Dim PROC As String = ""
    Dim proc_azure As String = ""

    ''' <summary>
    ''' Stays -1 until the constructor runs. It is then sent to the service for prices and passed on
    ''' as codProg to the licence and demo updates.
    ''' </summary>
    Dim cod_programa As Int32 = -1
    Dim cve_licencia_Visor_Azure As String

    ''' <summary>
    ''' Every field that comprueba uses to build SQL must be assigned before the call at the end.
    ''' Creating an instance therefore already performs a ping, database reads and possibly service
    ''' calls, and can block for that long.
    ''' </summary>
    Public Sub New(bd As ConexionNet, _disco As String, _proc As String, _procAzure As String, _codProg As Int32)
        obj_BD = bd
        disco = _disco
        PROC = _proc
        proc_azure = _procAzure

        cod_programa = _codProg

        emp = "EmpresaEjemplo"
        cve_licencia_Visor_Azure = cve_licencia_Visor_Azure

        comprueba()
    End Sub

    ''' <summary>
    ''' Does nothing unless the ping succeeds and the lowercased connection string matches none of
    ''' the three fragments, so case does not matter in that comparison. VB's And evaluates every
    ''' operand, so all three Contains checks run even when the machine is offline.
    ''' </summary>
    Private Sub comprueba()
        If TieneConexionAInternet() And Not LCase(obj_BD._conexion.ConnectionString).Contains("prosegur") And Not LCase(obj_BD._conexion.ConnectionString).Contains("fg261218") And Not LCase(obj_BD._conexion.ConnectionString).Contains("172.17.25.26") Then

            Dim CR As String = ""
            Dim FR As String = ""
            Dim UR As String = ""
            ' The current time is passed through as licRenovacion. prioridad is fixed at 1.
            Dim licR As DateTime = DateTime.Now
            Dim ti_visor_Azure As Long = 0
            Dim CDR As String = ""
            Dim FDR As String = ""
            Dim UDR As String = ""
            Dim ti_demo_Azure As Long = 0
            Dim CR_L As String = ""

            Dim index As Integer = 1
            Dim sql As String = ""
            Dim _sqlReader As DataTableReader

            Dim prioridad As Integer = index

            Dim Comprueba_Last_Except As Boolean = True
            Comprueba_Last_Except = True
            If Comprueba_Last_Except Then

                ' Only whether a row exists matters here, not what it contains. For example, with
                ' disco "C1" and proc_azure "AZ" the filter is disco='C1AZ': a row leads to the
                ' licence path and no row leads to the demo path.
                sql = "SELECT * FROM VisorVars WHERE disco='" & disco & proc_azure & "'"
                _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)

                If _sqlReader.Read Then
                    ActualizaLic(prioridad, licR, cod_programa)
                Else
                    ActualizaDemo(prioridad, licR, cod_programa)
                End If
            Else
                _activado = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when a first row exists and its value equals "I". Any other value returns
    ''' False.
    ''' </summary>
    Public Function TieneActivadoTicketbai() As Boolean
        Dim activado As Boolean = False
        Dim sql As String = "SELECT PedirFacturaS_N FROM Parametros_Globales with (nolock)"
        Dim sqlRead As DataTableReader
        sqlRead = obj_BD.ConsultaBD_DataTableReader(sql)
        If sqlRead.Read Then
            If sqlRead("valor") = "I" Then
                activado = True
            Else
                activado = False
            End If
        Else
            activado = False
            ' With no row present, a default 'I' row is inserted. This call still returns False,
            ' but a later call will find the row.
            obj_BD.GrabacionBD("INSERT INTO Parametros_Globales (PedirFacturaS_N) VALUES  ('I')")
        End If
        sqlRead.Close()
        Return activado


    End Function
    ''' <summary>
    ''' Fetches the basic and complete prices from the service and writes them into every row of
    ''' licencias_Visor_Azure, because the updates have no WHERE clause. If EstaActivo returns
    ''' False, nothing is fetched or written, but the channel is still closed.
    ''' </summary>
    Public Sub ObtenerPrecios()
        Dim precio As Double = 0
        Try
            ' SecurityProtocol is process-wide, so this setting affects every later
            ' ServicePointManager connection, not just this one.
            System.Net.ServicePointManager.SecurityProtocol =
                            System.Net.SecurityProtocolType.Tls12
            'Creamos el binding
            Dim binding As New System.ServiceModel.BasicHttpBinding(System.ServiceModel.BasicHttpSecurityMode.Transport)
            'Creamos el EnpointAddress
            Dim endpoint As New System.ServiceModel.EndpointAddress("https://consumo.example/Service1.svc")
            'Creamos la factoria.
            Dim factory As New System.ServiceModel.ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(binding, endpoint)
            Dim canal As FacturacionElectronicaPV.ActualizacionesAzure.IService1 = factory.CreateChannel()
            If (canal.EstaActivo()) Then

                'obtenemos el precio_basico
                precio = canal.ObtenerPrecioBasico(cod_programa)
                obj_BD.GrabacionBD("UPDATE licencias_Visor_Azure SET precio_ccaa=precio_spain")
                ' The Double is turned into text with the current culture. Under a comma-decimal
                ' culture, 12.5 is written as '12,5'.
                obj_BD.GrabacionBD("UPDATE licencias_Visor_Azure SET precio_basico='" & precio & "'")

                'obtenemos el precio_completo
                precio = canal.ObtenerPrecioCompleto(cod_programa)
                ' This runs before precio_completo is overwritten, so precio_completo_ccaa keeps
                ' the complete price from before this call.
                obj_BD.GrabacionBD("UPDATE licencias_Visor_Azure SET precio_completo_ccaa=precio_completo")
                obj_BD.GrabacionBD("UPDATE licencias_Visor_Azure SET precio_completo='" & precio & "'")


            End If

            ' The proxy returned by CreateChannel also implements IClientChannel, which is how
            ' Close is reached. If an earlier call throws, the Catch skips this Close.
            Dim cc1 As System.ServiceModel.IClientChannel = canal
            cc1.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Uses the disco &amp; PROC key. Returns 0 when no row exists or tiempo_demo is NULL.
    ''' </summary>
    Friend Function Obtener_ti_visor_Azure() As Long
        Dim ti_visor_Azure As Long = 0
        Dim sql As String = "SELECT tiempo_demo FROM VisorVars WHERE disco='" & disco & PROC & "'"
        Dim _sqlReader As DataTableReader
        _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)

        If _sqlReader.Read Then
            If Not IsDBNull(_sqlReader("tiempo_demo")) Then
                ti_visor_Azure = _sqlReader("tiempo_demo")
            End If
        End If
        _sqlReader.Close()
        Return ti_visor_Azure
    End Function
    ''' <summary>
    ''' Splits a code into three dash-separated parts by its length. "ABC" gives "A-B-C". "ABCD"
    ''' gives "A-BC-D", or "AB-C-D" when Principal.tipo_programa is "_FT". "ABCDEF" gives "AB-CD-F",
    ''' dropping the characters between index 4 and the last one. Fewer than three characters gives
    ''' "".
    ''' </summary>
    Private Function cortar_ccaa(ccaa As String) As String
        Dim res As String = ""
        If ccaa.Length = 3 Then
            res = ccaa.Substring(0, 1) & "-" & ccaa.Substring(1, 1) & "-" & ccaa.Substring(ccaa.Length - 1, 1)
        ElseIf ccaa.Length = 4 Then
            res = ccaa.Substring(0, 1) & "-" & ccaa.Substring(1, 2) & "-" & ccaa.Substring(ccaa.Length - 1, 1)
            If Principal.tipo_programa = "_FT" Then
                res = ccaa.Substring(0, 2) & "-" & ccaa.Substring(2, 1) & "-" & ccaa.Substring(ccaa.Length - 1, 1)
            End If

        Else
            If ccaa.Length > 4 Then
                res = ccaa.Substring(0, 2) & "-" & ccaa.Substring(2, 2) & "-" & ccaa.Substring(ccaa.Length - 1, 1)
            End If
        End If
        Return res
    End Function
    ''' <summary>
    ''' Re-reads the stored non-demo licence and sends it to ActualizarLicenciaVisor with both keys,
    ''' codProg and the current time. ti_demo_azure and experiencia go out as -1.
    ''' </summary>
    Friend Sub ActualizaLic(prioridad As Integer, licRenovacion As DateTime, codProg As Int32)
        Dim canal As FacturacionElectronicaPV.ActualizacionesAzure.IService1
        Dim cc1 As System.ServiceModel.IClientChannel
        Dim es_ok As Boolean = True
        Dim licTemp As String = LicenciaActualVisorAzure(False)
        If Trim(licTemp).Length = 0 Then
            licTemp = LicenciaActualVisorAzure(True)
        End If
        If es_ok Then
            Try
                System.Net.ServicePointManager.SecurityProtocol =
                            System.Net.SecurityProtocolType.Tls12
                'Creamos el binding
                Dim binding As New System.ServiceModel.BasicHttpBinding(System.ServiceModel.BasicHttpSecurityMode.Transport)
                'Creamos el EnpointAddress
                Dim endpoint As New System.ServiceModel.EndpointAddress("https://consumo.example/Service1.svc")
                'Creamos la factoria.
                Dim factory As New System.ServiceModel.ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(binding, endpoint)
                canal = factory.CreateChannel()
                If (canal.EstaActivo()) Then
                    Dim temp As String = LicenciaActualVisorAzure(False)

                    Dim licseg As String = temp

                    Dim demo_Fin As DateTime = licRenovacion
                    Dim prio As Integer = prioridad
                    Dim temp_visor As Double = 0
                    Dim ti_demo_azure As Long = -1
                    Dim experiencia As Integer = -1
                    Dim ccaa_empref As String = "0"
                    Dim fechaPT As DateTime = New DateTime(1900, 1, 1)
                    Dim fechaINTF As DateTime = New DateTime(1900, 1, 1)
                    Dim ccaaLICSeg As String = ""

                    Dim aux_coste_prov As Double = 0
                    Dim aux_tabla_licencia As Long = 0
                    Dim aux_ti_demo As Long = 0



                    Dim CRara As String = ""
                    ' The reply replaces CRara. An empty reply leaves the local table unchanged.
                    CRara = canal.ActualizarLicenciaVisor(temp, disco, proc_azure, codProg, CRara, ti_demo_azure, experiencia, DateTime.Now)
                    ' This is set after the call returns, whatever the reply contains.
                    _activado = True
                    If CRara.Length > 0 Then
                        ' Quotes are doubled so the reply fits inside the SQL literal (O'K becomes
                        ' O''K). The row written is keyed by disco & PROC, while the licence that
                        ' was sent came from the disco & proc_azure row.
                        obj_BD.Update_BD_Local("LicenciasVisorAzure", "licencia_renovacion='" & Replace(CRara, "'", "''") & "'", "", False,
                                           "disco='" & disco & PROC & "'", False, "", "", "", -1L)
                    End If


                End If
                ' This line is reached only when nothing above threw; otherwise the Catch skips
                ' the Close.
                cc1 = canal
                cc1.Close()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Follows the same flow as ActualizaLic, but sends the demo row's value (licencia='demo_pv_')
    ''' to ActualizarDemoVisor. It also reads VisorVars through ObtenerIdPromocion before the call.
    ''' </summary>
    Friend Sub ActualizaDemo(prioridad As Integer, licRenovacion As DateTime, codProg As Int32)
        Dim canal As FacturacionElectronicaPV.ActualizacionesAzure.IService1
        Dim cc1 As System.ServiceModel.IClientChannel
        Dim es_ok As Boolean = True
        Dim licTemp As String = LicenciaActualVisorAzure(False)
        If Trim(licTemp).Length = 0 Then
            licTemp = LicenciaActualVisorAzure(True)
        End If
        If es_ok Then
            Try
                System.Net.ServicePointManager.SecurityProtocol =
                            System.Net.SecurityProtocolType.Tls12
                'Creamos el binding
                Dim binding As New System.ServiceModel.BasicHttpBinding(System.ServiceModel.BasicHttpSecurityMode.Transport)
                'Creamos el EnpointAddress
                Dim endpoint As New System.ServiceModel.EndpointAddress("https://consumo.example/Service1.svc")
                'Creamos la factoria.
                Dim factory As New System.ServiceModel.ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(binding, endpoint)
                canal = factory.CreateChannel()
                If (canal.EstaActivo()) Then
                    ' Gives an empty string when no demo row exists or its value is NULL, and that
                    ' empty value is still sent.
                    Dim LicDemoseg As String = LicenciaActualVisorAzure(True)

                    Dim licseg As String = LicDemoseg

                    Dim demo_Fin As DateTime = licRenovacion
                    Dim prio As Integer = prioridad
                    Dim temp_visor As Double = 0
                    Dim ti_demo_azure As Long = -1
                    Dim experiencia As Integer = -1
                    Dim ccaa_empref As String = "0"
                    Dim fechaPT As DateTime = New DateTime(1900, 1, 1)
                    Dim fechaINTF As DateTime = New DateTime(1900, 1, 1)
                    Dim ccaaLICSeg As String = ""

                    Dim aux_coste_prov As Double = 0
                    Dim aux_tabla_licencia As Long = 0
                    Dim idPromocion As String = ObtenerIdPromocion()
                    Dim aux_ti_demo As Long = 0



                    Dim CRara As String = ""
                    CRara = canal.ActualizarDemoVisor(LicDemoseg, disco, proc_azure, codProg, CRara, ti_demo_azure, experiencia, DateTime.Now)
                    ' As in ActualizaLic, this is set whatever the reply contains.
                    _activado = True
                    If CRara.Length > 0 Then
                        obj_BD.Update_BD_Local("LicenciasVisorAzure", "licencia_renovacion='" & Replace(CRara, "'", "''") & "'", "", False,
                                           "disco='" & disco & PROC & "'", False, "", "", "", -1L)
                    End If


                End If
                cc1 = canal
                cc1.Close()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Returns the third character of the second dash-separated segment, so "X-ABC-Y" gives "C".
    ''' With fewer than two segments, or a second segment shorter than three characters, the
    ''' exception is caught and the default "P" is returned.
    ''' </summary>
    Private Function _get_exp_lic(exp As String) As String
        Dim res As String = "P"
        Try
            Dim cad() As String = exp.Split("-")
            Dim localidad As String = cad(1)
            Dim subtipo As String = localidad.Substring(2, 1)
            res = subtipo
        Catch ex As Exception

        End Try

        Return res
    End Function
    ''' <summary>
    ''' Asks the service for the licence that matches a temporary licence, without checking
    ''' EstaActivo first. An empty result means either no licence or a failed call, because any
    ''' exception yields "".
    ''' </summary>
    Private Function ObtenerLic(licS As String, procT As Int32) As String
        Dim res As String = ""
        Try
            System.Net.ServicePointManager.SecurityProtocol =
                        System.Net.SecurityProtocolType.Tls12
            'Creamos el binding
            Dim binding As New System.ServiceModel.BasicHttpBinding(System.ServiceModel.BasicHttpSecurityMode.Transport)
            'Creamos el EnpointAddress
            Dim endpoint As New System.ServiceModel.EndpointAddress("https://consumo.example/Service1.svc")
            'Creamos la factoria.
            Dim factory As New System.ServiceModel.ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(binding, endpoint)
            Dim canal As FacturacionElectronicaPV.ActualizacionesAzure.IService1 = factory.CreateChannel()
            res = canal.ObtenerLicencia_X_LicenciaTemporal(licS, procT)

            Dim cc As System.ServiceModel.IClientChannel = canal
            cc.Close()
        Catch ex As Exception
            res = ""
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Returns True when the date stored in valor is less than 30 days before now, and future dates
    ''' count too because their difference is negative. For example, 10 days ago gives True and 45
    ''' days ago gives False. No row gives False, and a value that CDate cannot parse throws to the
    ''' caller.
    ''' </summary>
    Private Function _licExpirada() As Boolean
        Dim res As Boolean = False
        Dim sql As String = "SELECT valor FROM VisorVars WHERE disco='" & disco & proc_azure & "'"
        Dim _sqlReader As DataTableReader
        _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)

        If _sqlReader.Read Then
            Dim fecha As Date = CDate(_sqlReader("valor"))
            If DateDiff(DateInterval.Day, fecha, Date.Now) < 30 Then
                res = True
            End If
        End If
        _sqlReader.Close()
        Return res
    End Function

    ''' <summary>
    ''' bIsDemo picks either the demo row or any other licence row for the key. Only the first row
    ''' read is used. A missing row or a NULL valor gives "".
    ''' </summary>
    Friend Function LicenciaActualVisorAzure(bIsDemo As Boolean) As String
        Dim licActual As String = ""
        Dim sql As String = "SELECT * FROM LicenciasVisorAzure WHERE " & IIf(bIsDemo, "licencia='demo_pv_'", "licencia<>'demo_pv_'") & " AND disco='" & disco & proc_azure & "'"

        Dim _sqlReader As DataTableReader
        _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)
        If _sqlReader.Read Then
            licActual = IIf(IsDBNull(_sqlReader("valor")), "", _sqlReader("valor"))
        End If
        _sqlReader.Close()
        Return licActual
    End Function

    ''' <summary>
    ''' Counts as online only when a network is reported available and a fixed address answers a
    ''' ping within 1000 ms. On Error Resume Next keeps any error from reaching the caller.
    ''' </summary>
    Public Function TieneConexionAInternet() As Boolean
        Dim activado As Boolean = False
        On Error Resume Next

        If My.Computer.Network.IsAvailable Then
            If My.Computer.Network.Ping("8.8.8.8", 1000) Then
                activado = True
            End If
        End If
        On Error GoTo 0
        Return activado

    End Function

    ''' <summary>
    ''' Builds a date from the licence segments. The month is taken from index 3 of the first
    ''' segment, the day from two characters at index 2 of the third, and the year from "80" joined
    ''' to the fourth segment from index 3. For example, "X0107-A-AB15-ABC25" gives day 15, month 7
    ''' and year 8025, which is more than 13 months ahead, so the result is False. An empty,
    ''' malformed or invalid date also gives False.
    ''' </summary>
    Private Function ComprobarFechagConVisor(licencia As String) As Boolean
        Dim activado As Boolean = False
        If licencia.Length > 0 Then
            Try
                Dim parte() As String = licencia.Split("-")
                Dim codigo As Integer = CInt(parte(0).Substring(1, 2))
                Dim mes As Integer = CInt(parte(0).Substring(3))
                Dim dia As Integer = CInt(parte(2).Substring(2, 2))
                Dim anno As Integer = CInt("80" & parte(3).Substring(3))
                Dim fecha As New Date(anno, mes, dia)
                If fecha > Date.Now.AddMonths(13) Then
                    activado = False
                Else
                    activado = True
                End If
            Catch ex As Exception
                activado = False
            End Try
        End If
        Return activado

    End Function

    ''' <summary>
    ''' Gathers the promotion date, price and id for the key, normalises them and sends them to
    ''' GuardarEstadoPromocion. The price stays "0" when NULL, and the id is examined only when the
    ''' price is not NULL.
    ''' </summary>
    Private Sub ObtenerFechaUltimaPromocion()
        Dim fecha As String = ""
        Dim sql As String = "SELECT fecha_promocion AS valor FROM VisorVars WHERE disco='" & disco & proc_azure & "'"

        Dim _sqlReader As DataTableReader
        _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)
        If _sqlReader.Read Then
            If Not IsDBNull(_sqlReader("valor")) Then
                fecha = _sqlReader("valor")
            End If

        End If
        _sqlReader.Close()
        Dim precio As String = "0"
        Dim idPromocion As String = "-1"
        sql = "SELECT precio, id FROM VisorVars WHERE disco='" & disco & proc_azure & "'"
        _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)
        If _sqlReader.Read Then
            If Not IsDBNull(_sqlReader("precio")) Then
                precio = _sqlReader("precio")
                ' Strips the euro sign and the "+ iva" superscript markup, so "12 €" becomes "12 "
                ' before conversion.
                precio = precio.Replace("€", "")
                precio = precio.Replace("<sup>+ iva</sup>", "")
                If IsDBNull(_sqlReader("id")) Then
                    idPromocion = "-1"
                Else
                    ' Maps an id of 50 to "-1" and 100 to "1". Any other id keeps the default
                    ' "-1".
                    If _sqlReader("id") = 50 Then
                        idPromocion = "-1"
                    Else
                        If _sqlReader("id") = 100 Then
                            idPromocion = "1"
                        End If
                    End If
                End If
            End If

        End If
        _sqlReader.Close()


        Try
            System.Net.ServicePointManager.SecurityProtocol =
                        System.Net.SecurityProtocolType.Tls12
            'Creamos el binding
            Dim binding As New System.ServiceModel.BasicHttpBinding(System.ServiceModel.BasicHttpSecurityMode.Transport)
            'Creamos el EnpointAddress
            Dim endpoint As New System.ServiceModel.EndpointAddress("https://consumo.example/Service1.svc")
            'Creamos la factoria.
            Dim factory As New System.ServiceModel.ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(binding, endpoint)
            Dim canal As FacturacionElectronicaPV.ActualizacionesAzure.IService1 = factory.CreateChannel()
            If (canal.EstaActivo()) Then
                ' CLng rounds away decimals. Price text that is not numeric throws here, and the
                ' Catch below absorbs it, so nothing is sent.
                canal.GuardarEstadoPromocion(idPromocion, fecha, CLng(precio))

            End If

            Dim cc1 As System.ServiceModel.IClientChannel = canal
            cc1.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same 50/100 mapping, but returns "" rather than "-1" for a missing row, a NULL id
    ''' or any other id.
    ''' </summary>
    Private Function ObtenerIdPromocion() As String
        Dim idPromocion As String = ""
        Dim sql As String = "SELECT id FROM VisorVars WHERE disco='" & disco & proc_azure & "'"

        Dim _sqlReader As DataTableReader
        _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)
        If _sqlReader.Read Then
            If Not IsDBNull(_sqlReader("id")) Then
                If _sqlReader("id") = 50 Then
                    idPromocion = "-1"
                Else
                    If _sqlReader("id") = 100 Then
                        idPromocion = "1"
                    End If
                End If
            End If


        End If
        _sqlReader.Close()
        Return idPromocion
    End Function

    ''' <summary>
    ''' Looks for a row whose valor contains cadEstado. Only quotes are escaped, so % or _ inside
    ''' cadEstado act as LIKE wildcards. When a match is found, its fecha_de_creacion becomes the id
    ''' and nothing at all is written.
    ''' </summary>
    Private Sub UpdateEstado(cadEstado As String, localidadW As String, fechaEstado As DateTime, fechaUltPromo As DateTime, precio As Double, contador As Long)
        Dim idEstado As Long = 0

        Dim sql As String = "SELECT * FROM ti_visorAzure_Vars WHERE valor like '%" & Replace(cadEstado, "'", "''") & "%' AND disco='" & disco & proc_azure & "'"
        Dim _sqlReader As DataTableReader
        _sqlReader = obj_BD.ConsultaBD_DataTableReader(sql)
        If _sqlReader.Read Then
            idEstado = CLng(_sqlReader("fecha_de_creacion"))
        End If
        _sqlReader.Close()


        If idEstado = 0 Then
            ' Runs only when no match was found. It inserts a row whose valor is the key, and the
            ' updates that follow target rows by the disco column.
            obj_BD.GrabacionBD("INSERT INTO ti_visorAzure_Vars (valor) SELECT '" & disco & proc_azure & "'")
            ' valor_2 combines the locality and the date as text in the current culture, for
            ' example "M; " followed by the date.
            obj_BD.GrabacionBD("UPDATE ti_visorAzure_Vars SET valor='" & Replace(cadEstado, "'", "''") & "', valor_2='" & Replace(localidadW, "'", "''") & "; " & fechaEstado & "' WHERE disco='" & disco & proc_azure & "'")
            ' "P" is also what _get_exp_lic returns by default. For any other locality, the price
            ' is stored, and the promotion date is stored only on rows whose contador matches.
            If localidadW <> "P" Then
                obj_BD.GrabacionBD("UPDATE ti_visorAzure_Vars SET valor='" & Replace(cadEstado, "'", "''") & "', precio_promo='" & precio & "' WHERE disco='" & disco & proc_azure & "'")
                obj_BD.GrabacionBD("UPDATE ti_visorAzure_Vars SET valor='" & Replace(cadEstado, "'", "''") & "', fecha_promo='" & fechaUltPromo & "' WHERE disco='" & disco & proc_azure & "' AND contador='" & contador & "'")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each call inserts a new row and then sets valor_2 on every row with that valor. Calling with
    ''' 3 and then 5 leaves two rows, both holding '5'.
    ''' </summary>
    Private Sub UpdateContador(contador As Long)
        obj_BD.GrabacionBD("INSERT INTO ti_demovisorAzure_Vars (valor) SELECT '" & disco & proc_azure & "'")
        obj_BD.GrabacionBD("UPDATE ti_demovisorAzure_Vars SET valor_2='" & contador & "' WHERE valor='" & disco & proc_azure & "'")
    End Sub
End Class
