''' <summary>
''' Wraps one open OLE DB connection to a local .mdf database file and turns caller strings into SQL
''' that it runs there. The shared openers pick the file, from a prompt or from an argument, open it
''' and hand the open connection to the constructor, which sets the flags itrasBD, bdGarravio and
''' idCliente from the connection string. Those flags then steer how queries are rewritten and how
''' inserts, updates and deletes are built. The write helpers parse field/value strings, read the
''' target table's column types through the Montar_* builders to format each value, and pass the
''' finished statement to GrabacionBD. Updates can first log an incidence row, and some writes also
''' append their SQL to a text file.
''' </summary>
Public Class ConexionNet
    'Se podria hacer una clase abstracta y heredar de esa porque solo se diferena en...'
    Public Property _conexion As OleDb.OleDbConnection
    ''' <summary>
    ''' Read once in the constructor from the current thread's culture. The Montar_* builders use it
    ''' to normalise System.Double values, so a culture change after construction is not seen.
    ''' </summary>
    Private separadorDecimal As String
    ''' <summary>
    ''' Set only in the constructor. When True, the query and write methods replace dbo., ISNULL,
    ''' GETDATE() and 0.0000 before running, and the update paths build their WHERE text
    ''' differently.
    ''' </summary>
    Private itrasBD As Boolean = False
    ''' <summary>
    ''' -1 means no client filter. Otherwise the bdGarravio insert adds a CONTROL_ID_CLIENTE column
    ''' with this value, and the bdGarravio update and Delete_BD_Local add CONTROL_ID_CLIENTE =
    ''' value to their condition. The constructor sets it to 1 together with bdGarravio.
    ''' </summary>
    Public Property idCliente As Long = -1
    ''' <summary>
    ''' The tienda parameters of Insert_BD_Local, Update_BD_Local and Delete_BD_Local shadow this
    ''' property, so inside those methods tienda is always the argument.
    ''' </summary>
    Public Property tienda As Integer = -1
    ''' <summary>
    ''' When True, Insert_BD_Local and Update_BD_Local take their first parsed branch, which adds
    ''' the client filter and turns extra colons into ¿. Delete_BD_Local then appends condicion
    ''' without adding WHERE.
    ''' </summary>
    Public bdGarravio As Boolean = False

    ''' <summary>
    ''' Asks the user for a program choice and opens the matching database beside the executable.
    ''' Digits 0 to 8 pick a fixed name, and any other text is used as the file name itself, so
    ''' typing X opens StartupPath\X.mdf. An empty answer, which is also what InputBox returns on
    ''' Cancel, gives Nothing without any attempt to connect. A failed Open shows the exception and
    ''' also gives Nothing, so callers must check the result.
    ''' </summary>
    Public Shared Function AbrirConexion() As ConexionNet
        AbrirConexion = Nothing
        Dim valorEntrada As String
        Dim tipo_programa As String = ""
        Dim es_gestion As Boolean = False
        valorEntrada = InputBox("Pon el valor de la ruta del tipo de programa", "Elige una base de datos", "", , )
        Dim rutaBaseDatosFac As String = ""
        Dim iMsgBox As Long = -1

        ' Trim applies only to the match. Case Else keeps the raw input, spaces included.
        Select Case Trim(valorEntrada)
            Case "0"
                tipo_programa = "FENRANIA"
            Case "1"
                tipo_programa = "SOLVER"
            Case "2"
                tipo_programa = "PROGRAMA2"
            Case "3"
                tipo_programa = "PROGRAMA3"
            Case "4"
                tipo_programa = "PROGRAMA4"
            Case "5"
                tipo_programa = "PROGRAMA5"
            Case "6"
                tipo_programa = "PROGRAMA6"
            Case "7"
                tipo_programa = "PROGRAMA7"
            Case "8"
                tipo_programa = "PROGRAMA8"
            Case Else
                tipo_programa = valorEntrada

        End Select
        If tipo_programa.Length > 0 Then
            ' The file is the chosen name plus .mdf in the startup folder, so input 1 gives
            ' StartupPath\SOLVER.mdf.
            rutaBaseDatosFac = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\" & tipo_programa & ".mdf"

            If es_gestion Then
                rutaBaseDatosFac = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=\somos\" & tipo_programa & ".mdf"
            End If
            ' The connection is opened here, before construction, because the constructor only
            ' reads its connection string and never opens it.
            Dim conn As New OleDb.OleDbConnection(rutaBaseDatosFac)
            Try
                conn.Open()

                AbrirConexion = New ConexionNet(conn)

            Catch ex As Exception
                MsgBox(ex.ToString)
                AbrirConexion = Nothing
            End Try
        Else
            AbrirConexion = Nothing
        End If


    End Function
    ''' <summary>
    ''' Works like AbrirConexion without the prompt: tipoPrograma is used directly as the file name
    ''' under the startup folder. An empty name returns Nothing, and an open failure shows the
    ''' exception in a message box and returns Nothing.
    ''' </summary>
    Public Shared Function AbrirConexionXTipoPrograma(tipoPrograma As String) As ConexionNet
        AbrirConexionXTipoPrograma = Nothing
        Dim rutaBaseDatosFac As String = ""
        Dim iMsgBox As Long = -1

        If tipoPrograma.Length > 0 Then
            rutaBaseDatosFac = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\" & tipoPrograma & ".mdf"
            Dim conn As New OleDb.OleDbConnection(rutaBaseDatosFac)
            Try
                conn.Open()

                AbrirConexionXTipoPrograma = New ConexionNet(conn)

            Catch ex As Exception
                MsgBox(ex.ToString)
                AbrirConexionXTipoPrograma = Nothing
            End Try
        Else
            AbrirConexionXTipoPrograma = Nothing
        End If


    End Function

    ''' <summary>
    ''' Stores the connection and sets the flags from its connection string, compared in lower case
    ''' anywhere in the string, folder names included. A string containing pantallasixdabex or sol
    ''' sets itrasBD, and only in that case can one that also contains solver or factu set
    ''' bdGarravio and idCliente = 1. For example, a Data Source ending in SOLVER.mdf contains both
    ''' sol and solver, so all three are set, while one ending in Gestion.mdf sets none.
    ''' </summary>
    Public Sub New(ByVal Conexion As OleDb.OleDbConnection)
        _conexion = Conexion
        separadorDecimal = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator

        If LCase(Conexion.ConnectionString).Contains("pantallasixdabex") Or LCase(Conexion.ConnectionString).Contains("sol") Then

            itrasBD = True
            If LCase(Conexion.ConnectionString).Contains("solver") Or LCase(Conexion.ConnectionString).Contains("factu") Then
                bdGarravio = True
                idCliente = 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs a SELECT and returns a live OleDbDataReader on the shared connection, or Nothing on
    ''' failure. An OleDbException is swallowed silently, while any other exception is shown in a
    ''' message box. The caller owns the reader and must close it before the connection can open
    ''' another one.
    ''' </summary>
    Public Function ConsultaBD(ByVal consulta As String) As OleDb.OleDbDataReader
        ConsultaBD = Nothing
        Dim comando As OleDb.OleDbCommand
        Dim r As OleDb.OleDbDataReader
        ' String.Replace is case-sensitive, so only the exact forms dbo. and ISNULL change, while
        ' GETDATE() is matched in any case. For example, SELECT ISNULL(x,0) FROM dbo.T WHERE
        ' f<GETDATE() becomes SELECT na_zero(x,0) FROM T WHERE f<Now().
        If itrasBD Then

            consulta = consulta.Replace("dbo.", "")
            consulta = consulta.Replace("ISNULL", "na_zero")

            consulta = Text.RegularExpressions.Regex.Replace(consulta, "GETDATE\(\)", "Now()", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "0\.0000", "0", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If

        comando = New OleDb.OleDbCommand
        Try
            comando = New OleDb.OleDbCommand(consulta, _conexion)
            r = comando.ExecuteReader()
            ConsultaBD = r
        Catch ex As OleDb.OleDbException

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Runs on the success path and on both failure paths, since neither Catch rethrows.
        If Not comando Is Nothing Then comando.Dispose()

    End Function

    ''' <summary>
    ''' Fills a DataTable through a data adapter and returns a DataTableReader over it, so the whole
    ''' result is loaded into memory and no reader stays open on the connection. It returns Nothing
    ''' on any failure. Only an OleDbException raised while itrasBD is set is reported, together
    ''' with the rewritten query and the error code.
    ''' </summary>
    Public Function ConsultaBD_DataTableReader(ByVal consulta As String) As DataTableReader
        ConsultaBD_DataTableReader = Nothing
        If itrasBD Then
            consulta = consulta.Replace("dbo.", "")
            consulta = consulta.Replace("ISNULL", "na_zero")

            consulta = Text.RegularExpressions.Regex.Replace(consulta, "GETDATE\(\)", "Now()", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "0\.0000", "0", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If
        Try
            Dim adaptador As OleDb.OleDbDataAdapter
            Dim oTable As DataTable

            adaptador = New OleDb.OleDbDataAdapter(consulta, _conexion)
            oTable = New DataTable
            adaptador.Fill(oTable)
            ' CreateDataReader reads from the in-memory table, so the reader stays usable after
            ' the adapter is gone.
            ConsultaBD_DataTableReader = oTable.CreateDataReader

        Catch exole As OleDb.OleDbException
            If itrasBD Then MsgBox("Error en la consulta: " + consulta + vbCrLf + vbCrLf + exole.ToString + vbCrLf + vbCrLf & exole.ErrorCode, MsgBoxStyle.Information, "Atenciòn")
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the filled DataTable itself and swallows every exception. If Fill fails, the result
    ''' is the new, possibly partly filled table rather than Nothing, so an empty table can mean no
    ''' rows or a failed query.
    ''' </summary>
    Public Function ConsultaBD_DataTable(ByVal consulta As String) As DataTable

        ConsultaBD_DataTable = Nothing
        If itrasBD Then
            consulta = consulta.Replace("dbo.", "")
            consulta = consulta.Replace("ISNULL", "na_zero")

            consulta = Text.RegularExpressions.Regex.Replace(consulta, "GETDATE\(\)", "Now()", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "0\.0000", "0", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If
        Try
            Dim adaptador As OleDb.OleDbDataAdapter

            adaptador = New OleDb.OleDbDataAdapter(consulta, _conexion)
            ConsultaBD_DataTable = New DataTable
            adaptador.Fill(ConsultaBD_DataTable)

        Catch exole As OleDb.OleDbException

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Executes an INSERT, UPDATE or DELETE and returns the affected row count. It returns 0 when
    ''' the statement fails: silently for an OleDbException, and with a message box for any other
    ''' exception. The Insert_, Update_ and Delete_BD_Local helpers and the incidence loggers all
    ''' run their SQL through here, so the itrasBD rewrite applies to each of them.
    ''' </summary>
    Public Function GrabacionBD(ByVal consulta As String) As Integer
        GrabacionBD = 0
        Dim comando As OleDb.OleDbCommand
        Dim r As Integer
        If itrasBD Then
            consulta = consulta.Replace("dbo.", "")
            consulta = consulta.Replace("ISNULL", "na_zero")
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "GETDATE\(\)", "Now()", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "0\.0000", "0", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End If
        comando = New OleDb.OleDbCommand
        Try
            comando = New OleDb.OleDbCommand(consulta, _conexion)
            r = comando.ExecuteNonQuery()
            GrabacionBD = r
        Catch ex As OleDb.OleDbException

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not comando Is Nothing Then comando.Dispose()

    End Function

    ''' <summary>
    ''' Same as GrabacionBD except that ISNULL is left as written under itrasBD. Only dbo.,
    ''' GETDATE() and 0.0000 are rewritten.
    ''' </summary>
    Public Function GrabacionBDSinCambio(ByVal consulta As String) As Integer
        GrabacionBDSinCambio = 0
        Dim comando As OleDb.OleDbCommand
        Dim r As Integer
        If itrasBD Then

            consulta = consulta.Replace("dbo.", "")
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "GETDATE\(\)", "Now()", Text.RegularExpressions.RegexOptions.IgnoreCase)
            consulta = Text.RegularExpressions.Regex.Replace(consulta, "0\.0000", "0", Text.RegularExpressions.RegexOptions.IgnoreCase)

        End If
        comando = New OleDb.OleDbCommand
        Try
            comando = New OleDb.OleDbCommand(consulta, _conexion)
            r = comando.ExecuteNonQuery()
            GrabacionBDSinCambio = r
        Catch ex As OleDb.OleDbException

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
        If Not comando Is Nothing Then comando.Dispose()
    End Function

    ''' <summary>
    ''' Builds the comma-separated VALUES list for the bdGarravio insert. It loads the whole table
    ''' with SELECT * only to learn each column's .NET type, then formats Valores(pos) by the type
    ''' of column Campos(pos): integers are written raw, doubles normalised, strings quoted with
    ''' apostrophes doubled, and anything else quoted. An entry with an empty field name is skipped,
    ''' which keeps the list aligned with the non-empty names the caller put in Columnas.
    ''' </summary>
    Private Function Montar_Select(ByVal Tabla As String, ByVal Campos() As String, ByVal Valores() As String) As String
        Montar_Select = ""
        Dim strSelect As String = ""
        Dim dtSet As New DataSet
        Dim dtAdapter As OleDb.OleDbDataAdapter
        dtAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM " & Tabla, _conexion)
        dtSet.Reset()
        dtAdapter.Fill(dtSet, "datos")
        Dim pos As Integer
        ' The loop stops at UBound - 1 because the arrays come from a °-terminated string whose
        ' last split piece is empty. For example, a:1°b:2° gives three pieces and two fields.
        For pos = 0 To UBound(Campos) - 1
            If Campos(pos) = "" Then
            Else
                If Not Valores(pos) Is Nothing Then
                    ' The text () inside a value is replaced with Now(), so a bare () becomes
                    ' Now().
                    If Valores(pos).Contains("()") Then Valores(pos) = Valores(pos).Replace("()", "Now()")
                    ' Under itrasBD, a value of exactly 100.0000 is shortened to 100.0, and
                    ' getdate spellings are turned into Now().
                    If itrasBD Then
                        If LCase(Valores(pos)) = "100.0000" Then Valores(pos) = "100.0"
                        If LCase(Valores(pos)) = "now()" Then Valores(pos) = "getdate()"
                        If Valores(pos).Contains("getdate") Then Valores(pos) = Valores(pos).Replace("getdate", "Now()")
                    End If

                End If

                ' This is an exact, case-sensitive match on the column type's full name, so a type
                ' that matches no Case gets the quoted Case Else form. A field name with no
                ' matching column makes the Columns lookup return Nothing, and reading its
                ' DataType then throws to the caller.
                Select Case dtSet.Tables("datos").Columns(Campos(pos)).DataType.ToString
                    Case "System.Int16"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.Int32"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.Int64"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.boolean"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.Double"
                        Dim num As String = Valores(pos)
                        ' Normalises to a dot decimal with no grouping. With a comma separator,
                        ' 1.234,5 becomes 1234,5 and then 1234.5; otherwise 1,234.5 becomes
                        ' 1234.5.
                        If separadorDecimal = "," Then
                            num = num.Replace(".", "")
                            num = num.Replace(",", ".")
                        Else
                            num = num.Replace(",", "")
                        End If

                        strSelect = strSelect + num + ","
                    Case "System.Smalldatetime"
                        strSelect = strSelect & IIf(Valores(pos).Length = 0, 0, Valores(pos)) & ","
                    Case "System.Datetime"
                        strSelect = strSelect + "'" + Valores(pos) + "',"
                    Case "System.Date"
                        strSelect = strSelect + "'" + Valores(pos) + "',"
                    Case "System.String"
                        ' Apostrophes are doubled so the value stays a single literal: O'Neil is
                        ' written as 'O''Neil'.
                        strSelect = strSelect + "'" + Replace(Valores(pos), "'", "''") + "',"
                    Case Else

                        strSelect = strSelect + "'" + Valores(pos) + "',"
                End Select
            End If
        Next
        ' Drops the trailing comma left after the last value.
        strSelect = Mid(strSelect, 1, Len(strSelect) - 1)
        Montar_Select = strSelect
    End Function
    ''' <summary>One element of a SET list (campo='valor' or campo=1, then a comma or the end): the field, then the value.</summary>
    Private Const ElementoListaSet As String = "(\w+)\s*=\s*('(?:[^']|'')*'|[^,']*?)\s*(?:,|$)"
    Public Sub Insert_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, ByVal tienda As String, ByVal Migracion As Boolean, Optional ByVal condicion As String = "")

        ' A SET list (campo='valor',campo2=1,) as most callers write it: its fields and values go in as they are.
        Dim lista = Text.RegularExpressions.Regex.Match(Campos_Valores, "^(?:\s*" & ElementoListaSet & ")+$")
        ' When the whole string is one SET list, each capture of group 1 is a field and each
        ' capture of group 2 is its value, quotes kept. For example, nombre='Ana', edad=3, gives
        ' INSERT INTO T (nombre,edad) VALUES ('Ana',3). This path ignores tienda, Migracion and
        ' idCliente and returns at once.
        If lista.Success Then
            GrabacionBD("INSERT INTO " & Tabla & " (" & String.Join(",", lista.Groups(1).Captures.Cast(Of Text.RegularExpressions.Capture).Select(Function(c) c.Value)) & ") VALUES (" &
                        String.Join(",", lista.Groups(2).Captures.Cast(Of Text.RegularExpressions.Capture).Select(Function(c) c.Value)) & ")")
            Return
        End If
        ' Otherwise Campos_Valores is in the form campo:valor°campo:valor°, ending in °.
        If bdGarravio Then

            Dim r As Integer = 0
            Dim pos As Integer
            Dim Campos() As String
            Dim ValoresSym() As String
            Dim Columnas As String = ""
            Dim P() As String = Split(Campos_Valores, "°")

            ' A piece with no colon cannot start a new field, so it is joined onto the previous
            ' piece and then blanked. This lets a value contain °, though the ° itself is not put
            ' back. For example, nota:a°b°precio:2° gives nota:ab, an empty piece and precio:2.
            For pos = 0 To UBound(P) - 1
                If InStr(P(pos), ":") = 0 Then
                    P(pos - 1) = P(pos - 1) + P(pos)
                    P(pos) = ""
                End If
            Next


            ' Both arrays are sized like P, so blanked pieces leave Nothing entries, which the
            ' builders skip because Nothing compares equal to "".
            ReDim Campos(UBound(P))
            ReDim ValoresSym(UBound(P))

            Dim Valor As String
            ' The first piece is handled before the loop so that Columnas can start without a
            ' leading comma.
            If Not P(0) = "" Then
                Campos(0) = Split(P(0), ":")(0)
                ' InStr is 1-based, so using its result as a 0-based Substring start lands just
                ' after the first colon. For example, hora:10:30 gives 10:30, and the next line
                ' turns that into 10¿30.
                Valor = P(0).Substring(InStr(P(0), ":"))
                ValoresSym(0) = Valor.Replace(":", "¿").Replace("°", "")
                Columnas = Campos(0)
            End If

            For pos = 1 To UBound(P) - 1
                If Not P(pos) = "" Then
                    Campos(pos) = Split(P(pos), ":")(0)
                    Dim ValorPos As String = P(pos).Substring(InStr(P(pos), ":"))
                    ValoresSym(pos) = ValorPos.Replace(":", "¿").Replace("°", "")
                    Columnas = Columnas + "," + Campos(pos)
                End If

            Next

            ' The client column is added to the column list here, and its value is added to the
            ' VALUES list after Montar_Select, so the two stay in the same order.
            If idCliente > -1 Then
                Columnas = Columnas + ",CONTROL_ID_CLIENTE"
            End If
            Dim selectIgualInsertado1 As String = Montar_Select(Tabla, Campos, ValoresSym)


            If selectIgualInsertado1.Length > 0 Then
                If idCliente > -1 Then
                    selectIgualInsertado1 = selectIgualInsertado1 + "," & idCliente
                End If


                Dim strInsert As String = "INSERT INTO " + Tabla + " (" + Columnas + ") VALUES (" + selectIgualInsertado1 + ")"
                ' r stays local, because Insert_BD_Local returns nothing, and this branch never
                ' writes the replay file.
                r = GrabacionBD(strInsert)

            End If
        Else

            Dim pos As Integer
            Dim Campos() As String
            Dim Valores() As String
            Dim Columnas As String = "("
            Dim P() As String = Split(Campos_Valores, "°")

            For pos = 0 To UBound(P) - 1
                If InStr(P(pos), ":") = 0 Then
                    P(pos - 1) = P(pos - 1) + P(pos)
                    P(pos) = ""
                End If
            Next


            ReDim Campos(UBound(P))
            ReDim Valores(UBound(P))

            For pos = 0 To UBound(P) - 1
                If Not P(pos) = "" Then
                    Campos(pos) = Split(P(pos), ":")(0)
                    ' Unlike the bdGarravio branch, only the text between the first and second
                    ' colon is kept, so hora:10:30 gives 10.
                    Valores(pos) = Replace(Split(P(pos), ":")(1), "°", ",")
                    ' pos = UBound(P) - 1 is the last piece before the trailing empty one. At that
                    ' piece the column list is closed, or cod_pv is added as an extra column when
                    ' tienda is given.
                    If pos < UBound(P) - 1 Then
                        Columnas = Columnas + Campos(pos) + ","
                    ElseIf tienda.Length > 0 Then
                        Columnas = Columnas + Campos(pos) + ",cod_pv"
                    Else
                        Columnas = Columnas + Campos(pos) + ")"
                    End If

                End If
            Next
            Dim selectIgualInsertado1 As String = Montar_Select_Valores(Tabla, Campos, Valores)
            If selectIgualInsertado1.Length > 0 Then
                ' Montar_Select_Valores returns (v1,v2). When tienda is given, its closing
                ' parenthesis is cut and the tienda value is appended, so tienda 5 gives (v1,v2,
                ' 5).
                If tienda.Length > 0 Then

                    selectIgualInsertado1 = Mid(selectIgualInsertado1, 1, Len(selectIgualInsertado1) - 1)
                    selectIgualInsertado1 = selectIgualInsertado1 + ", " + tienda + ")"
                End If

                Dim strInsert As String = "INSERT INTO " + Tabla + " " + Columnas + " VALUES " + selectIgualInsertado1

                GrabacionBD(strInsert)
                ' After the insert runs, Migracion appends the same statement to the replay text
                ' file chosen by tienda.
                If Migracion Then GrabaIncidenciasCambiosRemotaDB(strInsert, tienda)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Builds and runs an UPDATE of Tabla and returns the affected row count from GrabacionBD. A
    ''' plain SET list is used as it is. Otherwise Campos_Valores is parsed from the ° form as in
    ''' Insert_BD_Local, and the bdGarravio branch and the other branch differ in how they format
    ''' values, build the condition and whether they log.
    ''' </summary>
    Public Function Update_BD_Local(ByVal Tabla As String, ByVal Campos_Valores As String, ByVal tienda As String, ByVal Migracion As Boolean, Optional ByVal condicion As String = "", Optional ByVal GeneraIncidencia As Boolean = False, Optional ByVal CodIncidencia As String = "", Optional ByVal DetalleModificacion As String = "", Optional ByVal textolibreincidencia As String = "", Optional ByVal codEmpleado_autor As Long = -1) As Integer
        ' A SET list as most callers write it ("set" before it and "where" before the condition may be given): used as it is.
        Dim lista = Text.RegularExpressions.Regex.Match(Campos_Valores, "^\s*(?:set\s+)?((?:" & ElementoListaSet & ")+)$", Text.RegularExpressions.RegexOptions.IgnoreCase)
        ' Group 1 is the whole list. Its trailing comma is cut, and a leading where is stripped
        ' from condicion before WHERE is added back. For example, SET precio=2, nombre='x', with
        ' where id=5 gives UPDATE T SET precio=2, nombre='x' WHERE id=5. tienda, idCliente,
        ' Migracion and GeneraIncidencia do not apply on this path.
        If lista.Success Then
            Dim donde As String = Text.RegularExpressions.Regex.Replace(condicion, "^\s*where\s+", "", Text.RegularExpressions.RegexOptions.IgnoreCase).Trim()
            Return GrabacionBD("UPDATE " & Tabla & " SET " & lista.Groups(1).Value.Trim().TrimEnd(","c) & If(donde.Length > 0, " WHERE " & donde, ""))
        End If
        If bdGarravio Then
            Dim r As Integer = 0
            Dim pos As Integer
            Dim P() As String = Split(Campos_Valores, "°")
            Dim Campos() As String
            Dim Valores() As String
            Dim select1 As String
            Dim selectIgualInsertado2 As String

            For pos = 0 To UBound(P) - 1
                If InStr(P(pos), ":") = 0 Then
                    P(pos - 1) = P(pos - 1) + P(pos)
                    P(pos) = ""
                End If
            Next

            ReDim Campos(UBound(P))
            ReDim Valores(UBound(P))

            For pos = 0 To UBound(P) - 1
                If Not P(pos) = "" Then
                    Campos(pos) = Split(P(pos), ":")(0)
                    Dim Valor As String = P(pos).Substring(InStr(P(pos), ":"))
                    ' The value keeps everything after the first colon, and any further colons
                    ' become ¿, as in the bdGarravio insert.
                    Valores(pos) = Valor.Replace(":", "¿").Replace("°", ",")
                End If

            Next

            ' The _Sol builder writes campo=valor pairs as given, while the other builder trims
            ' them and prefixes [dbo].
            If itrasBD Then
                select1 = Montar_Select_Condicionado_Sol(Tabla, Campos, Valores)
            Else
                select1 = Montar_Select_Condicionado(Tabla, Campos, Valores)
            End If


            ' Here condicion is a bare expression, and under itrasBD it only gets a leading WHERE.
            condicion = Trim(condicion)
            If itrasBD Then
                If Not condicion = "" Then condicion = " WHERE " + condicion
            Else

                If Not condicion = "" Then
                    ' The test for and ignores case, but the split uses upper-case " AND ", so a
                    ' lower-case and stays inside one piece. The pieces are rejoined with AND,
                    ' each with a leading space.
                    If LCase(condicion).Contains(" and ") Then
                        Dim Solver As String() = {" AND "}
                        Dim arr = condicion.Split(Solver, StringSplitOptions.None)
                        Dim cond As String = ""
                        For pos = 0 To arr.Count - 1
                            If pos = arr.Count - 1 Then
                                cond = cond + " " + arr(pos).ToString
                            Else
                                cond = cond + " " + arr(pos).ToString + " AND "
                            End If

                        Next
                        condicion = " WHERE " + cond
                    Else
                        condicion = " ORDER BY " + condicion
                    End If
                End If

            End If

            ' The client filter is added with WHERE when no condition is left, and with AND
            ' otherwise. For example, under itrasBD, condicion id=5 with idCliente 1 gives WHERE
            ' id=5 AND CONTROL_ID_CLIENTE=1.
            If idCliente > -1 Then
                If itrasBD Then
                    condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " AND ") & "CONTROL_ID_CLIENTE" + "=" & idCliente
                Else
                    condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " AND ") & "CONTROL_ID_CLIENTE" + " = " & idCliente
                End If

            End If
            If itrasBD Then
                selectIgualInsertado2 = "UPDATE " + Tabla + " SET " + select1 + condicion
            Else
                selectIgualInsertado2 = "UPDATE " + Tabla + " SET " + select1 + condicion
            End If


            ' This branch never logs an incidence or writes the replay file, whatever
            ' GeneraIncidencia and Migracion say.
            r = GrabacionBD(selectIgualInsertado2)
            Return r
        Else
            Dim pos As Integer
            Dim Campos() As String
            Dim Valores() As String
            Dim Columnas As String = "("
            Dim P() As String = Split(Campos_Valores, "°")

            For pos = 0 To UBound(P) - 1
                If InStr(P(pos), ":") = 0 Then
                    P(pos - 1) = P(pos - 1) + P(pos)
                    P(pos) = ""
                End If
            Next


            ReDim Campos(UBound(P))
            ReDim Valores(UBound(P))

            For pos = 0 To UBound(P) - 1
                If Not P(pos) = "" Then
                    Campos(pos) = Split(P(pos), ":")(0)
                    ' As in the insert, only the text between the first and second colon is kept.
                    Valores(pos) = Replace(Split(P(pos), ":")(1), "°", ",")
                    If pos < UBound(P) - 1 Then

                        Columnas = Columnas + Campos(pos) + ","
                    Else

                        Columnas = Columnas + Campos(pos) + ")"
                    End If

                End If
            Next

            Dim ClausulaSet As String
            Dim select1 As String
            If itrasBD Then
                select1 = Montar_Select_Condicionado_Sol(Tabla, Campos, Valores)
                ' tienda joins the condition as cod_pv=tienda, after AND when a condition already
                ' exists, so id=5 with tienda 3 gives id=5 AND cod_pv=3.
                If tienda.Length > 0 Then condicion = IIf(Trim(condicion) = "", "", Trim(condicion) & " AND ") & "cod_pv=" & tienda
                If bdGarravio Then

                    ClausulaSet = "UPDATE " + Tabla + " SET " + select1 + condicion
                Else
                    If condicion = "" Then
                        ClausulaSet = "UPDATE " + Tabla + " SET " + select1
                    Else
                        condicion = Trim(condicion)
                        ClausulaSet = "UPDATE " + Tabla + " SET " + select1 + " WHERE " + condicion
                    End If
                End If
            Else

                select1 = Montar_Select_Condicionado(Tabla, Campos, Valores)
                If tienda.Length > 0 Then condicion = IIf(Trim(condicion) = "", "", Trim(condicion) & " AND ") & "cod_pv=" & tienda
                If condicion = "" Then
                    ' Outside itrasBD the table name is put in brackets, and the SET items carry
                    ' the [dbo]. prefix from Montar_Select_Condicionado.
                    Dim TABLAZ As String = "[" + Tabla + "]"

                    ClausulaSet = "UPDATE " + TABLAZ + " SET " + select1
                Else
                    condicion = Trim(condicion)
                    Dim TABLAZ As String = "[" + Tabla + "]"
                    ClausulaSet = "UPDATE " + TABLAZ + " SET " + select1

                    ' Same AND rebuild as in the bdGarravio branch above.
                    If LCase(condicion).Contains(" and ") Then
                        Dim Solver As String() = {" AND "}
                        Dim arr = condicion.Split(Solver, StringSplitOptions.None)
                        Dim cond As String = ""
                        For pos = 0 To arr.Count - 1
                            If pos = arr.Count - 1 Then
                                cond = cond + " " + arr(pos).ToString
                            Else
                                cond = cond + " " + arr(pos).ToString + " AND "
                            End If

                        Next
                        ClausulaSet = ClausulaSet + " WHERE " + cond
                    Else
                        ClausulaSet = ClausulaSet + " WHERE " + condicion
                    End If
                End If
            End If
            ' The incidence is logged before the UPDATE runs, so
            ' ValidarSiYaHaHabidoCambiosEnLosDatos reads the row's old values. Moving this after
            ' GrabacionBD would log the new values as the old ones. It receives the final
            ' condition, cod_pv included, without the WHERE keyword.
            If GeneraIncidencia Then GenerarIncidencia(Tabla, condicion, select1, DetalleModificacion, CodIncidencia, codEmpleado_autor, textolibreincidencia)
            Dim c1 As Integer = GrabacionBD(ClausulaSet)
            ' The replay file gets the statement after the update has run, whether or not any row
            ' changed.
            If Migracion Then GrabaIncidenciasCambiosRemotaDB(ClausulaSet, tienda)
            Return c1
        End If


    End Function
    ''' <summary>
    ''' Deletes rows of Tabla. In bdGarravio mode condicion is appended as it is, so it must bring
    ''' its own leading WHERE; otherwise it must be a bare expression and WHERE is added. With
    ''' idCliente 1 and no condition, the bdGarravio form is DELETE FROM T WHERE CONTROL_ID_CLIENTE
    ''' = 1. With Migracion, the statement is also appended to the replay file.
    ''' </summary>
    Public Sub Delete_BD_Local(ByVal Tabla As String, ByVal tienda As String, ByVal Migracion As Boolean, Optional ByVal condicion As String = "")

        If idCliente > -1 Then
            condicion = condicion & IIf(condicion.Length = 0, " WHERE ", " AND ") & "CONTROL_ID_CLIENTE" + " = " & idCliente
        End If
        Dim strDelete As String
        If bdGarravio Then
            strDelete = "DELETE FROM " + Tabla + condicion
        Else
            If condicion = "" Then
                strDelete = "DELETE FROM " + Tabla
            Else
                strDelete = "DELETE FROM " + Tabla + " WHERE " + condicion
            End If
        End If

        GrabacionBD(strDelete)
        If Migracion Then GrabaIncidenciasCambiosRemotaDB(strDelete, tienda)
    End Sub

    ''' <summary>
    ''' Uses the same type-driven formatting as Montar_Select and serves the non-bdGarravio insert.
    ''' It skips the itrasBD value changes and wraps the result in parentheses, for example
    ''' (1,'Ana',2.5).
    ''' </summary>
    Private Function Montar_Select_Valores(ByVal Tabla As String, ByVal Campos() As String, ByVal Valores() As String) As String
        Montar_Select_Valores = ""
        Dim strSelect As String = ""
        Dim dtSet As New DataSet
        Dim dtAdapter As OleDb.OleDbDataAdapter
        dtAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM " & Tabla, _conexion)
        dtSet.Reset()
        dtAdapter.Fill(dtSet, "datos")
        Dim pos As Integer
        For pos = 0 To UBound(Campos) - 1
            If Campos(pos) = "" Then
            Else
                If Not Valores(pos) Is Nothing Then
                    If Valores(pos).Contains("()") Then Valores(pos) = Valores(pos).Replace("()", "Now()")
                End If

                Select Case dtSet.Tables("datos").Columns(Campos(pos)).DataType.ToString
                    Case "System.Int16"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.Int32"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.Int64"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.boolean"
                        strSelect = strSelect + Valores(pos) + ","
                    Case "System.Double"
                        Dim num As String = Valores(pos)
                        If separadorDecimal = "," Then
                            num = num.Replace(".", "")
                            num = num.Replace(",", ".")
                        Else
                            num = num.Replace(",", "")
                        End If

                        strSelect = strSelect + num + ","
                    Case "System.Smalldatetime"
                        strSelect = strSelect & IIf(Valores(pos).Length = 0, 0, Valores(pos)) & ","
                    Case "System.Datetime"
                        strSelect = strSelect + "'" + Valores(pos) + "',"
                    Case "System.Date"
                        strSelect = strSelect + "'" + Valores(pos) + "',"
                    Case "System.String"
                        strSelect = strSelect + "'" + Replace(Valores(pos), "'", "''") + "',"
                    Case Else

                        strSelect = strSelect + "'" + Valores(pos) + "',"
                End Select
            End If
        Next
        ' The trailing comma is dropped before the parentheses are added. Insert_BD_Local relies
        ' on this when it cuts the last character to append the tienda value.
        strSelect = Mid(strSelect, 1, Len(strSelect) - 1)
        strSelect = "(" + strSelect + ")"
        Montar_Select_Valores = strSelect
    End Function

    ''' <summary>
    ''' Builds the SET list for the non-itrasBD update, prefixing each field with [dbo]. and
    ''' trimming names and values. For example, fields precio and nombre with values 2 and O'Neil
    ''' give [dbo].precio=2,[dbo].nombre='O''Neil'. Column types come from a full SELECT * of the
    ''' table, as in Montar_Select.
    ''' </summary>
    Private Function Montar_Select_Condicionado(ByVal Tabla As String, ByVal Campos() As String, ByVal Valores() As String) As String
        Dim prefijo As String = "[dbo]"
        Montar_Select_Condicionado = ""
        Dim strSelect As String = ""
        Dim dtSet As New DataSet
        Dim dtAdapter As OleDb.OleDbDataAdapter
        dtAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM " & Tabla, _conexion)
        dtSet.Reset()
        dtAdapter.Fill(dtSet, "datos")
        Dim pos As Integer
        For pos = 0 To UBound(Campos) - 1
            If Campos(pos) = "" Then
            Else
                If Not Valores(pos) Is Nothing Then

                    If Valores(pos).Contains("()") Then Valores(pos) = Valores(pos).Replace("()", "Now()")

                End If
                ' Trimming here lets a name with stray spaces still find its column.
                Select Case dtSet.Tables("datos").Columns(Trim(Campos(pos))).DataType.ToString
                    Case "System.Int16"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "=" + Trim(Valores(pos)) + ","
                    Case "System.Int32"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "=" + Trim(Valores(pos)) + ","
                    Case "System.Int64"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "=" + Trim(Valores(pos)) + ","
                    Case "System.boolean"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "=" + Trim(Valores(pos)) + ","
                    Case "System.Double"
                        Dim num As String = Trim(Valores(pos))
                        If separadorDecimal = "," Then
                            num = num.Replace(".", "")
                            num = num.Replace(",", ".")
                        Else
                            num = num.Replace(",", "")
                        End If

                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "=" + num + ","
                    Case "System.Smalldatetime"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "=" & IIf(Valores(pos).Length = 0, 0, Trim(Valores(pos))) & ","
                    Case "System.Datetime"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "='" + Trim(Valores(pos)) + "',"
                    Case "System.Date"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "='" + Trim(Valores(pos)) + "',"
                    Case "System.String"
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "='" + Replace(Trim(Valores(pos)), "'", "''") + "',"
                    Case Else
                        strSelect = strSelect + prefijo + "." + Trim(Campos(pos)) + "='" + Trim(Valores(pos)) + "',"

                End Select
            End If
        Next
        strSelect = Mid(strSelect, 1, Len(strSelect) - 1)

        Montar_Select_Condicionado = strSelect
    End Function

    ''' <summary>
    ''' Builds the same SET list for itrasBD databases, with no [dbo]. prefix and no trimming, so
    ''' the fields above give precio=2,nombre='O''Neil'.
    ''' </summary>
    Private Function Montar_Select_Condicionado_Sol(ByVal Tabla As String, ByVal Campos() As String, ByVal Valores() As String) As String
        Montar_Select_Condicionado_Sol = ""
        Dim strSelect As String = ""
        Dim dtSet As New DataSet
        Dim dtAdapter As OleDb.OleDbDataAdapter
        dtAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM " & Tabla, _conexion)
        dtSet.Reset()
        dtAdapter.Fill(dtSet, "datos")
        Dim pos As Integer
        For pos = 0 To UBound(Campos) - 1
            If Campos(pos) = "" Then
            Else
                If Not Valores(pos) Is Nothing Then

                    If Valores(pos).Contains("()") Then Valores(pos) = Valores(pos).Replace("()", "Now()")

                End If
                Select Case dtSet.Tables("datos").Columns(Campos(pos)).DataType.ToString
                    Case "System.Int16"
                        strSelect = strSelect + Campos(pos) + "=" + Valores(pos) + ","
                    Case "System.Int32"
                        strSelect = strSelect + Campos(pos) + "=" + Valores(pos) + ","
                    Case "System.Int64"
                        strSelect = strSelect + Campos(pos) + "=" + Valores(pos) + ","
                    Case "System.boolean"
                        strSelect = strSelect + Campos(pos) + "=" + Valores(pos) + ","
                    Case "System.Double"
                        Dim num As String = Valores(pos)
                        If separadorDecimal = "," Then
                            num = num.Replace(".", "")
                            num = num.Replace(",", ".")
                        Else
                            num = num.Replace(",", "")
                        End If
                        strSelect = strSelect + Campos(pos) + "=" + num + ","
                    Case "System.Smalldatetime"
                        strSelect = strSelect + Campos(pos) + "=" & IIf(Valores(pos).Length = 0, 0, Valores(pos)) & ","
                    Case "System.Datetime"
                        strSelect = strSelect + Campos(pos) + "='" + Valores(pos) + "',"
                    Case "System.Date"
                        strSelect = strSelect + Campos(pos) + "='" + Valores(pos) + "',"
                    Case "System.String"
                        strSelect = strSelect + Campos(pos) + "='" + Replace(Valores(pos), "'", "''") + "',"
                    Case Else
                        strSelect = strSelect + Campos(pos) + "='" + Valores(pos) + "',"

                End Select
            End If
        Next

        strSelect = Mid(strSelect, 1, Len(strSelect) - 1)

        Montar_Select_Condicionado_Sol = strSelect
    End Function

    ''' <summary>
    ''' Writes one row to Incidencias_LOG_MODIFICACIONES_bases that describes a change. Without
    ''' DetalleModificacion it logs the date, time, code, table, condition (quotes doubled), free
    ''' text and author. With it, the method first reads the current values of up to three named
    ''' fields and logs them next to the new values, and logs nothing if no row matches condicion.
    ''' The values are joined with ° inside VALUES( ).
    ''' </summary>
    Public Sub GenerarIncidencia(ByVal Tabla As String, ByVal condicion As String, ByVal cadenaValores As String, DetalleModificacion As String, codigoIncidencia As String, codEmpleado_Autor As Long, Optional textolibreincidencia As String = "")
        Dim Select1 As String = ""


        Dim rC1 As String = ""
        Dim rD1 As String = ""
        Dim rD2 As String = ""
        Dim rE1 As String = ""
        Dim rE2 As String = ""
        Dim rE3 As String = ""
        Dim CAMPO_DETALEMOD_1 As String = ""
        Dim CAMPO_DETALEMOD_2 As String = ""
        Dim CAMPO_DETALEMOD_3 As String = ""
        Select1 = ""
        If DetalleModificacion = "" Then
            Select1 = "INSERT INTO Incidencias_LOG_MODIFICACIONES_bases VALUES(" +
                DateTime.Now.ToShortDateString() + "°" + DateTime.Now.ToShortTimeString() + "°" +
                 codigoIncidencia + "°" +
                    Tabla + "°" +
                     Replace(condicion, "'", "''") + "°" +
                    textolibreincidencia + "°" + CStr(codEmpleado_Autor) + ")"

            GrabacionBD(Select1)
        Else
            'hay que investigar si existe diferencia entre lo que vaqlia antes y va a valier ahora cuando se modifica 
            'si existe incidencia con esa modificaión en la hora mayor a 15 minutos y menos de 24 horas no se hace nada sino solo inserción
            CAMPO_DETALEMOD_1 = Split(DetalleModificacion, "°")(0)
            ' DetalleModificacion must split on ° into at least three pieces, such as
            ' precio°nombre°, because index 2 is read. An empty second or third name is allowed
            ' and is left out of the lookup.
            CAMPO_DETALEMOD_2 = Split(DetalleModificacion, "°")(1)
            CAMPO_DETALEMOD_3 = Split(DetalleModificacion, "°")(2)

            ' The ByRef outputs come back as old and new value pairs: rC1/rD1 for the first field,
            ' rE1/rE2 for the second and rD2/rE3 for the third. The pair for an unnamed field
            ' stays empty.
            If ValidarSiYaHaHabidoCambiosEnLosDatos(Tabla, condicion, cadenaValores, CAMPO_DETALEMOD_1, rC1, rD1, CAMPO_DETALEMOD_2, rE1, rE2, CAMPO_DETALEMOD_3, rD2, rE3) Then
                Select1 = "INSERT INTO Incidencias_LOG_MODIFICACIONES_bases VALUES(" +
                DateTime.Now.ToShortDateString() + "°" + DateTime.Now.ToShortTimeString() + "°" +
                 codigoIncidencia + "°" +
                    Tabla + "°" +
                     Replace(condicion, "'", "''") + "°" +
                    CAMPO_DETALEMOD_1 + "°" + rC1 + "°" + rD1 + "°" +
                    CAMPO_DETALEMOD_2 + "°" + rE1 + "°" + rE2 + "°" +
                    CAMPO_DETALEMOD_3 + "°" + rD2 + "°" + rE3 + "°" +
                    textolibreincidencia + "°" + CStr(codEmpleado_Autor) + ")"

                GrabacionBD(Select1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Identical to GenerarIncidencia except that the row goes to
    ''' Incidencias_LOG_MODIFICACIONES_bases_facturacion. The same lookup decides whether anything
    ''' is logged.
    ''' </summary>
    Public Sub GenerarIncidencia_Facturacion(ByVal Tabla As String, ByVal condicion As String, ByVal cadenaValores As String, DetalleModificacion As String, codigoIncidencia As String, codEmpleado_Autor As Long, Optional textolibreincidencia As String = "")
        Dim Select1 As String = ""


        Dim rC1 As String = ""
        Dim rD1 As String = ""
        Dim rD2 As String = ""
        Dim rE1 As String = ""
        Dim rE2 As String = ""
        Dim rE3 As String = ""
        Dim CAMPO_DETALEMOD_1 As String = ""
        Dim CAMPO_DETALEMOD_2 As String = ""
        Dim CAMPO_DETALEMOD_3 As String = ""
        Select1 = ""
        If DetalleModificacion = "" Then
            Select1 = "INSERT INTO Incidencias_LOG_MODIFICACIONES_bases_facturacion VALUES(" +
                DateTime.Now.ToShortDateString() + "°" + DateTime.Now.ToShortTimeString() + "°" +
                 codigoIncidencia + "°" +
                    Tabla + "°" +
                     Replace(condicion, "'", "''") + "°" +
                    textolibreincidencia + "°" + CStr(codEmpleado_Autor) + ")"

            GrabacionBD(Select1)
        Else
            'hay que investigar si existe diferencia entre lo que vaqlia antes y va a valier ahora cuando se modifica 
            'si existe incidencia con esa modificaión en la hora mayor a 15 minutos y menos de 24 horas no se hace nada sino solo inserción
            CAMPO_DETALEMOD_1 = Split(DetalleModificacion, "°")(0)
            CAMPO_DETALEMOD_2 = Split(DetalleModificacion, "°")(1)
            CAMPO_DETALEMOD_3 = Split(DetalleModificacion, "°")(2)

            If ValidarSiYaHaHabidoCambiosEnLosDatos(Tabla, condicion, cadenaValores, CAMPO_DETALEMOD_1, rC1, rD1, CAMPO_DETALEMOD_2, rE1, rE2, CAMPO_DETALEMOD_3, rD2, rE3) Then
                Select1 = "INSERT INTO Incidencias_LOG_MODIFICACIONES_bases_facturacion VALUES(" +
                DateTime.Now.ToShortDateString() + "°" + DateTime.Now.ToShortTimeString() + "°" +
                 codigoIncidencia + "°" +
                    Tabla + "°" +
                     Replace(condicion, "'", "''") + "°" +
                    CAMPO_DETALEMOD_1 + "°" + rC1 + "°" + rD1 + "°" +
                    CAMPO_DETALEMOD_2 + "°" + rE1 + "°" + rE2 + "°" +
                    CAMPO_DETALEMOD_3 + "°" + rD2 + "°" + rE3 + "°" +
                    textolibreincidencia + "°" + CStr(codEmpleado_Autor) + ")"

                GrabacionBD(Select1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the current values of up to three fields from the first row matching Condicion and
    ''' pairs each with its new value from CamposValores. It returns True only when a row was read.
    ''' Old values are upper-cased with ° turned into commas, and new values are everything after
    ''' campo:: with ° removed. All six outputs have apostrophes doubled so they can sit inside the
    ''' log INSERT.
    ''' </summary>
    Private Function ValidarSiYaHaHabidoCambiosEnLosDatos(ByVal Tabla As String, ByVal Condicion As String, CamposValores As String, ByVal Campo_de_deltalemod1 As String, ByRef rC1 As String, ByRef rD1 As String, ByVal Campo_de_deltalemod2 As String, ByRef rE1 As String, ByRef rE2 As String, ByVal Campo_de_deltalemod3 As String, ByRef rD2 As String, ByRef rE3 As String) As Boolean

        ValidarSiYaHaHabidoCambiosEnLosDatos = False

        ' An empty second or third name is left out of the column list, so the reader's indexes
        ' follow the names actually given.
        Dim strSqlCondicion As String = "SELECT " & Campo_de_deltalemod1

        If Not Campo_de_deltalemod2 = "" Then
            strSqlCondicion = strSqlCondicion + ", " & Campo_de_deltalemod2
        End If


        If Not Campo_de_deltalemod3 = "" Then
            strSqlCondicion = strSqlCondicion + ", " & Campo_de_deltalemod3
        End If


        ' Condicion is a bare expression, and WHERE is added here.
        strSqlCondicion = strSqlCondicion + " FROM " & Tabla & " Where " & Condicion
        Dim drCondicion As OleDb.OleDbDataReader = ConsultaBD(strSqlCondicion)

        ' ConsultaBD returns Nothing on failure. In that case, as when no row matches, the
        ' function returns False and the ByRef values stay as they came in.
        If drCondicion IsNot Nothing AndAlso drCondicion.Read Then
            rC1 = Replace(UCase(Convert.ToString(drCondicion(0))), "°", ",")
            ' For example, CamposValores precio::12° with field precio gives 12. Everything after
            ' the marker is taken, so any later fields would follow the value. The marker must be
            ' present, or reading index 1 throws.
            rD1 = Split(CamposValores, Campo_de_deltalemod1 + "::")(1)
            If rD1.Contains("°") Then rD1 = rD1.Replace("°", "")

            rD1 = rD1.Replace("'", "''")
            If Not Campo_de_deltalemod2 = "" Then
                rE1 = Replace(UCase(Convert.ToString(drCondicion(1))), "°", ",")
                rE2 = Split(CamposValores, Campo_de_deltalemod2 + "::")(1)
                If rE2.Contains("°") Then rE2 = rE2.Replace("°", "")

                rE2 = rE2.Replace("'", "''")
            End If
            If Not Campo_de_deltalemod3 = "" Then

                rD2 = Replace(UCase(Convert.ToString(drCondicion(2))), "°", ",")
                rE3 = Split(CamposValores, Campo_de_deltalemod3 + "::")(1)
                If rE3.Contains("°") Then rE3 = rE3.Replace("°", "")

                rE3 = rE3.Replace("'", "''")
            End If
            rC1 = Replace(rC1, "'", "''")
            rE1 = Replace(rE1, "'", "''")
            rD2 = Replace(rD2, "'", "''")

            Return True
        End If
    End Function

    ''' <summary>
    ''' Finds a field in a campo:valor,campo:valor, string, ignoring case, and returns its value
    ''' trimmed, upper-cased and stripped of one enclosing apostrophe on each side. It returns an
    ''' empty string when the field is absent. For example, Nombre:'ana',x:1, with campo nombre
    ''' gives ANA.
    ''' </summary>
    Private Function ObtenerValorCampo(ByVal cadenaValores As String, ByVal campo As String) As String
        Dim partes() As String = Split(cadenaValores, ",")
        Dim pos As Integer
        Dim encontrado As Boolean = False
        Dim valor As String = ""
        pos = 0
        ' With a trailing comma the last split piece is empty, and the loop stops before it. A
        ' string without any comma is a single piece and is checked directly below.
        If UBound(partes) > 0 Then
            While pos < UBound(partes) And Not encontrado
                ' Only the text between the first and second colon counts as the value, so a value
                ' that contains a colon is cut there.
                If Trim(UCase(Split(partes(pos), ":")(0))) = UCase(campo) Then
                    valor = UCase(Split(partes(pos), ":")(1))
                    valor = Trim(valor)
                    If Left(valor, 1) = "'" Then valor = Mid(valor, 2)
                    If Right(valor, 1) = "'" Then valor = Mid(valor, 1, Len(valor) - 1)
                    encontrado = True
                Else
                    pos = pos + 1
                End If
            End While
        Else
            If Trim(UCase(Split(partes(pos), ":")(0))) = UCase(campo) Then
                valor = UCase(Split(partes(pos), ":")(1))
                valor = Trim(valor)
                If Left(valor, 1) = "'" Then valor = Mid(valor, 2)
                If Right(valor, 1) = "'" Then valor = Mid(valor, 1, Len(valor) - 1)
            End If
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Appends one SQL statement as a line of a text file in the assembly's folder. pTienda
    ''' ENVIOALAPERTURA selects Condicion_CADENA_A_SACAR_PEDIDOS_APERTURAS.TXT, and any other value
    ''' selects Condicion_CadenasModificacion_PTE_GRABAR.txt. The StreamWriter opens in append mode
    ''' and creates the file if it is missing.
    ''' </summary>
    Private Sub GrabaIncidenciasCambiosRemotaDB(ByVal pSQL As String, ByVal pTienda As String)
        '21/11/2018 - Quitamos el id_tienda del update, porque al migrar a nuevo servidorTablet el where  de las cadenas sql da error
        '           - Error de carácter o cadena de caracteres no válidos en la cadena de conexión
        pSQL = Replace(pSQL, ":ID_TIENDA=", "")

        ' PathBaseDatos(True) ends in a backslash, so the file name is appended directly.
        Dim s As String = PathBaseDatos(True)
        Dim nFile As Integer

        nFile = FreeFile

        Dim XX As String
        If pTienda = "ENVIOALAPERTURA" Then
            XX = s + "Condicion_CADENA_A_SACAR_PEDIDOS_APERTURAS.TXT"
        Else
            XX = s + "Condicion_CadenasModificacion_PTE_GRABAR.txt"
        End If


        ' Each call opens the file, writes one line and closes it, so statements appear in the
        ' order the writes ran.
        Dim sr As New System.IO.StreamWriter(XX, True)
        sr.WriteLine(pSQL)
        sr.Close()
    End Sub


    ''' <summary>
    ''' Returns the database file name up to its first dot, upper-cased: ...\Factu.mdf gives FACTU,
    ''' and mi.base.mdf gives MI.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBaseDatos As String = ""
        nombreBaseDatos = Split(IO.Path.GetFileName(Me._conexion.DataSource), ".")(0)

        Return UCase(nombreBaseDatos)

    End Function

    ''' <summary>
    ''' Returns the folder of the assembly that called this method, with a trailing backslash when
    ''' conBarra is True.
    ''' </summary>
    Private Function PathBaseDatos(Optional ByVal conBarra As Boolean = False) As String
        Dim ruta As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetCallingAssembly().Location)
        If conBarra Then ruta += "\"
        Return ruta
    End Function
End Class
