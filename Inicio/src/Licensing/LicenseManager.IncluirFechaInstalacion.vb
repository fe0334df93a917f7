' Records licensing data for the installation in a database through OLE DB, and exports one
' license row to a file. LogActivity computes a grace-period end date from a stored start date. It
' then builds a single SQL command by appending string-table fragments and encoded values, and
' executes it on the shared _connection. FormatDateCode supplies the date text used in those
' values. ExportLicenseFile reads a row for the current product and serial and writes its columns
' to LicenseFilePath, calling CanCreateFile first. Both database methods rely on _connection
' already being open, as OleDbCommand execution requires.
Imports System.Data.OleDb
Imports System.IO
Imports System.Web
Namespace Licensing
Friend Partial Class LicenseManager

#Region "INCLUIR FECHA / HORA INSTALACION"
    ''' <summary>
    ''' Builds and runs one command on _connection. If the upper-cased accessKey matches neither
    ''' Select Case branch, tabla and the field names stay empty strings, and the command is still
    ''' built and executed.
    ''' </summary>
    Private Sub LogActivity(ByVal accessKey As String)

        Dim consulta_sql As String
        Dim Fecha_final As Date
        Dim D_F_Ultimo_arranque As String
        Dim tabla As String = ""
        Dim campo_producto As String = ""
        Dim campo_serie As String = ""
        Dim valor_producto As String = ""
        Dim valor_serie As String = ""

        ' The number of grace days is read from the constants table and added to the start date
        ' further down.
        Dim dias_graia_conf As Integer = NumericConstants.ReadValue(25808)
        Dim Fecha_actual As Date = GetStoredDate()

        'OBTENER LA FECHA FINAL
        If Fecha_actual.Day = NumericConstants.ReadValue(25812) And Fecha_actual.Month = NumericConstants.ReadValue(25816) And Fecha_actual.Year = NumericConstants.ReadValue(25820) Then

            ' Runs only when the stored date equals a fixed day, month and year read from the
            ' constants table. The installation date replaces it and is saved with SaveDate, so
            ' later calls take the stored value instead.
            Fecha_actual = _utilities.obtenerF_Instalacion()
            SaveDate(Fecha_actual)

        End If

        ' Worked example: a start date of 1 March with a grace value of 30 gives an end date of 31
        ' March.
        Fecha_final = Fecha_actual.AddDays(dias_graia_conf)

        D_F_Ultimo_arranque = _serialNumber

        Dim token As String
        Dim valor_contador As String
        Dim comando As OleDbCommand

        ' UCase makes the match case-insensitive. Both branches encode the product code and serial
        ' with ParseEncodedText, using accessKey as the key.
        Select Case UCase(accessKey)
            Case StringTable.ReadEncodedString(35858)
                tabla = StringTable.ReadEncodedString(35985)
                campo_producto = StringTable.ReadEncodedString(36708)
                campo_serie = StringTable.ReadEncodedString(36723)
                valor_producto = ParseEncodedText(_productCode, accessKey)
                valor_serie = ParseEncodedText(_serialNumber, accessKey)
            Case StringTable.ReadEncodedString(35871)
                tabla = StringTable.ReadEncodedString(35996)
                campo_producto = StringTable.ReadEncodedString(36738)
                campo_serie = StringTable.ReadEncodedString(36761)
                valor_producto = ParseEncodedText(_productCode, accessKey)
                valor_serie = ParseEncodedText(_serialNumber, accessKey)
        End Select

        ' This token is written into the command by the partes_token block.
        token = BuildLicenseToken(StringTable.ReadEncodedString(3571), accessKey)
        ' Each block below takes the running text as its first element and adds four pieces: the
        ' table name, a column fragment, a value and a closing fragment. The blocks must stay in
        ' this order because every block extends the result of the one before it.
        consulta_sql = String.Concat(StringTable.ReadEncodedString(36784), accessKey, StringTable.ReadEncodedString(36799))

        ' Both the array size and the slot indexes come from the constants table, so every index
        ' must fall inside the size Create returns. String.Concat joins the slots in index order.
        Dim partes_fecha_actual As String() = StringArrayFactory.Create(NumericConstants.ReadValue(25832))
        partes_fecha_actual(NumericConstants.ReadValue(25836)) = consulta_sql
        partes_fecha_actual(NumericConstants.ReadValue(25840)) = tabla
        partes_fecha_actual(NumericConstants.ReadValue(25844)) = StringTable.ReadEncodedString(36601)
        ' The current date is turned into day-month-year text by FormatDateCode, then encoded with
        ' accessKey.
        partes_fecha_actual(NumericConstants.ReadValue(25848)) = ParseEncodedText(FormatDateCode(System.DateTime.Now), accessKey)
        partes_fecha_actual(NumericConstants.ReadValue(25852)) = StringTable.ReadEncodedString(36608)
        consulta_sql = String.Concat(partes_fecha_actual)

        Dim partes_fecha_fin As String() = StringArrayFactory.Create(NumericConstants.ReadValue(25856))
        partes_fecha_fin(NumericConstants.ReadValue(25860)) = consulta_sql
        partes_fecha_fin(NumericConstants.ReadValue(25864)) = tabla
        partes_fecha_fin(NumericConstants.ReadValue(25868)) = StringTable.ReadEncodedString(36615)
        ' The grace-period end date, computed above, is stored here.
        partes_fecha_fin(NumericConstants.ReadValue(25872)) = ParseEncodedText(FormatDateCode(Fecha_final), accessKey)
        partes_fecha_fin(NumericConstants.ReadValue(25876)) = StringTable.ReadEncodedString(36608)
        consulta_sql = String.Concat(partes_fecha_fin)

        Dim partes_token As String() = StringArrayFactory.Create(NumericConstants.ReadValue(25880))
        partes_token(NumericConstants.ReadValue(25884)) = consulta_sql
        partes_token(NumericConstants.ReadValue(25888)) = tabla
        partes_token(NumericConstants.ReadValue(25892)) = StringTable.ReadEncodedString(36622)
        partes_token(NumericConstants.ReadValue(25896)) = token
        partes_token(NumericConstants.ReadValue(25900)) = StringTable.ReadEncodedString(36608)
        consulta_sql = String.Concat(partes_token)

        Dim partes_fecha_registro As String() = StringArrayFactory.Create(NumericConstants.ReadValue(25904))
        partes_fecha_registro(NumericConstants.ReadValue(25908)) = consulta_sql
        partes_fecha_registro(NumericConstants.ReadValue(25912)) = tabla
        partes_fecha_registro(NumericConstants.ReadValue(25916)) = StringTable.ReadEncodedString(36629)
        partes_fecha_registro(NumericConstants.ReadValue(25920)) = ParseEncodedText(FormatDateCode(System.DateTime.Now), accessKey)
        partes_fecha_registro(NumericConstants.ReadValue(25924)) = StringTable.ReadEncodedString(36608)
        consulta_sql = String.Concat(partes_fecha_registro)

        Dim partes_producto As String() = StringArrayFactory.Create(NumericConstants.ReadValue(25928))
        partes_producto(NumericConstants.ReadValue(25932)) = consulta_sql
        partes_producto(NumericConstants.ReadValue(25936)) = tabla
        partes_producto(NumericConstants.ReadValue(25940)) = StringTable.ReadEncodedString(36636)
        partes_producto(NumericConstants.ReadValue(25944)) = ParseEncodedText(_productCode, accessKey)
        partes_producto(NumericConstants.ReadValue(25948)) = StringTable.ReadEncodedString(36608)
        consulta_sql = String.Concat(partes_producto)

        Dim partes_codigo As String() = StringArrayFactory.Create(NumericConstants.ReadValue(25952))
        partes_codigo(NumericConstants.ReadValue(25956)) = consulta_sql
        partes_codigo(NumericConstants.ReadValue(25960)) = tabla
        partes_codigo(NumericConstants.ReadValue(25964)) = StringTable.ReadEncodedString(36645)
        ' A second token, built from a different fixed string than the one used for token.
        partes_codigo(NumericConstants.ReadValue(25968)) = BuildLicenseToken(StringTable.ReadEncodedString(14490), accessKey)
        partes_codigo(NumericConstants.ReadValue(25972)) = StringTable.ReadEncodedString(36608)
        consulta_sql = String.Concat(partes_codigo)

        Dim partes_serie As String() = StringArrayFactory.Create(NumericConstants.ReadValue(25976))
        partes_serie(NumericConstants.ReadValue(25980)) = consulta_sql
        partes_serie(NumericConstants.ReadValue(25984)) = tabla
        partes_serie(NumericConstants.ReadValue(25988)) = StringTable.ReadEncodedString(36654)
        partes_serie(NumericConstants.ReadValue(25992)) = ParseEncodedText(_serialNumber, accessKey)
        partes_serie(NumericConstants.ReadValue(25996)) = StringTable.ReadEncodedString(36608)
        consulta_sql = String.Concat(partes_serie)

        ' The counter is the value from ReadStoredValue plus a constant, converted with CStr.
        ' Unlike the neighbouring values, it is inserted without ParseEncodedText.
        valor_contador = CStr(ReadStoredValue(accessKey) + NumericConstants.ReadValue(26000))

        Dim partes_contador As String() = StringArrayFactory.Create(NumericConstants.ReadValue(26004))
        partes_contador(NumericConstants.ReadValue(26008)) = consulta_sql
        partes_contador(NumericConstants.ReadValue(26012)) = tabla
        partes_contador(NumericConstants.ReadValue(26016)) = StringTable.ReadEncodedString(36663)
        partes_contador(NumericConstants.ReadValue(26020)) = valor_contador
        ' This block closes with a different fragment than the earlier blocks.
        partes_contador(NumericConstants.ReadValue(26024)) = StringTable.ReadEncodedString(36672)
        consulta_sql = String.Concat(partes_contador)

        ' Appends the column names chosen by the Select Case, each paired with its encoded value.
        ' The text ends with the same closing fragment that ExportLicenseFile uses.
        Dim partes_valores As String() = StringArrayFactory.Create(NumericConstants.ReadValue(26028))
        partes_valores(NumericConstants.ReadValue(26032)) = consulta_sql
        partes_valores(NumericConstants.ReadValue(26036)) = StringTable.ReadEncodedString(36677)
        partes_valores(NumericConstants.ReadValue(26040)) = campo_producto
        partes_valores(NumericConstants.ReadValue(26044)) = StringTable.ReadEncodedString(36690)
        partes_valores(NumericConstants.ReadValue(26048)) = valor_producto
        partes_valores(NumericConstants.ReadValue(26052)) = StringTable.ReadEncodedString(36695)
        partes_valores(NumericConstants.ReadValue(26056)) = campo_serie
        partes_valores(NumericConstants.ReadValue(26060)) = StringTable.ReadEncodedString(36690)
        partes_valores(NumericConstants.ReadValue(26064)) = valor_serie
        partes_valores(NumericConstants.ReadValue(26068)) = StringTable.ReadEncodedString(65)
        consulta_sql = String.Concat(partes_valores)

        comando = New OleDbCommand(consulta_sql, _connection)

        Dim filas_afectadas As Integer = comando.ExecuteNonQuery()
        comando.Dispose()
    End Sub
#End Region
    ''' <summary>
    ''' Makes two splice passes. Each pass keeps a left part, inserts a fragment and keeps a right
    ''' part. The second pass measures the string produced by the first, so its positions include
    ''' the first inserted fragment. If a length exceeds the string, Left and Right return the whole
    ''' string.
    ''' </summary>
    Private Function FormatSerial(ByVal serie As String) As String

        serie = Left(serie, NumericConstants.ReadValue(26072)) & StringTable.ReadEncodedString(36810) & Right(serie, NumericConstants.ReadValue(26076))
        serie = Left(serie, NumericConstants.ReadValue(26080)) & StringTable.ReadEncodedString(36813) & Right(serie, NumericConstants.ReadValue(26084))

        Return serie

    End Function

    ''' <summary>
    ''' Produces day, month and year text concatenated with no separators. The year is cut to its
    ''' rightmost characters.
    ''' </summary>
    Private Function FormatDateCode(ByVal fecha As Date) As String
        Dim dia As String = fecha.Day
        Dim mes As String = fecha.Month
        ' Year returns an Integer, which is converted to a string implicitly before Strings.Right
        ' takes its last characters.
        Dim ano As String = Strings.Right(Year(fecha), NumericConstants.ReadValue(26088))

        ' A one-digit value such as day 5 has length 1. When that length equals the constant, the
        ' fragment is placed in front so the day and month keep a fixed width.
        dia = IIf(Len(dia) = NumericConstants.ReadValue(26092), StringTable.ReadEncodedString(14490) & dia, dia)
        mes = IIf(Len(mes) = NumericConstants.ReadValue(26096), StringTable.ReadEncodedString(14490) & mes, mes)

        Return dia & mes & ano

    End Function

    Private Sub ExportLicenseFile()

        ' Unlike LogActivity, the values are encoded with a fixed key rather than an accessKey.
        Dim instalacion_SQL As String = ParseEncodedText(_productCode, StringTable.ReadEncodedString(3226))
        Dim Cod_Inst_SQL As String = ParseEncodedText(_serialNumber, StringTable.ReadEncodedString(3226))

        Dim contenido_bd_sql As String() = StringArrayFactory.Create(NumericConstants.ReadValue(26100))
        contenido_bd_sql(NumericConstants.ReadValue(26104)) = StringTable.ReadEncodedString(35630)
        contenido_bd_sql(NumericConstants.ReadValue(26108)) = instalacion_SQL
        contenido_bd_sql(NumericConstants.ReadValue(26112)) = StringTable.ReadEncodedString(35703)
        contenido_bd_sql(NumericConstants.ReadValue(26116)) = Cod_Inst_SQL
        contenido_bd_sql(NumericConstants.ReadValue(26120)) = StringTable.ReadEncodedString(65)

        Dim conta_cl As Integer
        Dim cmd As New OleDbCommand(String.Concat(contenido_bd_sql), _connection)
        Dim lector As OleDbDataReader
        lector = cmd.ExecuteReader()

        ' Only the first returned row is used. If there is no row, any existing license file is
        ' left untouched.
        If lector.Read() Then

            If File.Exists(LicenseFilePath) Then
                File.Delete(LicenseFilePath)
            End If

            ' Creates an empty file at the path. The StreamWriter below then opens the same path
            ' and writes over it.
            CanCreateFile(LicenseFilePath)

            Dim StreamW As StreamWriter
            StreamW = New StreamWriter(LicenseFilePath)
            ' Column indexes run from a start constant up to FieldCount minus a constant, stepping
            ' by a constant.
            For conta_cl = NumericConstants.ReadValue(26128) To lector.FieldCount - NumericConstants.ReadValue(26124) Step NumericConstants.ReadValue(26132)
                ' Item returns an Object, and WriteLine writes its ToString text. A DBNull column
                ' therefore produces an empty line. Flushing after each line pushes each value to
                ' disk as soon as it is written.
                StreamW.WriteLine(lector.Item(conta_cl))
                StreamW.Flush()
            Next

            StreamW.Close()

        End If

        ' The reader is closed even when no row was read, and before the command is disposed.
        lector.Close()
        cmd.Dispose()

    End Sub


    ''' <summary>
    ''' Starts with one constant, converted to Boolean; zero becomes False and any other value
    ''' becomes True. Any exception from File.Create switches the result to the other constant.
    ''' File.Create also truncates an existing file at the path.
    ''' </summary>
    Private Function CanCreateFile(ByVal ruta_archivo As String) As Boolean
        Dim respuesta As Boolean = NumericConstants.ReadValue(26136)

        Try
            Dim archivo As FileStream = File.Create(ruta_archivo)
            archivo.Close()
            archivo.Dispose()

        Catch ex As System.Exception
            respuesta = NumericConstants.ReadValue(26140)
        End Try

        Return respuesta

    End Function


End Class
End Namespace
