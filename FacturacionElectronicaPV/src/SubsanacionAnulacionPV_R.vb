Imports System.Net.Http
Imports System.Web
Imports System.Windows.Forms
Imports System.Xml
Imports Newtonsoft.Json

''' <summary>
''' Rebuilds and resubmits the electronic document for one stored sale. A constructor loads the
''' sale's header data. Enviar then builds the XML through FacturaReenvioAnulacion, and Procesa
''' saves it, sends it and writes the outcome back to the sale record. Most fields are state shared
''' between these steps and are filled by earlier calls.
''' </summary>
Public Class SubsanacionAnulacionPV_R


    ''' <summary>
    ''' Sale number as text. It is concatenated straight into the SQL of DatosFactura,
    ''' CrearDsFactura, CrearDsAlbaranPie and Procesa, and the ticket constructor stores a Long here
    ''' through implicit conversion.
    ''' </summary>
    Dim numFac As String
    ''' <summary>
    ''' Overwritten with numFac by CrearFactura and CrearTicket. Procesa uses it as the base of
    ''' every file name it writes.
    ''' </summary>
    Dim numFactura As String = "15514"
    Dim xmlFacturaFirmado As String
    Dim nomEmp As String = "15555"
    Dim urlTokenHaciendaUnica As String = "15656"
    Dim usuarioHaciendaUnica As String = "15761"
    ''' <summary>
    ''' Filled by obtenerEmisor. Procesa joins it to the startup path to locate the signing
    ''' certificate, so obtenerEmisor must run first.
    ''' </summary>
    Dim certificadoFirma As String
    Dim claveCertificado As String

    ''' <summary>
    ''' These accumulators are only ever added to with += inside CrearDsFactura and are never reset
    ''' there, so each call adds to the totals left by the previous one.
    ''' </summary>
    Dim totalServGravados As Decimal
    Dim totalServExentos As Decimal
    Dim totalMercGravadas As Decimal
    Dim totalMercExentas As Decimal
    Dim totalGravado As Decimal
    Dim totalExento As Decimal
    Dim totalVenta As Decimal
    Dim totalDescuentos As Decimal
    Dim totalVentaNeta As Decimal
    Dim totalImpuesto As Decimal
    Dim totalComprobante As Decimal

    ''' <summary>
    ''' Set from the sale header in DatosFactura. CrearDsFactura uses it to decide whether a line
    ''' total already contains its tax.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fechaEnvioHacienda As Date
    Dim foldFact As String = "15802"
    Dim nomXmlGenerado As String = "13289"
    Dim nomXmlRecepcionado As String = "13289"
    Dim nomXmlRespuesta As String = ""

    Dim firma As String = "2504"
    Dim passFirma As String = "2504"
    Dim actividadEmpresa As String = "15807"
    Dim identificacionEmisor As String
    Dim tipoReceptor As Integer


    Dim codReceptorComercial As String = "13388"
    Dim tipoIdentifReceptor As String
    ''' <summary>
    ''' Evaluated when the instance is created. Both constructors create this folder, and Procesa
    ''' writes beneath it.
    ''' </summary>
    Dim carpetaTBAI As String = Application.StartupPath + "15828"
    ''' <summary>
    ''' Selects the header and line tables used by the queries, and chooses between CrearFactura and
    ''' CrearTicket in Enviar.
    ''' </summary>
    Dim esBoleta As Boolean = False

    'PARA TICKETS
    Dim impresora As String
    ''' <summary>
    ''' The ticket constructor has a parameter with the same name, so it must assign through Me.
    ''' </summary>
    Dim _numCaracteres As Integer
    Dim fechaFactura As String
    Dim Entrega As String
    Dim Cambio As String
    Dim Puerto As String
    Dim SecuenciaCorte As String
    Dim NumDecimales As Integer = 2
    Dim IdTerminal As String
    ''' <summary>
    ''' Only the ticket constructor sets this to True.
    ''' </summary>
    Dim imprimirFileTicket As Boolean = False
    Dim nroCopias As Integer = 1

    ''' <summary>
    ''' Set by obtenerReceptor and passed on to FacturaReenvioAnulacion.
    ''' </summary>
    Dim clienteObligadoTributario As Boolean = False
    Dim colTipoImpuesto As Long = -1
    Dim serie As String = ""
    Dim idFacturaDescEPV As String = ""
    Dim idEmisorFemvOrigen As String = ""
    Dim serieFacturacion As String
    Dim versionFormatos As String = "2504"
    Dim versionDocumento As String = ""
    Dim esServidorPruebas As Boolean = False
    ''' <summary>
    ''' Filled by obtenerEmisor. CrearFactura and CrearTicket declare a local with the same name, so
    ''' they reach this field only through Me.licenciaTipo.
    ''' </summary>
    Dim licenciaTipo As String = ""
    ''' <summary>
    ''' Filled by the second query in DatosFactura. It stays empty when that query returns no row or
    ''' a null value.
    ''' </summary>
    Dim NumAbonar As String = ""

    ''' <summary>
    ''' Setup for a resubmission without ticket data. The shared Principal connection is assigned
    ''' first because obtenerNombreBD and DatosFactura read it.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        ' Principal.bd and Principal.con are shared, so assigning them here also changes them for
        ' any other code that uses Principal.
        Principal.bd = _bd
        Principal.con = _bd._conexion
        numFac = numero
        esBoleta = _esboleta
        Principal.tipo_programa = obtenerNombreBD()
        esServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If IO.File.Exists(Application.StartupPath + "15878") = False Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "15878")
        End If
        If IO.File.Exists(carpetaTBAI) = False Then
            My.Computer.FileSystem.CreateDirectory(carpetaTBAI)
        End If
        ' Runs last because its queries depend on numFac and esBoleta, which are assigned above.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Same setup as the other constructor, plus the printer and ticket settings. Only this
    ''' constructor sets imprimirFileTicket to True.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        Principal.bd = _bd
        Principal.con = _bd._conexion
        numFac = numVenta
        esBoleta = boleta
        impresora = _impresora
        Me._numCaracteres = _numCaracteres
        Entrega = _entrega
        Cambio = _cambio
        SecuenciaCorte = _secuenciaCorte
        Puerto = _puerto
        NumDecimales = _numDecimales
        IdTerminal = _iderminal
        nroCopias = _nroCopias
        imprimirFileTicket = True

        Principal.tipo_programa = obtenerNombreBD()
        esServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If IO.File.Exists(Application.StartupPath + "15878") = False Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "15878")
        End If
        If IO.File.Exists(carpetaTBAI) = False Then
            My.Computer.FileSystem.CreateDirectory(carpetaTBAI)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the file name of the connection's DataSource and keeps the text before the first
    ''' separator literal. When the separator is absent, Split returns the whole name. If the
    ''' lower-cased connection string contains either literal, the database name is used instead.
    ''' The result is returned in upper case.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim resul As String = ""


        resul = Split(System.IO.Path.GetFileName(Principal.con.DataSource), "2222")(0)

        ' Or does not short-circuit, so both Contains checks always run.
        If LCase(Principal.con.ConnectionString).Contains("627") Or LCase(Principal.con.ConnectionString).Contains("10634") Then
            resul = Principal.con.Database
        End If

        Return UCase(resul)
    End Function

    ''' <summary>
    ''' Reads the header of sale numFac from the operations table, which depends on esBoleta, and
    ''' then reads NumAbonar in a second query. When a query returns no row, the fields it would set
    ''' keep their current values.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tablaOper = "10649"
        If esBoleta Then
            tablaOper = "87981"
        End If
        Dim importeDescuento As Double = 0
        Dim Q = "10713" + tablaOper + "10742" + numFac
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(Q)
        If dr.Read Then
            ' A null send date falls back to the current time, and a null receiver type falls back
            ' to 0.
            fechaEnvioHacienda = IIf(IsDBNull(dr("10909")), Date.Now, dr("10909"))
            tipoReceptor = IIf(IsDBNull(dr("10920")), 0, dr("10920"))
            ImpuestoIncluido = IIf(dr("10935") = 0, False, True)
            importeDescuento = IIf(IsDBNull(dr("10968")), 0, dr("10968"))
            versionFormatos = IIf(IsDBNull(dr("10996")), "2504", dr("10996"))

            ' A column value of 1 or 2 picks a specific name and any other value picks the third.
            ' When the column is null, nomXmlGenerado keeps its initializer.
            If Not IsDBNull(dr("87713")) Then
                Select Case dr("87713")
                    Case 1
                        nomXmlGenerado = "13289"
                    Case 2
                        nomXmlGenerado = "13540"
                    Case Else
                        nomXmlGenerado = "87722"
                End Select
            End If
        End If
        dr.Close()

        ' The appended IIf gives 1 for an invoice and 2 for a receipt, concatenated as text.
        Q = "11013" + numFac + "11100" & IIf(esBoleta = False, 1, 2)
        dr = Principal.bd.ConsultaBD_DataTableReader(Q)
        If dr.Read Then
            NumAbonar = IIf(IsDBNull(dr("11236")), "", dr("11236"))
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Returns the stored counter of the default series minus one. For example, a stored 57 returns
    ''' 56. With no row, res stays 1 and the method returns 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim res As Long = 1
        Dim SerieDefault As String = "11392"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("11445" + SerieDefault + "886")
        If dr.Read Then
            res = dr("3265")

        Else
            'no hay serie
        End If
        dr.Close()
        res -= 1
        Return res
    End Function
    ''' <summary>
    ''' Returns -1 when the query returns no row or the column is null.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim fact As Long = -1
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("15897")
        If dr.Read Then
            fact = IIf(IsDBNull(dr("3265")), -1, dr("3265"))
        End If
        dr.Close()
        Return fact
    End Function

    ''' <summary>
    ''' Both paths build the document and then hand it to Procesa.
    ''' </summary>
    Public Sub Enviar()
        If esBoleta = False Then
            CrearFactura()

        Else

            CrearTicket()
        End If

    End Sub

    ''' <summary>
    ''' obtenerEmisor must come first because it fills serieFacturacion, Me.licenciaTipo and the
    ''' certificate fields that Procesa uses. Unlike CrearTicket, this method has no Try, so errors
    ''' reach the caller.
    ''' </summary>
    Public Sub CrearFactura()

        Dim objEmisor As EmisorPV = obtenerEmisor()
        ' The folder name includes the current date, formatted with the literal pattern, and the
        ' series is appended only when it is not empty.
        foldFact = "11644" & Date.Now.ToString("11651") & "11660"

        If serieFacturacion.Length > 0 Then
            foldFact = foldFact & "12366" & serieFacturacion
        End If


        numFactura = numFac
        Dim licenciaNombre As String = ""
        Dim licenciaToken As String = ""
        Dim licenciaTipo As String = ""
        ' The three locals start empty and are the values later passed to FacturaReenvioAnulacion.
        ' Me.licenciaTipo, which comes from obtenerEmisor, is passed alongside them.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, licenciaToken, licenciaNombre, licenciaTipo, esServidorPruebas, Me.licenciaTipo)
        versionDocumento = FuncionesComunes.ObtenerVersion(Principal.bd, versionFormatos)

        ' The license name, type and token and the document version are replaced only when the
        ' issuer's license type equals the literal and the test server is in use.
        If Me.licenciaTipo.Length > 0 Then
            If Me.licenciaTipo = "11677" Then
                If esServidorPruebas Then
                    licenciaNombre = "11692"
                    licenciaTipo = "11733"
                    licenciaToken = "11752"
                    versionDocumento = "5715"
                End If

            End If
        End If


        Dim facRec As New FacturaReenvioAnulacion(numFactura, nomEmp, objEmisor, foldFact, licenciaNombre, licenciaToken, clienteObligadoTributario,
                                           versionDocumento, licenciaTipo, Me.NumAbonar)
        Dim docFactura As XmlDocument = facRec.CreaXMLFacturaElectronica()

        Procesa(docFactura)
    End Sub


    ''' <summary>
    ''' Follows the same steps as CrearFactura but uses foldFact as it currently stands, without
    ''' building the dated folder name. Any exception is shown in a message box and swallowed, so
    ''' Enviar returns normally.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim objEmisor As EmisorPV = obtenerEmisor()


            numFactura = numFac

            Dim licenciaNombre As String = ""
            Dim licenciaToken As String = ""
            Dim licenciaTipo As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, licenciaToken, licenciaNombre, licenciaTipo, esServidorPruebas, Me.licenciaTipo)
            versionDocumento = FuncionesComunes.ObtenerVersion(Principal.bd, versionFormatos)

            If Me.licenciaTipo.Length > 0 Then
                If Me.licenciaTipo = "11677" Then
                    If esServidorPruebas Then
                        licenciaNombre = "11692"
                        licenciaTipo = "11733"
                        licenciaToken = "11752"
                        versionDocumento = "5715"
                    End If

                End If
            End If


            Dim facRec As New FacturaReenvioAnulacion(numFactura, nomEmp, objEmisor, foldFact, licenciaNombre, licenciaToken, clienteObligadoTributario,
                                               versionDocumento, licenciaTipo, Me.NumAbonar)
            Dim docFactura As XmlDocument = facRec.CreaXMLFacturaElectronica()
            Procesa(docFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Public Sub ImprimirTBai()

    End Sub


    ''' <summary>
    ''' Saves the request XML and sends it through ComunicacionPV. If a response XML comes back, the
    ''' response is saved and the sale's state and date are updated and committed. When the state
    ''' text lacks the literal, a code element is also read, the response file is copied and the
    ''' record is updated again. When no response comes back, GrabacionBD is called twice instead.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        'conectar hacienda
        Dim carpetaTBAIER = carpetaTBAI + "11819"
        Dim fileBaja = numFactura + "16043"
        ' The request is written before sending, so the file exists even when the send fails.
        xmlFactura.Save(carpetaTBAIER + fileBaja + "78543")

        Dim fichFirmado = Application.StartupPath + "11819" + certificadoFirma
        Dim banRespuesta As Boolean
        ' banRespuesta is set to True just above, so this branch always runs.
        banRespuesta = True
        If banRespuesta = True Then
            Dim recep As New RecepcionPV
            recep.comprobanteXml = xmlFactura.OuterXml
            ' Only the local parameter is cleared after its OuterXml is copied into recep. The
            ' caller's reference is unaffected because the parameter is ByVal.
            xmlFactura = Nothing

            Dim r As String = ""
            Dim cp As New ComunicacionPV
            cp.ReenvioAnulacionDatosWR(fichFirmado, claveCertificado, recep, esServidorPruebas, Me.licenciaTipo)
            Dim jsonEnviado As String = ""
            jsonEnviado = cp.jsonEnvio
            Dim jsonRespuesta As String = ""
            jsonRespuesta = cp.jsonRespuesta
            If IsNothing(cp.xmlRespuesta) = False Then
                cp.xmlRespuesta.Save(carpetaTBAIER + fileBaja + "78572")

                ' Item(0) is Nothing when a tag is absent, in which case reading InnerText throws
                ' and the exception leaves Procesa.
                Dim csv As String = cp.xmlRespuesta.GetElementsByTagName("12720").Item(0).InnerText
                Dim Winid As String = cp.xmlRespuesta.GetElementsByTagName("12733").Item(0).InnerText
                Dim estado As String = Winid

                Dim sql As String = ""
                sql = "16054"
                sql &= "12775"
                ' The state text and the current date, formatted with the literal pattern, are
                ' concatenated directly into the SQL. The where clause selects the record by
                ' numFac.
                sql = sql & "12800" & estado & "2307"
                sql = sql & "12630" & Date.Now.ToString("12645") & "2307"
                Dim where As String = "16098" & numFac


                Principal.bd.Update_BD_Local("12678", sql, "", False, where, False, "", "", "", -1)
                Principal.bd.GrabacionBD("11822")

                ' The second update only runs when the state text does not contain the literal. It
                ' rewrites sql with the state and the code element.
                If Not Winid.Contains("12817") Then
                    Dim codTBAI As String = cp.xmlRespuesta.GetElementsByTagName("12834").Item(0).InnerText
                    If IO.Directory.Exists(Application.StartupPath + "12847") = False Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "12847")
                    End If
                    ' The copy overwrites any existing file, so resubmitting the same number
                    ' replaces the earlier response copy.
                    My.Computer.FileSystem.CopyFile(carpetaTBAIER + fileBaja + "78572", Application.StartupPath + "12888" + fileBaja + "78572", True)
                    sql = "12800" & estado & "12931" & codTBAI & "2307"
                    Principal.bd.Update_BD_Local("12678", sql, "", False, where, False, "", "", "", -1)
                End If
            Else 'se ha cometido un error
                ' Reached when ComunicacionPV returns no response XML.
                Principal.bd.GrabacionBD("11822")
                Principal.bd.GrabacionBD("11947")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the URL and user fields, which are filled by obtenerEmisor and otherwise hold their
    ''' initializers. Errors are shown and then rethrown, so the caller still receives them.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim ht As New TokenHaciendaPV
            ht.GetTokenHacienda(urlTokenHaciendaUnica, usuarioHaciendaUnica)

            Return ht.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Reads only the first issuer row and turns each null column into an empty string. With no
    ''' row, it returns Nothing and leaves every field unchanged. Some columns feed both the
    ''' EmisorPV constructor and a field; for example, the same column gives serieFacturacion and
    ''' one constructor argument.
    ''' </summary>
    Private Function obtenerEmisor() As EmisorPV
        Dim objEmisor As EmisorPV = Nothing
        Dim q = "12934"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(q)
        If dr.Read Then
            objEmisor = New EmisorPV(IIf(IsDBNull(dr("12995")), "", dr("12995")), IIf(IsDBNull(dr("13008")), "", dr("13008")), IIf(IsDBNull(dr("13021")), "", dr("13021")), IIf(IsDBNull(dr("13038")), "", dr("13038")), IIf(IsDBNull(dr("13057")), "", dr("13057")), IIf(IsDBNull(dr("13082")), "", dr("13082")), IIf(IsDBNull(dr("13113")), "", dr("13113")), IIf(IsDBNull(dr("13124")), "", dr("13124")), IIf(IsDBNull(dr("13139")), "", dr("13139")), IIf(IsDBNull(dr("13156")), "", dr("13156")))
            passFirma = IIf(IsDBNull(dr("13038")), "", dr("13038"))
            actividadEmpresa = IIf(IsDBNull(dr("13021")), "", dr("13021"))
            identificacionEmisor = IIf(IsDBNull(dr("13008")), "", dr("13008"))
            urlTokenHaciendaUnica = IIf(IsDBNull(dr("13167")), "", dr("13167"))
            usuarioHaciendaUnica = IIf(IsDBNull(dr("13198")), "", dr("13198"))
            certificadoFirma = IIf(IsDBNull(dr("13221")), "", dr("13221"))
            claveCertificado = IIf(IsDBNull(dr("13256")), "", dr("13256"))
            serieFacturacion = IIf(IsDBNull(dr("13113")), "", dr("13113"))
            licenciaTipo = IIf(IsDBNull(dr("13082")), "", dr("13082"))
        End If
        dr.Close()
        Return objEmisor
    End Function

    ''' <summary>
    ''' Looks up the receiver by tipoReceptor. clienteObligadoTributario ends up True only when a
    ''' row exists and its commercial code is not empty. With no row, a receiver built entirely from
    ''' literals is returned.
    ''' </summary>
    Private Function obtenerReceptor() As ReceptorPV
        Dim objReceptor As ReceptorPV = Nothing

        Dim q As String = "13304" & tipoReceptor
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(q)
        If dr.Read Then
            codReceptorComercial = IIf(IsDBNull(dr("16127")), "13388", dr("16127"))
            tipoIdentifReceptor = "13289"
            clienteObligadoTributario = True
            If codReceptorComercial.Length < 1 Then
                codReceptorComercial = "13388"
                clienteObligadoTributario = False
            End If

            ' Two columns are joined with a literal separator, and the result is trimmed before it
            ' is passed to ReceptorPV.
            Dim srReceptor As String = IIf(IsDBNull(dr("12995")), "", dr("12995")) & "12931" & IIf(IsDBNull(dr("16134")), "", dr("16134"))
            objReceptor = New ReceptorPV(srReceptor.Trim(), tipoIdentifReceptor, codReceptorComercial, "13409", IIf(IsDBNull(dr("16153")), "13416", dr("16153")), IIf(IsDBNull(dr("13433")), "13444", dr("13433")), IIf(IsDBNull(dr("16172")), "", dr("16172")), IIf(IsDBNull(dr("16177")), "", dr("16177")), False, "")

        Else
            clienteObligadoTributario = False
            objReceptor = New ReceptorPV("13507", "13540", "13388", "13409", "13416", "13444", "", "", False, "")
        End If
        Return objReceptor
    End Function


    ''' <summary>
    ''' Builds one table with one row per line of sale numFac and numbers the rows from 1 in indice.
    ''' Along the way it adds each line's amounts to the class-level totals.
    ''' </summary>
    Private Function CrearDsFactura() As DataSet
        Dim tablaOper = "13545"

        If esBoleta Then
            tablaOper = "87946"
        End If
        'Creamos el dataset
        Dim dst As New DataSet

        'Creamos el primer datatable
        Dim dt1 As DataTable = dst.Tables.Add("8600")
        dt1.Columns.Add("13605")
        dt1.Columns.Add("13630")
        dt1.Columns.Add("13657")
        dt1.Columns.Add("3664")
        dt1.Columns.Add("13688")
        dt1.Columns.Add("8685")
        dt1.Columns.Add("8769")
        dt1.Columns.Add("8875")
        dt1.Columns.Add("8819")
        dt1.Columns.Add("13715")
        dt1.Columns.Add("13756")
        dt1.Columns.Add("13775")
        dt1.Columns.Add("13806")
        dt1.Columns.Add("13837")
        dt1.Columns.Add("13866")
        dt1.Columns.Add("13889")

        Dim indice As Integer = 1
        Dim SQL1 As String

        SQL1 = "10713" + tablaOper + "11569" + numFac
        Dim dr1 As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(SQL1)
        While dr1.Read
            Dim dataRow4 As DataRow = dt1.NewRow()
            dataRow4.Item("13605") = indice
            dataRow4.Item("13630") = ObtenerTipoProducto(CLng(dr1("16196")))
            dataRow4.Item("13657") = dr1("16196")
            dataRow4.Item("3664") = dr1("16209")
            dataRow4.Item("13688") = "14138"
            dataRow4.Item("8685") = dr1("16226")
            dataRow4.Item("8769") = dr1("16243")
            ' The product of the two columns. For example, 3 and 2.5 give 7.5, and subtracting a
            ' discount of 0.5 on the next step leaves 7.
            dataRow4.Item("8875") = dr1("16243") * dr1("16209")
            dataRow4.Item("8819") = dr1("14081")
            dataRow4.Item("13715") = "14147"
            dataRow4.Item("13756") = dr1("16243") * dr1("16209") - dr1("8800")
            dataRow4.Item("13775") = 2
            dataRow4.Item("13806") = dr1("14056")

            dataRow4.Item("13837") = FormatNumber(dr1("10979"), 2)

            ' With tax included, the product is the total. Otherwise the tax amount is added, so
            ' 7.5 plus 1.3 gives 8.8.
            dataRow4.Item("13866") = IIf(ImpuestoIncluido, dr1("16243") * dr1("16209"), dr1("16243") * dr1("16209") + dr1("10979")) 'total

            ' The type column decides between service and merchandise, and a rate column above
            ' zero decides between taxed and exempt. The same amount column is added in every
            ' case.
            If dr1("16266") = "8426" Then
                If dr1("14205") > 0 Then
                    totalServGravados += dr1("14230")
                Else
                    totalServExentos += dr1("14230")
                End If

            Else
                If dr1("14205") > 0 Then
                    totalMercGravadas += dr1("14230")

                Else
                    totalMercExentas += dr1("14230")

                End If
            End If


            Dim cantConfe As Double = dr1("14056")

            ' The comparison on a Double is exact, so 12 maps to 2, 14 maps to 3, and any other
            ' value, such as 13.5, maps to 0.
            Select Case cantConfe
                Case 12.0
                    dataRow4.Item("13889") = 2
                Case 14
                    dataRow4.Item("13889") = 3
                Case Else
                    dataRow4.Item("13889") = 0
            End Select
            'TOTALES ALBARAN
            totalDescuentos += dr1("14081")
            totalImpuesto += dr1("10979") 'importe impuesto
            dt1.Rows.Add(dataRow4)

            indice += 1
        End While
        dr1.Close()

        ' For example, taxed services of 100, taxed goods of 50 and exempt goods of 20 give 150
        ' taxed and a sale total of 170. Discounts of 10 bring the net to 160, and tax of 19.5
        ' brings the document total to 179.5.
        totalGravado = totalServGravados + totalMercGravadas
        totalExento = totalMercExentas + totalServExentos
        totalVenta = totalGravado + totalExento
        totalVentaNeta = totalVenta - totalDescuentos
        totalComprobante = totalVentaNeta + totalImpuesto
        Return dst
    End Function

    ''' <summary>
    ''' Builds one row per result of the joined query. The first SQL1 assignment is replaced by the
    ''' second before use.
    ''' </summary>
    Private Function CrearDsAlbaranPie() As DataSet
        Dim tablaLineas = "13545"
        Dim tablaOper = "10649"
        Dim tablaPagos = "14243"
        If esBoleta Then
            tablaLineas = "87946"
            tablaOper = "87981"
        End If


        'Creamos el dataset
        Dim dst As New DataSet

        'Creamos el primer datatable
        Dim dt1 As DataTable = dst.Tables.Add("9201")
        dt1.Columns.Add("9324")
        dt1.Columns.Add("9266")
        dt1.Columns.Add("9378")


        Dim indice As Integer = 1
        Dim SQL1 As String
        SQL1 = "10713" + tablaLineas + "11569" + numFac
        SQL1 = "14266" + tablaLineas + "14317" + tablaLineas + "14426" + tablaLineas + "14537" + tablaOper + "14562" + tablaLineas + "2222" + tablaPagos + "14571" + tablaOper + "14574" + tablaLineas + "2222" + tablaPagos + "14603" + numFac + "14610"
        Dim dr1 As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(SQL1)
        While dr1.Read

            Dim dataRow4 As DataRow = dt1.NewRow()

            Dim resta As Double = dr1("14838")
            Dim total2 As Double

            ' When the flag column is 0, the full amount is kept. Otherwise resta is subtracted,
            ' so 100 and 30 give 70.
            If dr1("14863") = 0 Then
                total2 = dr1("10968")
            Else
                total2 = dr1("10968") - resta
            End If

            dataRow4.Item("9324") = dr1("14896")
            ' FormatNumber returns text with two decimals in the current culture's format.
            dataRow4.Item("9266") = FormatNumber(total2, 2)
            dataRow4.Item("9378") = FormatNumber(resta, 2)
            dt1.Rows.Add(dataRow4)
            indice += 1
        End While
        dr1.Close()
        Return dst
    End Function

    ''' <summary>
    ''' With no row or a null column, the default literal is used. The result is cut to its first
    ''' two characters, so "ABC" becomes "AB", and shorter values pass through unchanged.
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo = "10193"
        Dim SQL As String = "14921" & cod
        Dim drU As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        If drU.Read Then
            tipo = IIf(IsDBNull(drU("15034")), "10193", drU("15034"))
        End If
        drU.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo
    End Function
    ''' <summary>
    ''' Runs the same lookup as ObtenerTipoProducto but reads a different column, with the same
    ''' default and two-character cut.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim impuesto = "13289"
        Dim SQL As String = "14921" & cod
        Dim drU As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        If drU.Read Then
            impuesto = IIf(IsDBNull(drU("11144")), "13289", drU("11144"))
        End If
        drU.Close()
        If impuesto.Length > 2 Then
            impuesto = impuesto.Substring(0, 2)
        End If

        Return impuesto
    End Function

End Class
