' Shared state and helpers for a messaging application backed by an OLE DB database: connection
' and report settings, table names, and two keys read from the CARACTERISTICAS table.
' LoadCurrentSendKey and LoadConfigSendKey turn the stored text into digit strings with
' MapAlphabetToDigits, and they must run before TryReadSequencePair sends both keys to a web
' service. Each record written to ENVIOS_FALLIDOS takes a fresh id from the CONTADOR table through
' IncrementSendSequence. Other helpers check whether a configured server answers, bind COMUNIDADES
' to a grid and read a counter row for the current day.
Imports SMS
Imports System.Data.OleDb
Imports System.Security
Imports System.Net
Namespace Global.App
Module DatabaseHelpers
    REM sms
    Friend SharedConnection As OleDbConnection
    Friend ReportFolder, LastSendDate, LastSendStatus As String
    REM colores de las fichas
    Friend HighlightColor, AlternateColor As Color
    REM configuracion aplicacion
    Friend Const EncodedPrefixA As String = "083111108118101114077101100105097"
    Friend Const EncodedPrefixB As String = "046046115111108118101114109101100105097046"

    REM tablas con los envios
    Friend Const HistoricoEnviosTable As String = "HISTORICO_ENVIOS"
    Friend Const EnviosFallidosTable As String = "ENVIOS_FALLIDOS"
    REM  para ver los clientes que han sido enviados
    Friend Const EnviosXClientesTable As String = "ENVIOS_X_CLIENTES"

    REM Utilizado para los resultados
    Friend Const GraficaTable As String = "GRAFICA"

    ''' <summary>
    ''' Both keys stay empty until their Load routine finds a non-NULL DESCRIPCION, and
    ''' TryReadSequencePair sends them exactly as they are.
    ''' </summary>
    Friend CurrentSendKey As String = ""
    Friend ConfigSendKey As String = ""


    ''' <summary>
    ''' Any exception from the request, including DNS failure, timeout or an HTTP error status,
    ''' makes the result False. Reachability means only that the server of the setting answered.
    ''' </summary>
    Friend Function IsServerReachable() As Boolean
        ' The Uri is built outside the Try, so a setting that is not an absolute URI raises an
        ' exception to the caller instead of returning False.
        Dim direccion = New Uri(SMS.My.Settings.ServidorComprobacion)
        Dim peticion As WebRequest = WebRequest.Create(direccion)
        Dim respuesta As WebResponse

        Try
            respuesta = peticion.GetResponse()
            respuesta.Close()
            peticion = Nothing
            IsServerReachable = True
        Catch exc As Exception
            peticion = Nothing
            IsServerReachable = False
        End Try
    End Function


    ''' <summary>
    ''' Reads valor in three-character groups starting at position 1 and appends Chr of each group's
    ''' number, so "065066" gives "AB". Because the loop stops at Len - 1, a single leftover
    ''' character is dropped, while two leftover characters are converted as one number.
    ''' </summary>
    Friend Function DecodeNumericString(ByVal valor As String) As String
        Dim i As Integer
        DecodeNumericString = ""
        For i = 1 To Len(valor) - 1 Step 3
            DecodeNumericString &= Chr(CLng(Mid(valor, i, 3)))
        Next
    End Function


    ''' <summary>
    ''' Each character is read as a digit d through Val and replaced by the character at 1-based
    ''' position d + 1 of the chosen alphabet, so only the first ten alphabet characters are
    ''' reachable. A non-digit makes Val return 0 and maps to the first character. The table name is
    ''' matched without regard to case, and any name other than OBJ or SEG returns an empty string.
    ''' </summary>
    Friend Function MapDigitsToAlphabet(ByVal valor As String,
                                        tabla As String) As String
        Dim posicion As Integer

        Dim alfabetoObj As String
        Dim alfabetoSeg As String


        alfabetoObj = "6(-VIKSFQEWNHKM0S3;]4D=GZ>OJ<)AR1,TU[C*YLD8.BX?^7g'$+@IPY%#:/={|_JATGXF9Z?U%VH7BJPE#+,C)DQ|_SIM(]bS-W61L.e@gy4:KRV3^;'dn{0Y2[=5job/}8$N<xkuqp OC"
        alfabetoSeg = "tnAaL2UFq[zB'0fY8D6lS9ij<RW;7 HJeTy,dYOm=Z.?p(5vJKkQ|^1cPN3}g4@%$ubh{X#:x)]o>I_w-r/CVsEG"
        MapDigitsToAlphabet = ""
        If Len(valor) > 0 Then

            Dim i As Integer
            Select Case UCase(tabla)
                Case "OBJ"
                    For i = 0 To Len(valor) - 1
                        posicion = CInt(Val(Mid(valor, i + 1, 1)) + 1)
                        MapDigitsToAlphabet &= Mid(alfabetoObj, posicion, 1)
                    Next
                Case "SEG"
                    For i = 0 To Len(valor) - 1
                        posicion = CInt(Val(Mid(valor, i + 1, 1)) + 1)
                        MapDigitsToAlphabet &= Mid(alfabetoSeg, posicion, 1)
                    Next
            End Select
        End If
    End Function

    ''' <summary>
    ''' Each character becomes its 0-based index in the chosen alphabet, written as decimal text. A
    ''' character found at the twelfth position gives "11", and a missing character gives "-1". The
    ''' match is case-sensitive and takes the first occurrence. Indexes above 9 add several digits,
    ''' so MapDigitsToAlphabet reverses this only when every index is between 0 and 9.
    ''' </summary>
    Friend Function MapAlphabetToDigits(ByVal valor As String,
                                        tabla As String) As String

        Dim caracter As String
        Dim i As Integer
        Dim alfabetoObj As String
        Dim alfabetoSeg As String

        alfabetoObj = "6(-VIKSFQEWNHKM0S3;]4D=GZ>OJ<)AR1,TU[C*YLD8.BX?^7g'$+@IPY%#:/={|_JATGXF9Z?U%VH7BJPE#+,C)DQ|_SIM(]bS-W61L.e@gy4:KRV3^;'dn{0Y2[=5job/}8$N<xkuqp OC"
        alfabetoSeg = "tnAaL2UFq[zB'0fY8D6lS9ij<RW;7 HJeTy,dYOm=Z.?p(5vJKkQ|^1cPN3}g4@%$ubh{X#:x)]o>I_w-r/CVsEG"
        MapAlphabetToDigits = ""
        If Len(valor) > 0 Then
            Select Case UCase(tabla)
                Case "OBJ"
                    For i = 0 To Len(valor) - 1
                        caracter = Mid(valor, i + 1, 1)
                        MapAlphabetToDigits = MapAlphabetToDigits & CStr((InStr(1, alfabetoObj, caracter, CompareMethod.Binary) - 1))
                    Next
                Case "SEG"
                    For i = 0 To Len(valor) - 1
                        caracter = Mid(valor, i + 1, 1)
                        MapAlphabetToDigits = MapAlphabetToDigits & CStr((InStr(1, alfabetoSeg, caracter, CompareMethod.Binary) - 1))
                    Next
            End Select
        End If
    End Function

    Friend Sub LoadCurrentSendKey(ByVal bd As ConexionBD.ConexionBD)
        Dim consulta As String
        Dim lector As DataTableReader
        ' The key is cleared first, so a missing row or a NULL description leaves it empty. Only
        ' the first row read is used.
        CurrentSendKey = ""
        consulta = "SELECT DESCRIPCION, COLOR_LETRA FROM CARACTERISTICAS WHERE NOMBRE='LOGO_EMPRESA'"
        lector = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            If Not IsDBNull(lector("DESCRIPCION")) Then _
                    CurrentSendKey = MapAlphabetToDigits(lector("DESCRIPCION"), "SEG")
        End If

    End Sub


    Friend Sub LoadConfigSendKey(ByVal bd As ConexionBD.ConexionBD)
        Dim consulta As String
        Dim lector As DataTableReader
        ' Same steps as LoadCurrentSendKey, applied to the LEYENDA_EMPRESA row and the
        ' configuration key.
        ConfigSendKey = ""
        consulta = "SELECT DESCRIPCION, COLOR_LETRA FROM CARACTERISTICAS WHERE NOMBRE='LEYENDA_EMPRESA'"
        lector = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            If Not IsDBNull(lector("DESCRIPCION")) Then _
                    ConfigSendKey = MapAlphabetToDigits(lector("DESCRIPCION"), "SEG")
        End If

    End Sub

    Friend Sub InsertHistoryRecord(ByVal bd As ConexionBD.ConexionBD,
                                   ByVal idEnvio As Long,
                                   ByVal tipo As String,
                                   ByVal telefono As String,
                                   ByVal idCliente As String,
                                   ByVal mensaje As String,
                                   ByVal db As String,
                                   ByVal referencia As String, ByVal Text As String,
                                   ByVal PtRecuent As Boolean)
        ' The id is taken from the counter before the insert runs, so the counter has already
        ' advanced if GrabacionBD fails.
        Dim idUnicoSMS = IncrementSendSequence(bd)
        ' The values follow the table's column order: the new id, idEnvio, tipo, telefono, today's
        ' date and the current time as short culture-formatted strings, client, message, db,
        ' reference, text, and PtRecuent as -1 or 0. Separators come from ResourceStrings. Text
        ' values are escaped, and the Chr(213)&Chr(200) pair in referencia is replaced with a
        ' space.
        Dim Query As String = "Insert Into ENVIOS_FALLIDOS values(" & idUnicoSMS & ResourceStrings.ReadString(7540) & idEnvio & ResourceStrings.ReadString(16369) & EscaparSql(tipo) & ResourceStrings.ReadString(16384) & EscaparSql(telefono) & ResourceStrings.ReadString(16384) & System.DateTime.Now.ToShortDateString & ResourceStrings.ReadString(16384) & System.DateTime.Now.ToShortTimeString & ResourceStrings.ReadString(31465) & EscaparSql(idCliente) & ResourceStrings.ReadString(16369) & EscaparSql(mensaje) & ResourceStrings.ReadString(31465) & EscaparSql(db) & ResourceStrings.ReadString(16369) & EscaparSql(referencia.Replace(Chr(213) & Chr(200), " ")) & ResourceStrings.ReadString(31465) & EscaparSql(Text) & ResourceStrings.ReadString(7540) & IIf(PtRecuent, -1, 0) & ResourceStrings.ReadString(31472)
        bd.GrabacionBD(Query)

    End Sub

    ''' <summary>
    ''' Doubles each single quote, so O'Neil becomes O''Neil and the value stays inside a quoted SQL
    ''' literal.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' Pairs lIdEnvio(P) with lTelefono(P) by index. lTelefono must hold at least as many items, or
    ''' indexing throws. An empty id list writes nothing. Every row uses the same type string and
    ''' consumes one counter value.
    ''' </summary>
    Friend Sub InsertHistoryBatch(ByVal bd As Object,
                                  ByVal lIdEnvio As Collections.Generic.List(Of Long),
                                  ByVal lTelefono As Collections.Generic.List(Of String),
                                  ByVal idCliente As String,
                                  ByVal mensaje As String,
                                  ByVal db As String,
                                  ByVal referencia As String, ByVal Text As String,
                                  ByVal PtRecuent As Boolean)
        Dim P As Long = 0
        For P = 0 To lIdEnvio.Count - 1
            InsertHistoryRecord(bd, lIdEnvio(P), ResourceStrings.ReadString(7938), lTelefono(P), idCliente, mensaje, db, referencia, Text, PtRecuent)

        Next
    End Sub

    Friend Function IncrementSendSequence(ByVal bd As ConexionBD.ConexionBD) As Long
        ' When no row is read or the maximum is NULL, this returns 1 and seeds the counter row with 2. Otherwise it
        ' returns the stored maximum and writes that value plus 1.
        Dim idEnvio As Long = 1
        ' MAX is taken across every CONTADOR row, not only the IDMAIL row.
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT MAX(VALOR) AS MAX_IDMAILS	FROM CONTADOR;")
        If lector.Read AndAlso Not IsDBNull(lector("MAX_IDMAILS")) Then
            idEnvio = CLng(lector("MAX_IDMAILS"))
            Dim Umax As String = "UPDATE CONTADOR SET VALOR=" & idEnvio + 1 & ResourceStrings.ReadString(2933)
            Dim sql As String = ResourceStrings.ReadString(31610)
            bd.Update_BD_Local(ResourceStrings.ReadString(31639), Umax, sql)
        Else
            ' Seeds the counter with 2, so the next call returns 2 after this call has returned 1.
            bd.GrabacionBD("INSERT INTO CONTADOR VALUES ('IDMAIL'," & (idEnvio + 1) & ");")
        End If
        IncrementSendSequence = idEnvio
    End Function

    Friend Function TryReadSequencePair(ByRef cMail As Long, ByRef cMailEnviados As Long) As Boolean
        TryReadSequencePair = False
        ' Both outputs are zeroed first, so they read 0 whenever the function returns False.
        cMail = 0
        cMailEnviados = 0
        Dim autorizacion As String = ""
        Dim resultado As Boolean = WebServiceClient.RequestWithTwoFields(CurrentSendKey, ConfigSendKey, autorizacion)
        Dim aut() As String
        If resultado = True Then
            ' A reply split into "OK", "120" and "45" sets cMail to 120 and cMailEnviados to 45. A
            ' reply of "OK" with fewer than three fields, or with non-numeric fields, throws.
            aut = Split(autorizacion, ResourceStrings.ReadString(2933))
            If aut(0) = "OK" Then
                cMail = CLng(aut(1))
                cMailEnviados = CLng(aut(2))
                TryReadSequencePair = True
            End If
        End If

    End Function

    Friend Sub SaveSequenceState(ByVal bd As ConexionBD.ConexionBD)

        Dim cMail As Long = 0
        Dim res As String = CStr(0)
        Dim cMailEnviados As Long = CLng(res)
        Dim resulta As Boolean = TryReadSequencePair(cMail, cMailEnviados)
        res = CStr(cMailEnviados)
        ' Writes only when the web service confirmed both values. The two UPDATE statements are
        ' joined with the resource separator and passed to Update_BD_Local together with a DELETE
        ' of CLIENTES_TEMP.
        If resulta Then
            Dim Comando As String = "UPDATE CLIENTES SET CLIE " & cMail & ResourceStrings.ReadString(2933)
            Comando = Comando & "UPDATE CLIENTES SET DECODE " & res & ResourceStrings.ReadString(2933)
            bd.Update_BD_Local("DELETE FROM CLIENTES_TEMP;", Comando, "")
        End If


    End Sub

    Friend Sub BindTableToGrid(ByVal conexion As OleDbConnection, ByVal grid As DataGridView)
        Dim consulta As String = "SELECT * FROM COMUNIDADES ORDER BY IDCOMUNI DESC"
        Dim adaptador As New OleDbDataAdapter(consulta, conexion)
        Dim datos As New DataSet
        ' Fill opens the connection if it is closed and leaves it in its previous state. Rows
        ' arrive newest IDCOMUNI first.
        adaptador.Fill(datos, "COMUNIDADES")

        ' An empty result leaves the grid's existing DataSource unchanged.
        If datos.Tables("COMUNIDADES").Rows.Count > 0 Then
            grid.DataSource = datos.Tables("COMUNIDADES")
        End If

    End Sub

    Friend Function GetDailyDataSet(ByVal bd As ConexionBD.ConexionBD) As DataSet
        Dim DSdatos As New DataSet
        Try
            Dim Query As String
            ' The key joins month and day without padding, so 5 December gives 'CPOSTAL125'. When
            ' no row matches, the result is a DataSet with an empty CONTADOR table.
            Query = "SELECT VALOR FROM CONTADOR WHERE IDENT= 'CPOSTAL" & Date.Now.Month & "" & Date.Now.Day & "'"
            Dim adaptador As New OleDbDataAdapter(Query, bd.conexion)
            adaptador.Fill(DSdatos, "CONTADOR")
            GetDailyDataSet = DSdatos

        Catch ex As Exception

            ' Any failure yields Nothing rather than an empty DataSet, so callers must check for
            ' Nothing.
            GetDailyDataSet = Nothing
        End Try


    End Function

    Public Sub ResetPanel(ByVal panel As Panel)


    End Sub


End Module
End Namespace
