Imports System.Text.RegularExpressions

Partial Public Class ConexionBD

    ''' <summary>
    ''' Set only by the constructor. When true, the SQL text is rewritten for dates and booleans
    ''' before it runs, a failed command can reopen the connection, and Update_BD_Local builds its
    ''' WHERE in its own way.
    ''' </summary>
    Dim esConectorADO As Boolean = False  'True para conector ADO  False para conector ODBC
    Public Property conexion As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' When greater than zero, Insert_BD_Local adds an ID_CLIENTE column with this value, and
    ''' Update_BD_Local and Delete_BD_Local add "ID_CLIENTE = n" to their WHERE. Zero means no
    ''' client column and no client filter.
    ''' </summary>
    Public Property idCliente As Long = 0
    ''' <summary>
    ''' Works like idCliente, but for the TIENDA column. Zero leaves the column out of inserts and
    ''' the filter out of updates and deletes.
    ''' </summary>
    Public Property tienda As Integer = 0
    ''' <summary>
    ''' The thread's decimal separator, read once in the constructor. The Esquema methods use it to
    ''' turn a typed Double into SQL with a dot as the decimal point. If the culture changes later,
    ''' this value does not follow it.
    ''' </summary>
    Dim cultureString As String

    Public Sub New(ByVal _Conexion As System.Data.OleDb.OleDbConnection, Optional ByVal _idCliente As Long = 0, Optional ByVal _tienda As Integer = 0)
        idCliente = _idCliente
        tienda = _tienda

        conexion = _Conexion
        ' The provider names are matched without regard to case because the connection string is
        ' lower-cased first. Any other provider leaves the SQL text as the caller wrote it.
        If (LCase(conexion.ConnectionString).Contains("provider=microsoft.jet") Or LCase(conexion.ConnectionString).Contains("provider=microsoft.ace")) Then
            esConectorADO = True
        End If
        cultureString = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Sub

    ''' <summary>
    ''' Asks the user for an option in an InputBox and maps it to a connection string. It opens that
    ''' connection and wraps it with store 0. It returns Nothing if the option is empty or unknown,
    ''' if Cancel is pressed (the InputBox then returns an empty string), or if Open fails, in which
    ''' case it first shows the error.
    ''' </summary>
    Public Shared Function AbrirConexion() As ConexionBD

        Dim Opcion As String
        Opcion = InputBox("No se encuentra el fichero de control " + vbCrLf + " 0 - Salir del programa" + vbCrLf + " 1 - Existe en otra carpeta" + vbCrLf + "2 - Conexion con datos BELMEMEX", "ERROR", "")
        Dim cadenaConexion As String = ""
        Dim idCliente As Long = 0

        ' The answer is trimmed, so " 2 " picks the same case as "2". A "0" matches no case and
        ' falls to Case Else, so it also ends in Nothing.
        Select Case Trim(Opcion)
            Case "ClienteA"
                cadenaConexion = "Provider=MSDASQL;Password=<password>;Persist Security Info=True;Extended Properties=""DSN=Showroom"""
            Case "ClienteB"
                cadenaConexion = "Provider=SQLNCLI10;Password=<password>;Persist Security Info=True;Extended Properties=""DATA SOURCE= sqlserver1.example,1433\SQLEXPRESS;DATABASE=belmemex_tienda_5;User ID=belmemex;Initial Catalog=belmemex_tienda_5"""
            Case "1"
                ' Hands both the connection string and the client id to the database lookup.
                ' idCliente is filled by reference and stays 0 when nothing is found.
                cadenaConexion = ObtenerIDClienteYBD(idCliente)
            Case "2"
                cadenaConexion = "Provider=MSDASQL.1;Password=<password>;Persist Security Info=True;Extended Properties=""DSN=belmemex;DATABASE=belmemex_tienda_5"""
                ' The client id goes with this connection, so every insert, update and delete made
                ' through the object returned below is scoped to that client.
                idCliente = 5
            Case "ClienteC"
                cadenaConexion = "Provider=MSDASQL.1;Password=<password>;Persist Security Info=True;Extended Properties=""DSN=belmemex;DATABASE=belmemex_tienda_4"""
                idCliente = 4
            Case "ClienteD"
                cadenaConexion = "Provider=SQLNCLI10;Password=<password>;Persist Security Info=True;Extended Properties=""DATA SOURCE=sqlserver2.example,49706\SQLEXPRESS;DATABASE=belmemex_tienda_7;User ID=belmemex;Initial Catalog=belmemex_tienda_7"""
            Case "ClienteE"
                cadenaConexion = "Provider=SQLNCLI10;Password=<password>;Persist Security Info=True;Extended Properties=""DATA SOURCE=sqlserver2.example,49706\SQLEXPRESS;DATABASE=belmemex_tienda_9;User ID=belmemex;Initial Catalog=belmemex_tienda_9"""
            Case "Belmemex_master"
                cadenaConexion = "Provider=MSDASQL;Password=<password>;Persist Security Info=True;Extended Properties=""DSN=belmemex_master"""
            Case "ClienteF"
                cadenaConexion = "Provider=SQLNCLI10;Password=<password>;Persist Security Info=True;Extended Properties=""DATA SOURCE=sqlserver2.example,49706\SQLEXPRESS;DATABASE=belmemex_tienda_12;User ID=belmemex;Initial Catalog=belmemex_tienda_12"""
            Case Else
                cadenaConexion = ""
        End Select
        ' An empty string, from Case Else or from a failed lookup, skips the attempt to open
        ' anything.
        If cadenaConexion.Length > 0 Then
            Dim aConexion As New System.Data.OleDb.OleDbConnection(cadenaConexion)
            Try
                aConexion.Open()
                ' The store is always 0 here, so no TIENDA column or filter is added to the writes
                ' made through this object.
                Return New ConexionBD(aConexion, idCliente, 0)
            Catch ex As Exception
                MsgBox(ex.ToString, vbOKOnly)
            End Try
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Closes and reopens the same connection object in place, so commands built on conexion
    ''' afterwards use the new session. Errors are shown and swallowed. The result is always
    ''' Nothing, and callers ignore it.
    ''' </summary>
    Private Function ReabrirConexion() As ConexionBD

        Dim cadenaConexion As String = conexion.ConnectionString
        If cadenaConexion.Length > 0 Then
            Try
                conexion.Close()
                conexion.Open()
            Catch ex As Exception
                MsgBox(ex.ToString, vbOKOnly)
            End Try
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Asks for a server and an instance name and looks them up in the TIENDAS table of the local
    ''' master database file. On a match it sets idCliente to ID_TIENDA and returns a connection
    ''' string naming that row's BASE_DE_DATOS. It returns an empty string and client 0 when either
    ''' answer is empty, when no row matches, or on any error.
    ''' </summary>
    Public Shared Function ObtenerIDClienteYBD(ByRef idCliente As Long) As String
        ' Reset first, so every path that does not reach the match leaves the caller's id at 0.
        idCliente = 0

        Dim cadenaConexion As String = ""

        Dim nombreServidorBD As String = InputBox("Introduzca el nombre del servidor de la base de datos", "datos BD", "")
        Dim instanciaBD As String = InputBox("Introduzca el nombre de la instancia de la base de datos", "datos BD", "")

        ' Both answers must be non-empty. And evaluates both sides, which costs nothing here.
        If (nombreServidorBD.Length > 0 And instanciaBD.Length > 0) Then
            Dim aConexion As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Jet OLEDB:Database Password=<password>;Data Source=belmemex_master.accdb")
            Dim oDR As System.Data.OleDb.OleDbDataReader = Nothing
            Try
                aConexion.Open()
                ' A temporary wrapper over the master file. Its provider is ACE, so ConsultaBD
                ' applies the date and boolean rewrites to this lookup as well.
                Dim oConexion As New ConexionBD(aConexion, 0, 0)

                Dim strConsulta As String = "SELECT * FROM TIENDAS WHERE "
                ' Doubling the apostrophes keeps each name inside its text literal: a'b becomes
                ' 'a''b'.
                strConsulta = strConsulta & "SERVIDOR_BD = '" & nombreServidorBD.Replace("'", "''") & "' "
                strConsulta = strConsulta & "AND INSTANCIA_BD = '" & instanciaBD.Replace("'", "''") & "'"

                oDR = oConexion.ConsultaBD(strConsulta)
                ' Only the first matching row is used.
                If oDR.Read Then
                    idCliente = oDR("ID_TIENDA")
                    cadenaConexion = "Provider=MSDASQL.1;Password=<password>;Persist Security Info=True;Extended Properties=""DSN=belmemex;DATABASE=" & oDR("BASE_DE_DATOS") & """"
                End If
            Catch ex As Exception
                MsgBox(ex.ToString, vbOKOnly)
            Finally
                If oDR IsNot Nothing Then oDR.Close()
                aConexion.Close()
            End Try

        End If

        Return cadenaConexion
    End Function
    ''' <summary>
    ''' Returns an open reader over conexion, and the caller must read it and close it. On Jet or
    ''' ACE, one particular error code reopens the connection and retries once. Any other error
    ''' gives Nothing: a general exception shows a message, but an OleDb error without a retry
    ''' returns quietly.
    ''' </summary>
    Public Function ConsultaBD(ByVal consulta As String) As System.Data.OleDb.OleDbDataReader

        Dim resultConsulta As System.Data.OleDb.OleDbDataReader = Nothing
        Dim Comando_open As New System.Data.OleDb.OleDbCommand

        'CHEQUEO CAMBIO DE IDIOMA PARA WINDOWS A ESPAÑOL
        If esConectorADO Then
            ' These are plain text replacements over the whole query. Every "dm" becomes "d/m" and
            ' every "md" becomes "m/d", wherever those letters appear.
            consulta = consulta.Replace("dm", "d/m")
            consulta = consulta.Replace("md", "m/d")

            ' Adds midnight to date literals in hashes: #YYYY-MM-DD# becomes #YYYY-MM-DD
            ' 00:00:00#. A literal that already has a time does not match the pattern.
            consulta = Regex.Replace(consulta, "#([0-9]{4}[-][0-9]{2}[-][0-9]{2})#", "#$1 00:00:00#", RegexOptions.IgnoreCase)
            ' ='true' in any case becomes =True. It only matches when no space stands between the
            ' = and the quote.
            consulta = Regex.Replace(consulta, "='([Tt][Rr][Uu][Ee])'", "=True", RegexOptions.IgnoreCase)

        End If
        Try

            ' A new command is built for this query. The one created on the declaration line
            ' exists only so the Dispose further down never meets Nothing.
            Comando_open = New System.Data.OleDb.OleDbCommand(consulta, conexion)
            resultConsulta = Comando_open.ExecuteReader

        Catch ex As System.Data.OleDb.OleDbException
            If esConectorADO Then
                ' Only this code, and only on Jet or ACE, leads to the reopen and the single
                ' retry. The retry uses the already rewritten query.
                If ex.ErrorCode = -2147467259 Then
                    ' The connection is reopened in place, which is why the command built next, on
                    ' the same conexion, can succeed.
                    ReabrirConexion()
                    Try
                        Comando_open.Dispose()
                        Comando_open = New System.Data.OleDb.OleDbCommand(consulta, conexion)
                        resultConsulta = Comando_open.ExecuteReader
                    Catch ex2 As Exception
                        MsgBox(ex2.ToString, vbOKOnly)
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, vbOKOnly)
        End Try

        ' Disposes the command on every path. "Is Nothing = False" means the command is not
        ' Nothing.
        If Comando_open Is Nothing = False Then
            Comando_open.Dispose()
        End If
        Return resultConsulta

    End Function
    ''' <summary>
    ''' Fills a disconnected DataTable after the same rewrites as ConsultaBD. Errors never show a
    ''' message. If Fill fails, the table made just before it comes back empty or partly filled.
    ''' ConsultaBD_Rapida and ConsultaBD_DataTableReader check for Nothing and for zero rows.
    ''' </summary>
    Public Function ConsultaBD_DataTable(ByVal consulta As String) As DataTable

        Dim resultConsulta As DataTable = Nothing
        'CHEQUEO CAMBIO DE IDIOMA PARA WINDOWS A ESPAÑOL
        If esConectorADO Then
            consulta = consulta.Replace("dm", "d/m")
            consulta = consulta.Replace("md", "m/d")

            consulta = Regex.Replace(consulta, "#([0-9]{4}[-][0-9]{2}[-][0-9]{2})#", "#$1 00:00:00#", RegexOptions.IgnoreCase)
            consulta = Regex.Replace(consulta, "='([Tt][Rr][Uu][Ee])'", "=True", RegexOptions.IgnoreCase)
        End If
        Try

            Dim Adaptador As New System.Data.OleDb.OleDbDataAdapter(consulta, conexion)
            resultConsulta = New DataTable
            Adaptador.Fill(resultConsulta)

        Catch ex As System.Data.OleDb.OleDbException
            If esConectorADO Then
                If ex.ErrorCode = -2147467259 Then
                    ' Unlike ConsultaBD, nothing is retried here. The reopened connection only
                    ' helps the next call.
                    ReabrirConexion()
                End If
            End If
        Catch ex As Exception
        End Try


        Return resultConsulta

    End Function
    ''' <summary>
    ''' Runs a command that returns no rows and gives back the number of rows affected. It returns
    ''' 999999 after an OleDb error and -888 after any other exception. On Jet or ACE an OleDb error
    ''' shows the SQL and the error with Retry and Cancel. Retry calls this method again, and that
    ''' call's result becomes this one's.
    ''' </summary>
    Public Function GrabacionBD(ByVal consulta As String) As Integer

        Dim resultGrabacion As Integer = 0
        Dim Comando_open As New System.Data.OleDb.OleDbCommand

        Try
            'CHEQUEO CAMBIO DE IDIOMA PARA WINDOWS A ESPAÑOL
            If esConectorADO Then
                ' Unlike the reading paths, only "dm" is rewritten here, after the regex steps.
                ' "md" stays as written.
                consulta = Regex.Replace(consulta, "#([0-9]{4}[-][0-9]{2}[-][0-9]{2})#", "#$1 00:00:00#", RegexOptions.IgnoreCase)
                consulta = Regex.Replace(consulta, "='([Tt][Rr][Uu][Ee])'", "=True", RegexOptions.IgnoreCase)
                consulta = consulta.Replace("dm", "d/m")

            End If

            Comando_open = New System.Data.OleDb.OleDbCommand(consulta, conexion)
            resultGrabacion = Comando_open.ExecuteNonQuery

        Catch ex As System.Data.OleDb.OleDbException
            ' Set before the message box, so Cancel, and any OleDb error on a provider other than
            ' Jet or ACE, returns 999999.
            resultGrabacion = 999999
            If esConectorADO Then
                Dim Resp As MsgBoxResult = MsgBox("consulta: " & consulta & vbCrLf & "error:" & ex.ToString, vbRetryCancel + vbExclamation, "error")

                If ex.ErrorCode = -2147467259 Then
                    ReabrirConexion()
                End If
                If Resp = MsgBoxResult.Retry Then
                    Comando_open.Dispose()
                    ' The query passed on is already rewritten. Running the rewrites again changes
                    ' nothing: a date that already has its time no longer matches the pattern, and
                    ' "d/m" does not contain "dm". Each further Retry adds one more level of
                    ' calls.
                    Return GrabacionBD(consulta)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, vbOKOnly)
            resultGrabacion = -888
        End Try

        If Comando_open Is Nothing = False Then
            Comando_open.Dispose()
        End If

        Return resultGrabacion

    End Function


    ''' <summary>
    ''' Inserts from "FIELD@value;FIELD@value;". Each value is formatted for its column's type by
    ''' EsquemaInsert, and ID_CLIENTE and TIENDA are added when set. condicion is not used. Returns
    ''' GrabacionBD's result, or 0 when no value list is built.
    ''' </summary>
    Public Function Insert_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, Optional ByVal condicion As String = "") As Integer
        Dim i As Integer
        Dim Op As Integer = 0

        'Una lista de valores entre paréntesis (sin pares campo@valor) llena las columnas de la tabla en su orden.
        If Campos_Valores.TrimStart().StartsWith("(") AndAlso InStr(Campos_Valores, "@") = 0 Then Return GrabacionBD("INSERT INTO " & Tabla & " VALUES " & Campos_Valores)

        Dim listaCampos As String = ""

        Dim arCampos_Valores() As String
        ' The loops below stop one element before the end, so only pairs followed by ";" are used.
        ' A string that does not end in ";" loses its last pair.
        arCampos_Valores = Microsoft.VisualBasic.Split(Campos_Valores, ";")

        Dim ultimo As Integer = -1
        ' A segment without "@" belongs to the value before it, and the ";" is put back.
        ' "OBS@a;b;PRICE@1;" gives "OBS@a;b", an empty segment and "PRICE@1". The first segment
        ' must therefore hold an "@".
        For i = 0 To UBound(arCampos_Valores) - 1
            If (InStr(arCampos_Valores(i), "@") > 0) Then
                ultimo = i
                Continue For
            Else
                arCampos_Valores(ultimo) += ";" + arCampos_Valores(i)
                arCampos_Valores(i) = ""
            End If
        Next

        Dim arCampos_Valores1() As String
        ' The arrays are one element longer than the split. The unused entries stay Nothing, and
        ' because VB compares Nothing as equal to "", the Esquema loops skip them.
        ReDim arCampos_Valores1(UBound(arCampos_Valores) + 1)
        Dim arCampos_Valores2() As String
        ReDim arCampos_Valores2(UBound(arCampos_Valores) + 1)


        ' The first pair is handled apart so that listaCampos does not start with a comma.
        If arCampos_Valores(0) <> "" Then
            arCampos_Valores1(0) = Split(arCampos_Valores(0), "@")(0)
            ' The field is the text before the first "@". The value is everything after it, since
            ' InStr counts from 1 and Substring counts from 0. "PRICE@2,5" gives "PRICE" and
            ' "2,5". Any further "@" inside the value becomes a quote.
            Dim s = arCampos_Valores(0).Substring(InStr(arCampos_Valores(0), "@"))
            arCampos_Valores2(0) = s.Replace("@", "'")
            listaCampos = arCampos_Valores1(0)
        End If
        For i = 1 To UBound(arCampos_Valores) - 1
            If arCampos_Valores(i) <> "" Then
                arCampos_Valores1(i) = Split(arCampos_Valores(i), "@")(0)
                Dim s = arCampos_Valores(i).Substring(InStr(arCampos_Valores(i), "@"))
                arCampos_Valores2(i) = s.Replace("@", "'")
                listaCampos += "," + arCampos_Valores1(i)
            End If
        Next
        ' Columns are added in the same order as their values at the two checks below, which keeps
        ' the two lists lined up.
        If idCliente > 0 Then
            listaCampos += ",ID_CLIENTE"
        End If
        If tienda > 0 Then
            listaCampos += ",TIENDA"
        End If

        ' The comma-separated values in field order, typed by EsquemaInsert.
        Dim sConsulta As String = EsquemaInsert(Tabla, arCampos_Valores1, arCampos_Valores2)
        If sConsulta.Length > 0 Then
            If idCliente > 0 Then sConsulta = sConsulta & "," & idCliente
            If tienda > 0 Then sConsulta = sConsulta & "," & tienda

            Dim strComandoInsert As String
            ' For example, table T with "NAME@abc;PRICE@2,5;", a Double PRICE, a comma culture and
            ' idCliente 5 gives: INSERT INTO T (NAME,PRICE,ID_CLIENTE) VALUES ('abc', 2.5,5).
            strComandoInsert = "INSERT INTO " & Tabla & " (" & listaCampos & ") VALUES (" & sConsulta & ")"
            Op = GrabacionBD(strComandoInsert)
        End If
        Return Op
    End Function
    ''' <summary>
    ''' Updates with either a ready-made SET list or "FIELD@value;" pairs, plus a condition. The
    ''' condition gets WHERE and parentheses, and ID_CLIENTE and TIENDA filters are added when they
    ''' are set. Returns GrabacionBD's result.
    ''' </summary>
    Public Function Update_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, Optional ByVal condicion As String = "") As Integer
        Dim i As Integer
        Dim Op As Integer = 0

        'Una lista SET sin @ delante de su primer = (campo=valor, campo2='x') se usa tal cual; campo@valor; se traduce.
        Dim esListaSet As Boolean = InStr(Campos_Valores, "@") = 0 OrElse (InStr(Campos_Valores, "=") > 0 AndAlso InStr(Campos_Valores, "=") < InStr(Campos_Valores, "@"))
        Dim arCampos_Valores() As String
        ' A SET list is split from an empty string, which gives a single empty element, so the
        ' loops below do nothing.
        arCampos_Valores = Microsoft.VisualBasic.Split(If(esListaSet, "", Campos_Valores), ";")

        Dim ultimo As Integer = -1
        For i = 0 To UBound(arCampos_Valores) - 1
            If (InStr(arCampos_Valores(i), "@") > 0) Then
                ultimo = i
                Continue For
            Else
                arCampos_Valores(ultimo) += ";" + arCampos_Valores(i)
                arCampos_Valores(i) = ""
            End If
        Next

        Dim arCampos_Valores1() As String
        ReDim arCampos_Valores1(UBound(arCampos_Valores) + 1)
        Dim arCampos_Valores2() As String
        ReDim arCampos_Valores2(UBound(arCampos_Valores) + 1)

        For i = 0 To UBound(arCampos_Valores) - 1
            If arCampos_Valores(i) <> "" Then
                arCampos_Valores1(i) = Split(arCampos_Valores(i), "@")(0)
                Dim s = arCampos_Valores(i).Substring(InStr(arCampos_Valores(i), "@"))
                arCampos_Valores2(i) = s.Replace("@", "'")
            End If
        Next

        Dim strComandoUpdate As String
        Dim strComando As String

        ' The raw list is used as the SET text. Otherwise the pairs become "FIELD = value" typed
        ' by the column: the ADO variant for Jet and ACE, and the trimming variant for other
        ' providers.
        If esListaSet Then
            strComandoUpdate = Campos_Valores
        ElseIf esConectorADO Then
            strComandoUpdate = EsquemaSqlExpressADO(Tabla, arCampos_Valores1, arCampos_Valores2)
        Else
            strComandoUpdate = EsquemaSqlExpress(Tabla, arCampos_Valores1, arCampos_Valores2)
        End If


        condicion = Trim(condicion)
        'Una condición que ya trae su WHERE (" WHERE ID=4") se toma sin él: el WHERE se pone aquí.
        If UCase(condicion).StartsWith("WHERE ") Then condicion = Trim(condicion.Substring(6))

        If esConectorADO Then
            If condicion <> "" Then condicion = " WHERE (" + condicion + ")"
        Else
            If condicion <> "" Then
                ' Only a lower-case " and " splits the text, and the parts are joined again with a
                ' space before each. "A=1 and B=2" becomes " WHERE ( A=1 and  B=2)". An upper-case
                ' AND passes the check but does not split, and the condition is simply wrapped.
                If LCase(condicion).Contains(" and ") Then
                    Dim delimitadores(0) As String
                    delimitadores(0) = " and "

                    Dim arcond() As String = condicion.Split(delimitadores, StringSplitOptions.None)
                    Dim ncond As String = ""
                    For i = 0 To arcond.Count - 1
                        If (i = arcond.Count - 1) Then
                            ncond += " " + arcond(i).ToString
                        Else
                            ncond += " " + arcond(i).ToString + " and "
                        End If
                    Next

                    condicion = " WHERE (" + ncond + ")"
                Else
                    condicion = " WHERE (" + condicion + ")"
                End If
            End If
        End If

        ' Both inner branches append the same filter. With an empty condition and client 5 the
        ' result is " WHERE ID_CLIENTE = 5". After " WHERE (ID=4)" it is " WHERE (ID=4) and
        ' ID_CLIENTE = 5".
        If idCliente > 0 Then If esConectorADO Then condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " and ") & "ID_CLIENTE = " & idCliente Else condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " and ") & "ID_CLIENTE = " & idCliente
        If tienda > 0 Then If esConectorADO Then condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " and ") & "TIENDA = " & tienda Else condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " and ") & "TIENDA = " & tienda
        If esConectorADO Then
            strComando = "UPDATE " & Tabla & " SET " & strComandoUpdate & condicion
        Else
            strComando = "UPDATE " & Tabla & " SET " & strComandoUpdate & condicion
        End If
        Op = GrabacionBD(strComando)


        Return Op

    End Function
    ''' <summary>
    ''' Deletes with the condition in parentheses and the client and store filters. Unlike
    ''' Update_BD_Local, a leading WHERE in condicion is kept as it is. With an empty condition and
    ''' both ids at 0, no WHERE is written and every row of the table is deleted.
    ''' </summary>
    Public Function Delete_BD_Local(ByVal Tabla As String, Optional ByVal condicion As String = "") As Integer
        Dim Op As Integer = 0

        condicion = Trim(condicion)
        If condicion <> "" Then
            If esConectorADO Then
                ' GrabacionBD then rewrites "dm" again, but "d/m" no longer contains it, so
                ' nothing is rewritten twice.
                condicion = condicion.Replace("dm", "d/m")
                condicion = condicion.Replace("md", "m/d")

            End If
            condicion = " WHERE (" + condicion + ")"
        End If

        If idCliente > 0 Then condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " and ") & "ID_CLIENTE = " & idCliente
        If tienda > 0 Then condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " and ") & "TIENDA = " & tienda

        Dim strComando As String = "DELETE FROM " & Tabla & condicion
        Op = GrabacionBD(strComando)

        Return Op

    End Function

    'Métodos auxiliares para la creación de las consultas
    Private Function EsquemaInsert(ByVal Tabla As String, ByVal arCampos1() As String, ByVal arCampos2() As String) As String
        ' Builds the VALUES list. It loads the table with SELECT * to learn each column's .NET
        ' type, then writes each value by that type. Integer and byte columns are written bare,
        ' Doubles have their separators converted, an empty Boolean becomes 0, and everything else
        ' is quoted. A field name the table lacks makes the type lookup throw to the caller.
        Dim i As Integer
        Dim strComando As String = ""
        Dim lTabla As New DataSet
        Dim adaptador As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & Tabla, conexion)

        lTabla.Reset()
        adaptador.Fill(lTabla, "Tabla")

        For i = 0 To UBound(arCampos1) - 1
            If arCampos1(i) = "" Then
                Continue For
            End If
            If arCampos2(i) Is Nothing = False Then
                If arCampos2(i).Contains("@") Then
                    arCampos2(i) = arCampos2(i).Replace("@", "'")
                End If

                If esConectorADO Then
                    ' On Jet or ACE a value that is exactly dm or md, in any case, is wrapped in
                    ' hashes. GrabacionBD later turns #dm# into #d/m#.
                    If LCase(arCampos2(i)) = "dm" Then
                        arCampos2(i) = "#dm#"
                    End If
                    If LCase(arCampos2(i)) = "md" Then
                        arCampos2(i) = "#md#"
                    End If
                    ' Every "=" in the value is removed, text values included: "=5" becomes "5".
                    If arCampos2(i).Contains("=") Then
                        arCampos2(i) = arCampos2(i).Replace("=", "")
                    End If
                End If
            End If

            Dim TipoCampo As String = lTabla.Tables("Tabla").Columns(arCampos1(i)).DataType.ToString
            Select Case TipoCampo
                Case "System.Int16"
                    strComando = strComando & arCampos2(i) & ", "
                Case "System.Int32"
                    strComando = strComando & arCampos2(i) & ", "
                Case "System.Int64"
                    strComando = strComando & arCampos2(i) & ", "
                Case "System.Byte"
                    strComando = strComando & arCampos2(i) & ", "
                Case "System.Double"
                    Dim campoTraducido As String = arCampos2(i)
                    ' With a comma culture, "1.234,56" becomes "1234.56". With a dot culture,
                    ' "1,234.56" becomes "1234.56".
                    If cultureString = "," Then
                        campoTraducido = campoTraducido.Replace(".", "")
                        campoTraducido = campoTraducido.Replace(",", ".")
                    Else
                        campoTraducido = campoTraducido.Replace(",", "")
                    End If
                    strComando = strComando & campoTraducido & ", "
                Case "System.Boolean"
                    strComando = strComando & IIf(arCampos2(i).Length = 0, 0, arCampos2(i)) & ", "
                Case "System.String"
                    strComando = strComando & "'" & arCampos2(i) & "', "
                Case "System.DateTime"
                    strComando = strComando & "'" & arCampos2(i) & "', "
                Case "System.Sbyte"
                    strComando = strComando & "'" & arCampos2(i) & "', "
                Case Else
                    strComando = strComando & "'" & arCampos2(i) & "', "
            End Select
        Next

        ' Removes the trailing ", " left after the last value.
        strComando = Mid(strComando, 1, Len(strComando) - 2)
        Return strComando

    End Function
    ''' <summary>
    ''' Builds the SET list for Jet and ACE by the same type rules as EsquemaInsert, written as
    ''' "FIELD = value". "PRICE@3;" on an integer column gives "PRICE = 3", and "NAME@abc;" on a
    ''' text column gives "NAME = 'abc'".
    ''' </summary>
    Private Function EsquemaSqlExpressADO(ByVal Tabla As String, ByVal arCampos1() As String, ByVal arCampos2() As String) As String
        Dim i As Integer
        Dim strComando As String = ""
        Dim lTabla As New DataSet
        Dim adaptador As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & Tabla, conexion)

        lTabla.Reset()
        adaptador.Fill(lTabla, "Tabla")

        For i = 0 To UBound(arCampos1) - 1
            If arCampos1(i) = "" Then
                Continue For
            End If
            If arCampos2(i) Is Nothing = False Then
                If arCampos2(i).Contains("@") Then
                    arCampos2(i) = arCampos2(i).Replace("@", "'")
                End If

                If esConectorADO Then
                    If LCase(arCampos2(i)) = "dm" Then
                        arCampos2(i) = "#dm#"
                    End If
                    If LCase(arCampos2(i)) = "md" Then
                        arCampos2(i) = "#md#"
                    End If
                    If arCampos2(i).Contains("=") Then
                        arCampos2(i) = arCampos2(i).Replace("=", "")
                    End If
                End If
            End If

            Dim TipoCampo As String = lTabla.Tables("Tabla").Columns(arCampos1(i)).DataType.ToString
            Select Case TipoCampo
                Case "System.Int16"
                    strComando = strComando & arCampos1(i) & " = " & arCampos2(i) & ", "
                Case "System.Int32"
                    strComando = strComando & arCampos1(i) & " = " & arCampos2(i) & ", "
                Case "System.Int64"
                    strComando = strComando & arCampos1(i) & " = " & arCampos2(i) & ", "
                Case "System.Byte"
                    strComando = strComando & arCampos1(i) & " = " & arCampos2(i) & ", "
                Case "System.Double"
                    Dim campoTraducido As String = arCampos2(i)
                    If cultureString = "," Then
                        campoTraducido = campoTraducido.Replace(".", "")
                        campoTraducido = campoTraducido.Replace(",", ".")
                    Else
                        campoTraducido = campoTraducido.Replace(",", "")
                    End If
                    strComando = strComando & arCampos1(i) & " = " & campoTraducido & ", "
                Case "System.Boolean"
                    strComando = strComando & arCampos1(i) & " = " & IIf(arCampos2(i).Length = 0, 0, arCampos2(i)) & ", "
                Case "System.String"
                    strComando = strComando & arCampos1(i) & " = '" & arCampos2(i) & "', "
                Case "System.DateTime"
                    strComando = strComando & arCampos1(i) & " = '" & arCampos2(i) & "', "
                Case "System.Sbyte"
                    strComando = strComando & arCampos1(i) & " = '" & arCampos2(i) & "', "
                Case Else
                    strComando = strComando & arCampos1(i) & " = '" & arCampos2(i) & "', "
            End Select
        Next

        strComando = Mid(strComando, 1, Len(strComando) - 2)
        Return strComando

    End Function
    ''' <summary>
    ''' Builds the SET list for other providers. The field names and values are trimmed and each
    ''' assignment starts with a space, so "PRICE @ 3;" gives " PRICE = 3". The column lookup uses
    ''' the trimmed name as well.
    ''' </summary>
    Private Function EsquemaSqlExpress(ByVal Tabla As String, ByVal arCampos1() As String, ByVal arCampos2() As String) As String
        Dim prefijo As String = " "
        Dim i As Integer
        Dim strComando As String = ""
        Dim lTabla As New DataSet
        Dim adaptador As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & Tabla, conexion)

        lTabla.Reset()
        adaptador.Fill(lTabla, "Tabla")

        For i = 0 To UBound(arCampos1) - 1
            If arCampos1(i) = "" Then
                Continue For
            End If
            If arCampos2(i) Is Nothing = False Then
                If arCampos2(i).Contains("@") Then
                    arCampos2(i) = arCampos2(i).Replace("@", "'")
                End If

                If esConectorADO Then
                    If LCase(arCampos2(i)) = "dm" Then
                        arCampos2(i) = "#dm#"
                    End If
                    If LCase(arCampos2(i)) = "md" Then
                        arCampos2(i) = "#md#"
                    End If
                    If arCampos2(i).Contains("=") Then
                        arCampos2(i) = arCampos2(i).Replace("=", "")
                    End If
                End If
            End If

            Dim TipoCampo As String = lTabla.Tables("Tabla").Columns(Trim(arCampos1(i))).DataType.ToString
            Select Case TipoCampo
                Case "System.Int16"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = " & Trim(arCampos2(i)) & ", "
                Case "System.Int32"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = " & Trim(arCampos2(i)) & ", "
                Case "System.Int64"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = " & Trim(arCampos2(i)) & ", "
                Case "System.Byte"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = " & Trim(arCampos2(i)) & ", "
                Case "System.Double"
                    Dim campoTraducido As String = Trim(arCampos2(i))
                    If cultureString = "," Then
                        campoTraducido = campoTraducido.Replace(".", "")
                        campoTraducido = campoTraducido.Replace(",", ".")
                    Else
                        campoTraducido = campoTraducido.Replace(",", "")
                    End If
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = " & campoTraducido & ", "
                Case "System.Boolean"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = " & IIf(arCampos2(i).Length = 0, 0, Trim(arCampos2(i))) & ", "
                Case "System.String"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = '" & Trim(arCampos2(i)) & "', "
                Case "System.DateTime"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = '" & Trim(arCampos2(i)) & "', "
                Case "System.Sbyte"
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = '" & Trim(arCampos2(i)) & "', "
                Case Else
                    strComando = strComando & prefijo & Trim(arCampos1(i)) & " = '" & Trim(arCampos2(i)) & "', "
            End Select
        Next

        strComando = Mid(strComando, 1, Len(strComando) - 2)
        Return strComando

    End Function

    ''' <summary>
    ''' Writes one row to INCIDENCIAS with the current date and time, in the culture's short
    ''' formats. If DetalleModificacion is empty, only the code, table, condition, free text and
    ''' author are stored. Otherwise it also stores the key field and two changed fields, with the
    ''' values that TomarValores reads from the table at this moment. The call must therefore come
    ''' before the change is written for those values to be the old ones.
    ''' </summary>
    Public Sub GenerarIncidencia(ByVal Tabla As String, ByVal condicion As String, ByVal cadenaValores As String, ByVal DetalleModificacion As String, ByVal codigoIncidencia As String, ByVal codEmpleado_Autor As Long, Optional textolibreincidencia As String = "")
        Dim sConsultaI As String = ""

        Dim valorPrimaryKey As String = ""
        Dim valorNuevoPK As String = ""
        Dim valorInicial As String = ""
        Dim valorNuevo As String = ""
        Dim valorInicial2 As String = ""
        Dim valorNuevo2 As String = ""
        Dim PrimaryKey As String = ""
        Dim CampoTratamiento As String = ""
        Dim CampoTratamiento2 As String = ""


        sConsultaI = ""
        If DetalleModificacion = "" Then
            sConsultaI = "INSERT INTO INCIDENCIAS (FECHA_INCIDENCIA, HORA_INCIDENCIA,COD_INCIDENCIA, ID_TABLA_AFECTADA ,CONDICION_CAMBIO, textolibre, CODIGO_EMPLEADO_AUTOR) VALUES ('"
            ' Quotes in the condition become "*" so it fits in a text literal, while quotes in the
            ' free text are doubled.
            sConsultaI = sConsultaI & DateTime.Now.ToShortDateString & "','" & DateTime.Now.ToShortTimeString & "','" & codigoIncidencia & "','" & Tabla & "','" & Replace(condicion, "'", "*") & "','" & Replace(textolibreincidencia, "'", "''") & "'," & codEmpleado_Autor & ");"
            GrabacionBD(sConsultaI)
        Else
            ' The items at positions 1 to 3 after splitting on ";" are used, and the first is
            ' ignored. "X;ID;PRICE;NAME" gives the key ID and the fields PRICE and NAME. The
            ' detail string needs at least four parts.
            PrimaryKey = Split(DetalleModificacion, ";")(1)
            CampoTratamiento = Split(DetalleModificacion, ";")(2)
            CampoTratamiento2 = Split(DetalleModificacion, ";")(3)

            ' When TomarValores returns False, because no field names are given, no row matches or
            ' the query fails, no incidence is written.
            If TomarValores(Tabla, condicion, cadenaValores, PrimaryKey, valorPrimaryKey, valorNuevoPK, CampoTratamiento, valorInicial, valorNuevo, CampoTratamiento2, valorInicial2, valorNuevo2) = True Then
                sConsultaI = "INSERT INTO INCIDENCIAS (FECHA_INCIDENCIA, HORA_INCIDENCIA,COD_INCIDENCIA, ID_TABLA_AFECTADA, CONDICION_CAMBIO, CAMPO_PRIMARY_KEY, valor_CampoPK, CAMPO_CAMBIADO, VALOR_CAMPO_INICIAL, CAMPO_CAMBIADO2, VALOR_CAMPO_INICIAL2, textolibre, CODIGO_EMPLEADO_AUTOR ) VALUES ('"
                sConsultaI = sConsultaI & DateTime.Now.ToShortDateString & "','" & DateTime.Now.ToShortTimeString & "','" & codigoIncidencia & "','" & Tabla & "','" & Replace(condicion, "'", "*") & "','" & PrimaryKey & "','" & valorPrimaryKey & "','" & CampoTratamiento & "','" & valorInicial & "','" & CampoTratamiento2 & "','" & valorInicial2 & "','" & Replace(textolibreincidencia, "'", "''") & "'," & codEmpleado_Autor & ");"
                GrabacionBD(sConsultaI)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Looks up a field in "FIELD@value#FIELD@value#". The name is matched trimmed and
    ''' case-insensitively, and the value is returned upper-cased and trimmed with one surrounding
    ''' quote removed from each side. It returns an empty string when the field is not found. Only
    ''' the text between the first and second "@" counts as the value.
    ''' </summary>
    Private Function ObtenerValorCampo(ByVal cadVal As String, ByVal nombreCampo As String) As String
        Dim arrayCampos As String() = Split(cadVal, "#")
        Dim indice As Integer
        Dim resp As Boolean = False
        Dim valor As String = ""

        indice = 0
        If UBound(arrayCampos) > 0 Then
            ' The loop stops before the last element. "PRICE@'abc'#NAME@x#" finds NAME as "X" and
            ' PRICE as "ABC", but an item after the final "#" is never searched.
            While indice < UBound(arrayCampos) And resp = False
                If Trim(UCase(Split(arrayCampos(indice), "@")(0))) = UCase(nombreCampo) Then
                    valor = UCase(Split(arrayCampos(indice), "@")(1))
                    valor = Trim(valor)
                    If Left(valor, 1) = "'" Then valor = Mid(valor, 2)
                    If Right(valor, 1) = "'" Then valor = Mid(valor, 1, Len(valor) - 1)
                    resp = True
                Else
                    indice = indice + 1
                End If
            End While
        Else
            ' A string without "#" holds one item: "PRICE@5" asked for PRICE gives "5".
            If Trim(UCase(Split(arrayCampos(indice), "@")(0))) = UCase(nombreCampo) Then
                valor = UCase(Split(arrayCampos(indice), "@")(1))
                valor = Trim(valor)
                If Left(valor, 1) = "'" Then valor = Mid(valor, 2)
                If Right(valor, 1) = "'" Then valor = Mid(valor, 1, Len(valor) - 1)
            End If
        End If

        Return valor
    End Function
    ''' <summary>
    ''' Consulta el nombre de la BD que se está trabajando
    ''' </summary>
    ''' <returns>Nombre de la BD</returns>
    Public Function obtenerNombreBD() As String
        ' The file name of DataSource up to its first dot, upper-cased: a data source ending in
        ' "store.accdb" gives "STORE".
        Dim nombreBD As String = ""
        'MS ACCESS
        nombreBD = Split(IO.Path.GetFileName(conexion.DataSource), ".")(0)

        Return UCase(nombreBD)
    End Function

    ''' <summary>
    ''' The folder of the calling assembly's file, with "\Cabecera" added when cabecera is True.
    ''' </summary>
    Private Function ObtenerRutaModulo(Optional ByVal cabecera As Boolean = False) As String
        Dim RutaModulo = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetCallingAssembly.Location)
        If cabecera Then RutaModulo = RutaModulo & "\Cabecera"

        Return RutaModulo
    End Function
End Class
