Imports System.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Net
Imports System.Net.Sockets
Imports System.ServiceModel
Imports FacturacionElectronicaPV.ActualizacionesAzure

''' <summary>
''' Checks this installation's licence and mode against local tables and a remote SOAP service. The
''' constructor fixes the mode and runs the check at once, so creating an instance runs database
''' queries and, when online, network calls. Each remote call opens a channel with ChannelFactory
''' over BasicHttpBinding in Transport mode, goes ahead only when EstaActivo is True, closes the
''' channel and discards any exception. A failed call therefore leaves local data as it was up to
''' the failing step. The SQL texts come from LlaveSecApp and are completed by concatenation with
''' disco, proc or procAzure.
''' </summary>
Public Class CompruebaAz
    Public DescuentoAz As Double = 0
    ''' <summary>
    ''' The order matters: bd_Conexion must be set before TieneActivadoVeriFactu queries it, and
    ''' Verifactu must be set before ComprobarCaducidadLicenciaAZ branches on it. Exceptions from
    ''' the local queries are not caught here and escape the constructor.
    ''' </summary>
    Public Sub New(ByVal bd As ConexionNet, ByVal _disco As String, ByVal _proc As String, ByVal _procAzure As String, ByVal _codProg As Integer)
        bd_Conexion = bd
        disco = _disco
        proc = _proc
        procAzure = _procAzure
        codProg = _codProg
        ' ClavePriv starts with one fixed value, and the VeriFactu branch below replaces it with
        ' another.
        ClavePriv = LlaveSecApp(4737)
        ClaveRemota = ClaveRemota
        ' The VeriFactu mode is read once here and kept in Verifactu for the object's lifetime.
        ' TieneActivadoTicketbai, by contrast, queries the database afresh each time it is called.
        If TieneActivadoVeriFactu(True) Then
            Verifactu = True
            ClavePriv = LlaveSecApp(4756)
        End If
        ComprobarCaducidadLicenciaAZ()
    End Sub
    Private bd_Conexion As ConexionNet
    ''' <summary>
    ''' Set True by AbonoActivoEnAzure and AbonoCaducadoAzure once the service reports EstaActivo.
    ''' </summary>
    Private habilitadoEnAzure As Boolean = False
    Private codProg As Integer = -1
    Private ClavePriv As String = ""
    Private disco As String = ""
    Private proc As String = ""
    ''' <summary>
    ''' procAzure completes the licence and subscription reads, while proc completes the code query
    ''' and the condition of the reply update.
    ''' </summary>
    Private procAzure As String = ""
    Private ClaveRemota As String
    Private Verifactu As Boolean = False
    ''' <summary>
    ''' Only the first row counts: the mode is active when the checked column equals the expected
    ''' text.
    ''' </summary>
    Public Function TieneActivadoVeriFactu(Optional ByVal comprobarFecha As Boolean = False) As Boolean
        Dim Activado As Boolean = False
        Dim dtrLic As DataTableReader
        dtrLic = bd_Conexion.ConsultaBD_DataTableReader(LlaveSecApp(321))
        If dtrLic.Read Then
            If dtrLic(LlaveSecApp(457)) = LlaveSecApp(468) Then
                Activado = True
            Else
                Activado = False
            End If
        Else
            Activado = False
            ' With no row, the fixed write statement runs before False is returned, and its
            ' outcome is not checked.
            bd_Conexion.GrabacionBD(LlaveSecApp(473))
        End If
        dtrLic.Close()
        Return Activado
    End Function
    Private Sub ComprobarCaducidadLicenciaAZ()
        ' And, not AndAlso, is used, so all three Contains checks run even after a false operand.
        ' The check goes ahead only when the ping succeeds and the lowercased connection string
        ' contains none of the three fragments. A fragment with upper-case letters can therefore
        ' never match.
        If TieneConexionAInternet() And Not LCase(bd_Conexion._conexion.ConnectionString).Contains(LlaveSecApp(627)) And
            Not LCase(bd_Conexion._conexion.ConnectionString).Contains(LlaveSecApp(636)) And
            Not LCase(bd_Conexion._conexion.ConnectionString).Contains(LlaveSecApp(691)) Then
            '---- Licencia por cliente ---
            Dim _LicCast As String = ""
            Dim _LicStr As String = ""
            Dim _LicDeco As String = ""
            Dim _Fecha As Date = Date.Now
            Dim _LicEnc As Long = 0
            Dim _LicAuth As String = ""
            Dim _LicClien As String = ""
            Dim _Numser As String = ""
            Dim _CifClient As Long = 0
            Dim _CifClienteStr As String = ""
            '---- Licencia por cliente ---
            Dim _NumeroMaquina As Integer = 1
            Dim SqlTexto As String = ""
            Dim dtrPrecio As DataTableReader
            Dim descarga As Boolean
            descarga = True

            If descarga = True Then
                ' The licence update is sent only in TicketBAI or VeriFactu mode. ObtenerPrecios
                ' below runs in every mode once the outer conditions hold.
                If (TieneActivadoTicketbai() Or Verifactu) Then
                    ' A row for this disco and procAzure selects the active path, and no row
                    ' selects the expired path. Both paths receive machine number 1, the current
                    ' time and codProg.
                    SqlTexto = LlaveSecApp(740) & disco & procAzure & LlaveSecApp(886)
                    dtrPrecio = bd_Conexion.ConsultaBD_DataTableReader(SqlTexto)
                    If dtrPrecio.Read Then
                        AbonoActivoEnAzure(_NumeroMaquina, _Fecha, codProg)
                    Else
                        AbonoCaducadoAzure(_NumeroMaquina, _Fecha, codProg)
                    End If
                End If
                ObtenerPrecios()
            Else
                habilitadoEnAzure = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same pattern as TieneActivadoVeriFactu, with its own query and its own fallback
    ''' write statement when no row exists.
    ''' </summary>
    Public Function TieneActivadoTicketbai() As Boolean
        Dim Activado As Boolean = False
        Dim dtrLic As DataTableReader
        dtrLic = bd_Conexion.ConsultaBD_DataTableReader(LlaveSecApp(889))
        If dtrLic.Read Then
            If dtrLic(LlaveSecApp(457)) = LlaveSecApp(468) Then
                Activado = True
            Else
                Activado = False
            End If
        Else
            Activado = False
            bd_Conexion.GrabacionBD(LlaveSecApp(1025))
        End If
        dtrLic.Close()
        Return Activado
    End Function
    ''' <summary>
    ''' Refreshes three stored prices for codProg from the service: basic, complete and VeriFactu.
    ''' For each price it runs a fixed statement, then one with the price spliced in. Nothing is
    ''' written when EstaActivo is False.
    ''' </summary>
    Public Sub ObtenerPrecios()
        Dim Precio As Double = 0
        Try
            ' ServicePointManager.SecurityProtocol is process-wide, so this setting applies to
            ' every later connection the process opens, not only to this call.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            ' Transport security requires the endpoint address to use https, and WCF rejects an
            ' http address with this binding.
            Dim bind = New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim ep = New EndpointAddress(LlaveSecApp(1179))
            Dim cf = New ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(bind, ep)
            Dim iProxy = cf.CreateChannel()

            Dim activo As Boolean = iProxy.EstaActivo()
            If activo Then
                Precio = iProxy.ObtenerPrecioBasico(codProg)
                bd_Conexion.GrabacionBD(LlaveSecApp(1282))
                ' CStr formats with the current culture, so a price of 12.5 is written as 12,5
                ' where the comma is the decimal separator.
                bd_Conexion.GrabacionBD(LlaveSecApp(1403) & CStr(Precio) & LlaveSecApp(1541))
                ' If a later service call fails, the prices already written stay in place, so the
                ' three prices can come from partly completed runs.
                Precio = iProxy.ObtenerPrecioCompleto(codProg)
                bd_Conexion.GrabacionBD(LlaveSecApp(1546))
                bd_Conexion.GrabacionBD(LlaveSecApp(1671) & CStr(Precio) & LlaveSecApp(1541))
                Precio = iProxy.ObtenerPrecioVerifactu(codProg)
                bd_Conexion.GrabacionBD(LlaveSecApp(1813))
                bd_Conexion.GrabacionBD(LlaveSecApp(1940) & CStr(Precio) & LlaveSecApp(1541))
            End If

            ' The proxy returned by CreateChannel also implements IClientChannel, which is how it
            ' is closed. An exception earlier in the Try skips this Close.
            Dim clientChannel = CType(iProxy, System.ServiceModel.IClientChannel)
            clientChannel.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns 0 when the query gives no row or the column is null, so those cases cannot be told
    ''' apart from a stored 0.
    ''' </summary>
    Friend Function ObtenerCodigo() As Long
        Dim codigo As Long = 0
        Dim sql As String = LlaveSecApp(2084) & disco & proc & LlaveSecApp(886)
        Dim dtr As DataTableReader = bd_Conexion.ConsultaBD_DataTableReader(sql)

        If dtr.Read Then
            If Not IsDBNull(dtr(LlaveSecApp(2207))) Then codigo = dtr(LlaveSecApp(2207))
        End If

        dtr.Close()
        Return codigo
    End Function

    ''' <summary>
    ''' Splits the text into three parts joined by the separator text from LlaveSecApp, and the last
    ''' part is always the final character. For "ABCDEF" the parts are "AB", "CD" and "F", so "E" is
    ''' dropped, while "ABCDE" keeps every character. Texts shorter than 3 characters return "".
    ''' </summary>
    Private Function ConvertirTextoLicenciaBasica(ByVal textolicencia_ As String) As String
        Dim respuesta As String = ""
        If textolicencia_.Length = 3 Then
            respuesta = textolicencia_.Substring(0, 1) + LlaveSecApp(2222) +
                      textolicencia_.Substring(1, 1) + LlaveSecApp(2222) +
                      textolicencia_.Substring(textolicencia_.Length - 1, 1)
        ElseIf textolicencia_.Length = 4 Then
            ' Length 4 splits 1-2-1, so "ABCD" gives "A", "BC" and "D". The check below changes
            ' this to 2-1-1 ("AB", "C", "D") for one program type.
            respuesta = textolicencia_.Substring(0, 1) + LlaveSecApp(2222) +
                      textolicencia_.Substring(1, 2) + LlaveSecApp(2222) +
                      textolicencia_.Substring(textolicencia_.Length - 1, 1)
            If Principal.tipo_programa = LlaveSecApp(2225) Then
                respuesta = textolicencia_.Substring(0, 2) + LlaveSecApp(2222) +
                      textolicencia_.Substring(2, 1) + LlaveSecApp(2222) +
                      textolicencia_.Substring(textolicencia_.Length - 1, 1)
            End If
        ElseIf textolicencia_.Length > 4 Then
            respuesta = textolicencia_.Substring(0, 2) + LlaveSecApp(2222) +
                      textolicencia_.Substring(2, 2) + LlaveSecApp(2222) +
                      textolicencia_.Substring(textolicencia_.Length - 1, 1)
        End If
        Return respuesta

    End Function
    ''' <summary>
    ''' Reports the licence name to the service when the local subscription row exists. In VeriFactu
    ''' mode the call is sent only if IsThereCodigo finds a row, while the TicketBAI update is
    ''' always sent. A non-empty reply is stored locally in a field that depends on the mode.
    ''' </summary>
    Friend Sub AbonoActivoEnAzure(ByVal num As Integer, ByVal fecha_abono As Date, ByVal cod_programa As Integer)
        Dim descargar As Boolean = True

        Dim Nombre As String = ObtenerNombre(False)
        If Trim(Nombre).Length = 0 Then
            Nombre = ObtenerNombre(True)
        End If
        If descargar Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim bind = New BasicHttpBinding(BasicHttpSecurityMode.Transport)
                Dim ep = New EndpointAddress(LlaveSecApp(1179))
                Dim cf = New ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(bind, ep)
                Dim iProxy = cf.CreateChannel()

                Dim activo As Boolean = iProxy.EstaActivo()
                If activo Then
                    'mandar numero de licencia
                    Dim licObt As String = ObtenerNombre(False)
                    Dim _NumSerAnyDesk As String = licObt
                    Dim FechaAbono As Date = fecha_abono
                    Dim NumMaquina As Integer = num
                    Dim PrecioAbono As Double = 0
                    Dim codigo As Long = -1
                    Dim num2 As Integer = -1
                    Dim ServerName As String = LlaveSecApp(2254)
                    Dim CreatedDate As Date = New Date(1900, 1, 1)
                    Dim ModifiedDate As Date = New Date(1900, 1, 1)
                    Dim AnyDeskId As String = ""
                    Dim Price As Double = 0
                    Dim ID As Long = 0
                    Dim errorid As Long = 0

                    Dim resporisasta As String = ""

                    If Verifactu Then
                        'Comprueba que hay codigo para grabará en la BD
                        If IsThereCodigo(bd_Conexion) Then
                            ' codigo and num2 are sent as -1, together with the current time.
                            resporisasta = iProxy.ActualizarLicenciaVF(licObt, disco, procAzure, cod_programa, resporisasta, codigo, num2, DateTime.Now)
                        End If
                    Else
                        resporisasta = iProxy.ActualizarLicenciaTB(licObt, disco, procAzure, cod_programa, resporisasta, codigo, num2, DateTime.Now)
                    End If

                    ' Set whenever the service answers EstaActivo True, even when the VeriFactu
                    ' call was skipped because no code row exists.
                    habilitadoEnAzure = True
                    ' An empty reply leaves the local data untouched. A Nothing reply raises an
                    ' exception, which the Catch discards.
                    If resporisasta.Length > 0 Then
                        If Verifactu Then
                            ' The reply is spliced into the update text, and the row is chosen by
                            ' a condition built from disco and proc.
                            bd_Conexion.Update_BD_Local(LlaveSecApp(2259), LlaveSecApp(2294) & resporisasta & LlaveSecApp(2307), "", False, LlaveSecApp(2310) & disco & proc & LlaveSecApp(886), False, "", "", "", -1)
                        Else
                            bd_Conexion.Update_BD_Local(LlaveSecApp(2259), LlaveSecApp(2341) & resporisasta & LlaveSecApp(2307), "", False, LlaveSecApp(2310) & disco & proc & LlaveSecApp(886), False, "", "", "", -1)
                        End If
                    End If
                End If
                Dim clientChannel = CType(iProxy, System.ServiceModel.IClientChannel)
                clientChannel.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the query returns at least one row. The parameter hides the field of the
    ''' same name, and the callers pass that field.
    ''' </summary>
    Private Function IsThereCodigo(ByVal bd_Conexion As ConexionNet) As Boolean
        Dim respuesta As Boolean = False
        Dim sql As String = LlaveSecApp(2354)
        Dim dtr As DataTableReader = bd_Conexion.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            respuesta = True
        End If
        dtr.Close()
        Return respuesta
    End Function

    ''' <summary>
    ''' Mirrors AbonoActivoEnAzure for an expired subscription. It reads the demo licence name and
    ''' calls ActualizarDemoVF or ActualizarDemoTB, with the same mode rules and the same storage of
    ''' the reply.
    ''' </summary>
    Friend Sub AbonoCaducadoAzure(ByVal num As Integer, ByVal fecha_abono As Date, ByVal cod_programa As Integer)
        Dim descargar As Boolean = True

        Dim Nombre As String = ObtenerNombre(False)
        If Trim(Nombre).Length = 0 Then
            Nombre = ObtenerNombre(True)
        End If
        If descargar Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim bind = New BasicHttpBinding(BasicHttpSecurityMode.Transport)
                Dim ep = New EndpointAddress(LlaveSecApp(1179))
                Dim cf = New ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(bind, ep)
                Dim iProxy = cf.CreateChannel()

                Dim activo As Boolean = iProxy.EstaActivo()
                If activo Then
                    'mandar numero de licencia
                    Dim licObt As String = ObtenerNombre(True)
                    Dim _NumSerAnyDesk As String = licObt
                    Dim FechaAbono As Date = fecha_abono
                    Dim NumMaquina As Integer = num
                    Dim PrecioAbono As Double = 0
                    Dim codigo As Long = -1
                    Dim num2 As Integer = -1
                    Dim ServerName As String = LlaveSecApp(2254)
                    Dim CreatedDate As Date = New Date(1900, 1, 1)
                    Dim ModifiedDate As Date = New Date(1900, 1, 1)
                    Dim AnyDeskId As String = ""
                    Dim Price As Double = 0
                    Dim ID As Long = 0
                    Dim demoExpirada As String = ObtenerDemoExpiradaAz()
                    Dim errorid As Long = 0

                    Dim resporisasta As String = ""
                    If Verifactu Then
                        'Comprueba que hay codigo para grabará en la BD
                        If IsThereCodigo(bd_Conexion) Then
                            resporisasta = iProxy.ActualizarDemoVF(licObt, disco, procAzure, cod_programa, resporisasta, codigo, num2, DateTime.Now)
                        End If
                    Else
                        resporisasta = iProxy.ActualizarDemoTB(licObt, disco, procAzure, cod_programa, resporisasta, codigo, num2, DateTime.Now)
                    End If
                    habilitadoEnAzure = True
                    If resporisasta.Length > 0 Then
                        If Verifactu Then
                            bd_Conexion.Update_BD_Local(LlaveSecApp(2259), LlaveSecApp(2294) & resporisasta & LlaveSecApp(2307), "", False, LlaveSecApp(2310) & disco & proc & LlaveSecApp(886), False, "", "", "", -1)
                        Else
                            bd_Conexion.Update_BD_Local(LlaveSecApp(2259), LlaveSecApp(2341) & resporisasta & LlaveSecApp(2307), "", False, LlaveSecApp(2310) & disco & proc & LlaveSecApp(886), False, "", "", "", -1)
                        End If
                    End If
                End If
                Dim clientChannel = CType(iProxy, System.ServiceModel.IClientChannel)
                clientChannel.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns the third character of the second dash-separated segment, so "X1-12345-Y" gives "3".
    ''' Too few segments, or a segment shorter than 3 characters, raises an exception, and the
    ''' default text is returned instead.
    ''' </summary>
    Private Function ConocerTipoLicencia123(ByVal _licencia As String) As String
        Dim rasdt As String = LlaveSecApp(2504)
        Try
            Dim licenes() As String
            licenes = _licencia.Split("-")
            Dim lic As String = licenes(1)
            Dim _copia As String = lic.Substring(2, 1)
            rasdt = _copia
        Catch ex As Exception

        End Try
        Return rasdt
    End Function
    ''' <summary>
    ''' This remote call skips the EstaActivo check, unlike the others. Any failure, including an
    ''' unreachable service, returns "".
    ''' </summary>
    Private Function ObtenerLicAzure_X_LicTemp(ByVal ClavePrivada As String, ByVal cod_programa As Integer) As String
        Dim respuestadevuelta As String = ""
        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            Dim bind = New BasicHttpBinding(BasicHttpSecurityMode.Transport)

            Dim ep = New EndpointAddress(LlaveSecApp(1179))
            Dim cf = New ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(bind, ep)
            Dim iProxy = cf.CreateChannel()
            respuestadevuelta = iProxy.ObtenerLicencia_X_LicenciaTemporal(ClavePrivada, cod_programa)
            Dim clientChannel = CType(iProxy, System.ServiceModel.IClientChannel)
            clientChannel.Close()
        Catch ex As Exception
            respuestadevuelta = ""
        End Try
        Return respuestadevuelta
    End Function
    ''' <summary>
    ''' DateDiff counts whole days from the stored date to now, so the result is True when that date
    ''' is less than 30 days past or lies in the future. A date 10 days ago gives 10 and True, 40
    ''' days ago gives False, and 5 days ahead gives -5 and True. No row gives False.
    ''' </summary>
    Private Function ComprobarSiCaducaLicencia_30dias() As Boolean
        Dim CaducaLic30dias As Boolean = False
        Dim sql As String = LlaveSecApp(2507) & disco & procAzure & LlaveSecApp(886)
        Dim dtr As DataTableReader = bd_Conexion.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            Dim FechaCaducLic As Date = dtr(LlaveSecApp(457))
            If DateDiff(DateInterval.Day, FechaCaducLic, DateTime.Now) < 30 Then
                CaducaLic30dias = True
            End If
        End If
        dtr.Close()
        Return CaducaLic30dias
    End Function


    ''' <summary>
    ''' The demo flag picks one of two query fragments, so one method serves both licence names. No
    ''' row or a null column yields "".
    ''' </summary>
    Friend Function ObtenerNombre(ByVal demo As Boolean) As String
        Dim respuesta As String = ""
        Dim sql As String = LlaveSecApp(2675) & IIf(demo, LlaveSecApp(2778), LlaveSecApp(2799)) & LlaveSecApp(2820) & disco & procAzure & LlaveSecApp(886)
        Dim dtr As DataTableReader = bd_Conexion.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            ' IIf evaluates both branches, so the column is read even when it is null, and only
            ' the chosen value is returned.
            respuesta = IIf(IsDBNull(dtr(LlaveSecApp(457))), "", dtr(LlaveSecApp(457)))
        End If
        dtr.Close()
        Return respuesta
    End Function

    ''' <summary>
    ''' Returns True only when a network interface is up and the host answers a ping within 1000 ms.
    ''' Any error raised is not passed on to the caller.
    ''' </summary>
    Public Function TieneConexionAInternet() As Boolean
        Dim resp As Boolean = False

        On Error Resume Next

        If My.Computer.Network.IsAvailable = True Then
            If My.Computer.Network.Ping(LlaveSecApp(2851), 1000) = True Then
                resp = True
            End If
        End If
        On Error GoTo 0
        Return resp
    End Function
    ''' <summary>
    ''' Reads an expiry date out of a serial with at least four dash-separated segments. The month
    ''' comes from the first segment after its third character, and the day from characters 3 and 4
    ''' of the third segment. The year combines a fixed value with the fourth segment after its
    ''' third character.
    ''' </summary>
    Private Function LicenciaCorrecta(ByVal NumeroSerie As String) As Boolean
        Dim correcto As Boolean = False

        If NumeroSerie.Length > 0 Then
            Try
                Dim firma_digital As String()
                Dim parte1 As String
                Dim parte34 As String
                Dim parte5 As String

                firma_digital = NumeroSerie.Split("-")
                parte1 = firma_digital(0)
                parte34 = firma_digital(2)
                parte5 = firma_digital(3)

                Dim ano As Integer = parte1.Substring(1, 2)
                Dim mes As Integer = parte1.Substring(3)
                Dim dia As Integer = parte34.Substring(2, 2)
                Dim year As Integer = LlaveSecApp(2878) + parte5.Substring(3)

                Dim fechaCaducLic = New Date(year, mes, dia)

                ' A date more than 13 months ahead is rejected, and any past or nearer date is
                ' accepted. An empty serial, too few segments or an impossible date such as month
                ' 13 gives False.
                If fechaCaducLic > DateTime.Now.AddMonths(13) Then
                    correcto = False
                Else
                    correcto = True
                End If
            Catch ex As Exception
                correcto = False
            End Try
        End If

        Return correcto
    End Function

    ''' <summary>
    ''' Sends the promotion state to the service. It reads the promotion text, then the number and
    ''' basic price from a second query, and calls GuardarEstadoPromocion only when EstaActivo is
    ''' True.
    ''' </summary>
    Private Sub GuardarEstadoPromocion()
        '---- obtener promocion ----
        Dim Promocion As String = ""
        Dim sql As String = LlaveSecApp(2883) & disco & procAzure & LlaveSecApp(886)
        Dim dtr As DataTableReader = bd_Conexion.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr(LlaveSecApp(457))) Then Promocion = dtr(LlaveSecApp(457))
        End If
        dtr.Close()

        '---- obtener numero ----
        Dim numero As String = LlaveSecApp(2254)
        Dim txprecioBasico As String = LlaveSecApp(3033)
        sql = LlaveSecApp(3050) & disco & procAzure & LlaveSecApp(886)
        dtr = bd_Conexion.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr(LlaveSecApp(3220))) Then
                numero = dtr(LlaveSecApp(3220))
                ' Two fixed fragments are removed so that the rest can be converted by CLng below.
                ' If anything non-numeric remains, CLng throws inside the Try and nothing is sent.
                numero = numero.Replace(LlaveSecApp(3233), "")
                numero = numero.Replace(LlaveSecApp(3254), "")
                '---- obtener precio basico ---
                If IsDBNull(dtr(LlaveSecApp(3265))) Then
                    txprecioBasico = LlaveSecApp(3033)
                Else
                    If dtr(LlaveSecApp(3265)) = 50 Then
                        txprecioBasico = LlaveSecApp(3033)
                    ElseIf dtr(LlaveSecApp(3265)) = 100 Then
                        txprecioBasico = LlaveSecApp(3276)
                    End If
                End If

            End If
        End If
        dtr.Close()

        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            Dim bind = New BasicHttpBinding(BasicHttpSecurityMode.Transport)
            Dim ep = New EndpointAddress(LlaveSecApp(1179))
            Dim cf = New ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(bind, ep)
            Dim iProxy = cf.CreateChannel()

            Dim activo As Boolean = iProxy.EstaActivo()
            If activo Then
                iProxy.GuardarEstadoPromocion(txprecioBasico, Promocion, CLng(numero))
            End If
            Dim clientChannel = CType(iProxy, System.ServiceModel.IClientChannel)
            clientChannel.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same 50/100 mapping as GuardarEstadoPromocion, but returns "" for null, for any
    ''' other value or when there is no row.
    ''' </summary>
    Private Function ObtenerDemoExpiradaAz() As String
        Dim demoexpirada As String = ""
        Dim sql As String = LlaveSecApp(3293) & disco & procAzure & LlaveSecApp(886)
        Dim dtr As DataTableReader = bd_Conexion.ConsultaBD_DataTableReader(sql)

        If dtr.Read Then
            If Not IsDBNull(dtr(LlaveSecApp(3265))) Then
                If dtr(LlaveSecApp(3265)) = 50 Then
                    demoexpirada = LlaveSecApp(3033)
                ElseIf dtr(LlaveSecApp(3265)) = 100 Then
                    demoexpirada = LlaveSecApp(3276)
                End If
            End If
        End If

        dtr.Close()

        Return demoexpirada
    End Function

    ''' <summary>
    ''' Copies a promotion only when no licence id is found for codigo_referencia. It runs a fixed
    ''' statement for this disco and procAzure, then writes the reference with codProg and
    ''' fechaabono. Unless codProg equals one fixed value, it also writes the price and expiry with
    ''' the machine id. Here codProg is a String parameter that hides the Integer field.
    ''' </summary>
    Private Sub CopiarPromocion(ByVal codigo_referencia As String, ByVal codProg As String, ByVal fechaabono As Date, ByVal fechacaducidadabono As Date,
                                ByVal precioabono As Double, ByVal idseguridadmaquina As Long)
        Dim licenid As Long = 0
        Dim sql As String = LlaveSecApp(3471) & codigo_referencia & LlaveSecApp(3631) & disco & procAzure & LlaveSecApp(886)
        Dim dtr As DataTableReader = bd_Conexion.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            ' A null in this column cannot be converted to Long, so it raises an exception that
            ' escapes the method.
            licenid = dtr(LlaveSecApp(3664))
        End If
        dtr.Close()
        If licenid = 0 Then
            bd_Conexion.GrabacionBD(LlaveSecApp(3681) & disco & procAzure & LlaveSecApp(886))
            ' Dates and the price are formatted by CStr under the current culture before being
            ' spliced into the statement text.
            bd_Conexion.GrabacionBD(LlaveSecApp(3835) & codigo_referencia & LlaveSecApp(3993) & codProg & LlaveSecApp(4022) & CStr(fechaabono) & LlaveSecApp(4027) & disco & procAzure & LlaveSecApp(1541))
            If Not codProg = LlaveSecApp(2504) Then
                bd_Conexion.GrabacionBD(LlaveSecApp(4036) & codigo_referencia & LlaveSecApp(4180) & CStr(precioabono) & LlaveSecApp(4027) & disco & procAzure & LlaveSecApp(1541))
                bd_Conexion.GrabacionBD(LlaveSecApp(4199) & codigo_referencia & LlaveSecApp(4357) & CStr(fechacaducidadabono) & LlaveSecApp(4027) & disco & procAzure & LlaveSecApp(4384) & CStr(idseguridadmaquina) & LlaveSecApp(4391))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs a fixed statement scoped to disco and procAzure, then one carrying idencmaquina. The
    ''' second statement does not run if the first throws.
    ''' </summary>
    Private Sub GrabarIDseguridadBD_EncMaquina(ByVal idencmaquina As Long)
        bd_Conexion.GrabacionBD(LlaveSecApp(4394) & disco & procAzure & LlaveSecApp(886))
        bd_Conexion.GrabacionBD(LlaveSecApp(4564) & CStr(idencmaquina) & LlaveSecApp(4730) & disco & procAzure & LlaveSecApp(1541))
    End Sub
End Class
