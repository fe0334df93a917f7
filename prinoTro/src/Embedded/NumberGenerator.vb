Imports prinoTro
Namespace Global.Embedded
''' <summary>
''' Builds numbering strings for a process and unit by combining a tag, day, month and year text,
''' the two codes and the running counter from Utilidades1, and keeps a per-process-and-unit date in
''' the database current so that successive calls share one date. GenerateNumber runs entirely on
''' the connection it is given. FormatRecord goes through ReadDateParts and ReadStoredValue, which
''' query the module-level Connection, so that field must be opened first, for example through
''' OpenConnection. Tag is module state shared by both entry points and persists between calls.
''' </summary>
Module NumberGenerator
    ''' <summary>
    ''' Shared connection that ReadStoredValue and ReadDateParts use, and so FormatRecord too.
    ''' Within this module it is assigned only when a caller passes it by reference to
    ''' OpenConnection.
    ''' </summary>
    Friend Connection As OleDb.OleDbConnection
    Friend ProcessCode As String
    Friend UnitCode As String
    Friend ReferenceText As String
    Friend LastNumber As String
    ''' <summary>
    ''' Starts equal to the resource string that ReadStoredValue compares it with, which selects the
    ''' first of its two middle-length layouts until something else reassigns it.
    ''' </summary>
    Friend ActiveMode As String = ResourceStrings.ReadString(3477)
    Friend Suffix As String = ""
    ''' <summary>
    ''' FormatRecord sets Tag on every call, to either value, whereas GenerateNumber only ever
    ''' switches it to resource string 13842. A GenerateNumber call therefore inherits whatever an
    ''' earlier call left.
    ''' </summary>
    Friend Tag As String = ResourceStrings.ReadString(11005)
    ''' <summary>
    ''' Returns the six-piece date prefix followed by the tail of the current counter. The prefix is
    ''' first built from today; if the stored row's date passes the date test, it is rebuilt from
    ''' that stored date, and otherwise the row's date is overwritten with today. If no row matches,
    ''' nothing is written and today's prefix stands.
    ''' </summary>
    Friend Function GenerateNumber(ByVal mode As String, ByVal processCodeValue As String, ByVal unitCodeValue As String, ByVal dbConnection As OleDb.OleDbConnection) As String
        ' StrComp returns 0 on a match. The comparison is Text (case-insensitive) when the
        ' looked-up constant is nonzero and Binary otherwise.
        If StrComp(mode, ResourceStrings.ReadString(10151), If(NumericConstants.GetInt32(7096) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(7100) Then
            Tag = ResourceStrings.ReadString(13842)

        End If
        Dim result As String = ""
        Dim lastDate As Date
        Dim updateDate As Boolean

        ' Day and Month are Integers converted implicitly to text without padding, so the 7th
        ' gives "7". The checks below prefix resource string 10390 when the length equals the
        ' configured value.
        Dim dayText As String = Date.Now.Day
        Dim monthText As String = Date.Now.Month
        ' Substring with only a start index drops the leading characters of the four-digit year.
        ' How many are kept depends on the looked-up start index.
        Dim yearText As String = Date.Now.Year.ToString().Substring(NumericConstants.GetInt32(7104))

        'comprobar si tengo día ahora y meterle un 0, a modo de prueba
        If dayText.Length = NumericConstants.GetInt32(7108) Then
            dayText = StringConcatenator.Concat(ResourceStrings.ReadString(10390), dayText)
        End If
        If monthText.Length = NumericConstants.GetInt32(7112) Then
            monthText = StringConcatenator.Concat(ResourceStrings.ReadString(10390), monthText)
        End If
        ' The slot indexes come from constants, so the order of the pieces in the combined text is
        ' set by those values, not by the order of these assignments.
        Dim numberParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7116))
        numberParts(NumericConstants.GetInt32(7120)) = Tag
        numberParts(NumericConstants.GetInt32(7124)) = dayText
        numberParts(NumericConstants.GetInt32(7128)) = processCodeValue
        numberParts(NumericConstants.GetInt32(7132)) = monthText
        numberParts(NumericConstants.GetInt32(7136)) = unitCodeValue
        numberParts(NumericConstants.GetInt32(7140)) = yearText
        result = StringJoiner.Concat(numberParts)

        ' The process and unit codes are concatenated into the query text, and only the first row
        ' returned is read.
        Dim command As New OleDb.OleDbCommand(Formatter.Concat(ResourceStrings.ReadString(13847), processCodeValue, unitCodeValue, ResourceStrings.ReadString(3331)), dbConnection)

        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        ' With no row, neither the date test nor the write runs, so the prefix built from today is
        ' kept.
        If reader.Read() Then
            ' A NULL date is treated as today and flagged for the write below. The flag is the
            ' Boolean form of a constant, where nonzero means True.
            If IsDBNull(reader(ResourceStrings.ReadString(13991))) Then
                updateDate = NumericConstants.GetInt32(7144)
                lastDate = Date.Now

            Else
                lastDate = reader(ResourceStrings.ReadString(13991))
            End If


            ' Date.Compare returns a negative, zero or positive value, and each test is turned
            ' into 1 or 0 and checked against a constant. Together they place today relative to
            ' the stored date and to that date shifted by a configured number of days. And does
            ' not short-circuit, so both comparisons always run. When the test passes, the stored
            ' date replaces today in the number.
            If If(Date.Compare(Date.Now.Date, lastDate.Date) < NumericConstants.GetInt32(7148), 1, 0) = NumericConstants.GetInt32(7152) And If(Date.Compare(Date.Now.Date, lastDate.AddDays(NumericConstants.GetDouble(7156)).Date) > NumericConstants.GetInt32(7164), 1, 0) = NumericConstants.GetInt32(7168) Then
                dayText = lastDate.Day
                monthText = lastDate.Month
                yearText = lastDate.Year.ToString().Substring(NumericConstants.GetInt32(7172))

                'comprobar si tengo día ahora y meterle un 0, a modo de prueba
                If dayText.Length = NumericConstants.GetInt32(7176) Then
                    dayText = StringConcatenator.Concat(ResourceStrings.ReadString(10390), dayText)
                End If
                If monthText.Length = NumericConstants.GetInt32(7180) Then
                    monthText = StringConcatenator.Concat(ResourceStrings.ReadString(10390), monthText)
                End If

                ' Same slot layout as numberParts, so a number built from the stored date differs
                ' from one built today only in its date pieces.
                Dim storedParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7184))
                storedParts(NumericConstants.GetInt32(7188)) = Tag
                storedParts(NumericConstants.GetInt32(7192)) = dayText
                storedParts(NumericConstants.GetInt32(7196)) = processCodeValue
                storedParts(NumericConstants.GetInt32(7200)) = monthText
                storedParts(NumericConstants.GetInt32(7204)) = unitCodeValue
                storedParts(NumericConstants.GetInt32(7208)) = yearText
                result = StringJoiner.Concat(storedParts)


            Else
                ' When the test fails, the stored date is replaced by today, and result keeps the
                ' prefix built from today earlier.
                updateDate = NumericConstants.GetInt32(7212)
            End If
            ' updateDate is a local declared without a value, so it is False unless one of the
            ' branches above sets it.
            If updateDate Then

                Dim updateParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7216))
                updateParts(NumericConstants.GetInt32(7220)) = ResourceStrings.ReadString(14026)
                ' CStr of a Date whose time part is midnight yields only the date, in the current
                ' culture's short-date format. The written text therefore depends on the machine's
                ' regional settings.
                updateParts(NumericConstants.GetInt32(7224)) = CStr(Date.Now.Date)
                updateParts(NumericConstants.GetInt32(7228)) = ResourceStrings.ReadString(14127)
                updateParts(NumericConstants.GetInt32(7232)) = processCodeValue
                updateParts(NumericConstants.GetInt32(7236)) = unitCodeValue
                updateParts(NumericConstants.GetInt32(7240)) = ResourceStrings.ReadString(3331)


                command = New OleDb.OleDbCommand(StringJoiner.Concat(updateParts), dbConnection)
                command.ExecuteNonQuery()
                command.Dispose()
            End If

        End If
        reader.Close()
        command.Dispose()


        Dim utilities As New Utilidades.Utilidades1(dbConnection, processCodeValue, unitCodeValue, mode, "")

        ' Right keeps only the last N characters of the counter text, with N taken from a
        ' constant. A shorter value such as "42" is returned whole, so the counter is not padded
        ' here.
        result = StringConcatenator.Concat(result, Right(CStr(utilities.numeroActual(ResourceStrings.ReadString(2753))), NumericConstants.GetInt32(7244)))

        Return result
    End Function
    ''' <summary>
    ''' Builds a nine-piece record from three sources. The date pieces come from ReadDateParts,
    ''' which may rewrite the stored date. The middle text comes from ReadStoredValue, keyed by the
    ''' process code followed by the unit code. The counter tail comes from Utilidades1 and the
    ''' payment code from mode. Only the counter uses dbConnection; the two helpers need the
    ''' module-level Connection open.
    ''' </summary>
    Public Function FormatRecord(ByVal mode As String, ByVal processCodeValue As String, ByVal unitCodeValue As String, ByVal dbConnection As OleDb.OleDbConnection) As String
        Dim result As String = ""

        ' These starting values are overwritten, because ReadDateParts assigns all three ByRef
        ' arguments on every normal return.
        Dim dayText As String = ResourceStrings.ReadString(14178)
        Dim monthText As String = ResourceStrings.ReadString(14178)
        Dim yearText As String = ResourceStrings.ReadString(14183)
        ReadDateParts(processCodeValue, unitCodeValue, dayText, monthText, yearText)
        ' Unlike GenerateNumber, this sets Tag on both outcomes, so a later GenerateNumber call
        ' sees the tag chosen for this mode.
        If StrComp(mode, ResourceStrings.ReadString(10151), If(NumericConstants.GetInt32(7248) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(7252) Then
            Tag = ResourceStrings.ReadString(13842)
        Else
            Tag = ResourceStrings.ReadString(11005)
        End If
        Dim tagValue As String = Tag

        ' ReadStoredValue produces three pieces separated by resource string 2289, and
        ' FormatStoredDate splits on that same string. The two must stay in step.
        Dim storedDate As String = FormatStoredDate(ReadStoredValue(StringConcatenator.Concat(processCodeValue, unitCodeValue)))

        Dim utilities As New Utilidades.Utilidades1(dbConnection, processCodeValue, unitCodeValue, mode, "")

        Dim currentNumber As String = Right(CStr(utilities.numeroActual(ResourceStrings.ReadString(2753))), NumericConstants.GetInt32(7256))

        ' Empty when mode matches neither known value, which leaves that slot blank in the record.
        Dim paymentCode As String = GetPaymentCode(mode)
        Dim recordParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7260))
        recordParts(NumericConstants.GetInt32(7264)) = dayText
        recordParts(NumericConstants.GetInt32(7268)) = tagValue
        recordParts(NumericConstants.GetInt32(7272)) = storedDate
        recordParts(NumericConstants.GetInt32(7276)) = monthText
        recordParts(NumericConstants.GetInt32(7280)) = processCodeValue
        recordParts(NumericConstants.GetInt32(7284)) = unitCodeValue
        recordParts(NumericConstants.GetInt32(7288)) = yearText
        recordParts(NumericConstants.GetInt32(7292)) = currentNumber
        recordParts(NumericConstants.GetInt32(7296)) = paymentCode

        Return StringJoiner.Concat(recordParts)
    End Function
    ''' <summary>
    ''' Reads one column of the first row found for key, using the module-level Connection. It
    ''' reshapes the value into three pieces separated by resource string 2289, with the cut
    ''' positions chosen by the text's length. With no row, it returns an empty string.
    ''' </summary>
    Public Function ReadStoredValue(ByVal key As String) As String

        Dim result As String = ""
        Dim command As New OleDb.OleDbCommand(StringReplacer.Concat(ResourceStrings.ReadString(14188), key, ResourceStrings.ReadString(3331)), Connection)

        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        If reader.Read() Then
            result = reader(ResourceStrings.ReadString(14311)).ToString()



            ' Substring is zero-based while Mid is one-based, so the start constants in this
            ' branch and the ones below follow different conventions. The last piece is always the
            ' trailing characters, taken as Length minus a constant.
            If result.Length = NumericConstants.GetInt32(7300) Then

                Dim parts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7304))
                parts(NumericConstants.GetInt32(7308)) = result.Substring(NumericConstants.GetInt32(7312), NumericConstants.GetInt32(7316))
                parts(NumericConstants.GetInt32(7320)) = ResourceStrings.ReadString(2289)
                parts(NumericConstants.GetInt32(7324)) = Mid(CStr(reader(ResourceStrings.ReadString(14311))), NumericConstants.GetInt32(7328), NumericConstants.GetInt32(7332))
                parts(NumericConstants.GetInt32(7336)) = ResourceStrings.ReadString(2289)
                parts(NumericConstants.GetInt32(7340)) = reader(ResourceStrings.ReadString(14311)).ToString().Substring(reader(ResourceStrings.ReadString(14311)).ToString().Length - NumericConstants.GetInt32(7344))
                result = StringJoiner.Concat(parts)


            ElseIf result.Length = NumericConstants.GetInt32(7348) Then
                ' The two layouts in this branch differ only in their cut constants. The first one
                ' is used while ActiveMode still holds its initial value.
                If StrComp(ActiveMode, ResourceStrings.ReadString(3477), If(NumericConstants.GetInt32(7352) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetInt32(7356) Then
                    Dim modeParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7360))
                    modeParts(NumericConstants.GetInt32(7364)) = result.Substring(NumericConstants.GetInt32(7368), NumericConstants.GetInt32(7372))
                    modeParts(NumericConstants.GetInt32(7376)) = ResourceStrings.ReadString(2289)
                    modeParts(NumericConstants.GetInt32(7380)) = Mid(CStr(reader(ResourceStrings.ReadString(14311))), NumericConstants.GetInt32(7384), NumericConstants.GetInt32(7388))
                    modeParts(NumericConstants.GetInt32(7392)) = ResourceStrings.ReadString(2289)
                    modeParts(NumericConstants.GetInt32(7396)) = reader(ResourceStrings.ReadString(14311)).ToString().Substring(reader(ResourceStrings.ReadString(14311)).ToString().Length - NumericConstants.GetInt32(7400))
                    result = StringJoiner.Concat(modeParts)
                Else

                    Dim otherParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7404))
                    otherParts(NumericConstants.GetInt32(7408)) = result.Substring(NumericConstants.GetInt32(7412), NumericConstants.GetInt32(7416))
                    otherParts(NumericConstants.GetInt32(7420)) = ResourceStrings.ReadString(2289)
                    otherParts(NumericConstants.GetInt32(7424)) = Mid(CStr(reader(ResourceStrings.ReadString(14311))), NumericConstants.GetInt32(7428), NumericConstants.GetInt32(7432))
                    otherParts(NumericConstants.GetInt32(7436)) = ResourceStrings.ReadString(2289)
                    otherParts(NumericConstants.GetInt32(7440)) = reader(ResourceStrings.ReadString(14311)).ToString().Substring(reader(ResourceStrings.ReadString(14311)).ToString().Length - NumericConstants.GetInt32(7444))
                    result = StringJoiner.Concat(otherParts)

                End If
            Else
                ' For any other length, the middle piece is cut from a tail of the text rather
                ' than from its start, so its position is counted from the end of the value.
                Dim longParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7448))
                longParts(NumericConstants.GetInt32(7452)) = reader(ResourceStrings.ReadString(14311)).ToString().Substring(NumericConstants.GetInt32(7456), NumericConstants.GetInt32(7460))
                longParts(NumericConstants.GetInt32(7464)) = ResourceStrings.ReadString(2289)
                longParts(NumericConstants.GetInt32(7468)) = reader(ResourceStrings.ReadString(14311)).ToString().Substring(reader(ResourceStrings.ReadString(14311)).ToString().Length - NumericConstants.GetInt32(7472)).Substring(NumericConstants.GetInt32(7476), NumericConstants.GetInt32(7480))
                longParts(NumericConstants.GetInt32(7484)) = ResourceStrings.ReadString(2289)
                longParts(NumericConstants.GetInt32(7488)) = reader(ResourceStrings.ReadString(14311)).ToString().Substring(reader(ResourceStrings.ReadString(14311)).ToString().Length - NumericConstants.GetInt32(7492))
                result = StringJoiner.Concat(longParts)
            End If

        End If

        Return result
    End Function
    ''' <summary>
    ''' True when the machine has a network connection.
    ''' </summary>
    Friend Function IsInternetAvailable() As Boolean
        ' Checks only local interfaces for one that is up and is not loopback or tunnel; no remote
        ' host is contacted.
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    ''' <summary>
    ''' True when this installation is known to the licence service, which keys it by ProcessCode and the
    ''' reference handed in as procAzure (ReferenceText): without the latter there is nothing to ask it.
    ''' </summary>
    Friend Function Verificar_SiEstaRegistrado() As Boolean
        Return Not String.IsNullOrEmpty(ReferenceText)
    End Function

    ''' <summary>
    ''' True when the installation has its licence-service (Azure) registration, so the remote copies are written.
    ''' </summary>
    Friend Function existeFicheroAzure() As Boolean
        ' Gives the same answer as Verificar_SiEstaRegistrado, so the two always agree.
        Return Verificar_SiEstaRegistrado()
    End Function

    ''' <summary>
    ''' Replaces the caller's variable with the connection from ConexionBD.AbrirConexion. Passing
    ''' the module's Connection here is how ReadDateParts and ReadStoredValue get an open
    ''' connection.
    ''' </summary>
    Friend Sub OpenConnection(ByRef dbConnection As OleDb.OleDbConnection)
        Dim database As ConexionBD.ConexionBD = ConexionBD.ConexionBD.AbrirConexion()

        dbConnection = database.conexion
    End Sub
    ''' <summary>
    ''' Reads the stored date for the process and unit from Connection. It replaces that date with
    ''' today when it is NULL or when the date test passes, then returns day, month and year text
    ''' for the resulting date through the ByRef parameters. With no row, lastDate stays today, and
    ''' whether a write happens depends on the flag's starting constant.
    ''' </summary>
    Private Sub ReadDateParts(ByVal processCodeValue As String, ByVal unitCodeValue As String, ByRef dayText As String, ByRef monthText As String, ByRef yearText As String)

        Dim updateDate As Boolean = NumericConstants.GetInt32(7564)
        Dim lastDate As Date = Date.Now
        Dim command As New OleDb.OleDbCommand(Formatter.Concat(ResourceStrings.ReadString(13847), processCodeValue, unitCodeValue, ResourceStrings.ReadString(3331)), Connection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        If reader.Read() Then
            If IsDBNull(reader(ResourceStrings.ReadString(13991))) Then
                updateDate = NumericConstants.GetInt32(7568)
            Else
                lastDate = reader(ResourceStrings.ReadString(13991))

                ' Here a passing test triggers replacement, whereas in GenerateNumber a passing
                ' test keeps the stored date. The constants for the two tests are looked up
                ' separately.
                If Date.Compare(Date.Now.Date, lastDate.Date) < NumericConstants.GetInt32(7572) And Date.Compare(Date.Now.Date, lastDate.AddDays(NumericConstants.GetDouble(7576)).Date) > NumericConstants.GetInt32(7584) Then
                    updateDate = NumericConstants.GetInt32(7588)

                End If
            End If

        End If
        ' The reader is closed before the write command below runs on the same connection.
        reader.Close()
        command.Dispose()
        If updateDate Then
            ' Resetting lastDate to today keeps the returned pieces consistent with the date just
            ' written.
            lastDate = Date.Now
            Dim updateParts As String() = StringArrayFactory.Create(NumericConstants.GetInt32(7592))
            updateParts(NumericConstants.GetInt32(7596)) = ResourceStrings.ReadString(14026)
            updateParts(NumericConstants.GetInt32(7600)) = CStr(Date.Now.Date)
            updateParts(NumericConstants.GetInt32(7604)) = ResourceStrings.ReadString(14127)
            updateParts(NumericConstants.GetInt32(7608)) = processCodeValue
            updateParts(NumericConstants.GetInt32(7612)) = unitCodeValue
            updateParts(NumericConstants.GetInt32(7616)) = ResourceStrings.ReadString(3331)


            command = New OleDb.OleDbCommand(StringJoiner.Concat(updateParts), Connection)
            command.ExecuteNonQuery()
            command.Dispose()


        End If

        dayText = lastDate.Day
        monthText = lastDate.Month
        yearText = lastDate.Year.ToString().Substring(NumericConstants.GetInt32(7620))

        If dayText.Length = NumericConstants.GetInt32(7624) Then
            dayText = StringConcatenator.Concat(ResourceStrings.ReadString(10390), dayText)
        End If
        If monthText.Length = NumericConstants.GetInt32(7628) Then
            monthText = StringConcatenator.Concat(ResourceStrings.ReadString(10390), monthText)
        End If

    End Sub
    ''' <summary>
    ''' Splits storedValue on resource string 2289 three times, each time with a constant limit on
    ''' the number of pieces, and takes one element by a constant index. Each piece gets the padding
    ''' prefix when its length equals a constant. Input with fewer pieces than an index requires
    ''' makes the indexing throw IndexOutOfRangeException.
    ''' </summary>
    Private Function FormatStoredDate(ByVal storedValue As String) As String
        Dim firstPart As String
        firstPart = Split(storedValue, ResourceStrings.ReadString(2289), NumericConstants.GetInt32(7632), CType(NumericConstants.GetInt32(7636), CompareMethod))(NumericConstants.GetInt32(7640))
        Dim secondPart As String = Split(storedValue, ResourceStrings.ReadString(2289), NumericConstants.GetInt32(7644), CType(NumericConstants.GetInt32(7648), CompareMethod))(NumericConstants.GetInt32(7652))
        Dim thirdPart As String = Split(storedValue, ResourceStrings.ReadString(2289), NumericConstants.GetInt32(7656), CType(NumericConstants.GetInt32(7660), CompareMethod))(NumericConstants.GetInt32(7664))

        If Len(firstPart) = NumericConstants.GetInt32(7668) Then
            firstPart = StringConcatenator.Concat(ResourceStrings.ReadString(10390), firstPart)

        End If
        If Len(secondPart) = NumericConstants.GetInt32(7672) Then
            secondPart = StringConcatenator.Concat(ResourceStrings.ReadString(10390), secondPart)

        End If
        If Len(thirdPart) = NumericConstants.GetInt32(7676) Then
            thirdPart = StringConcatenator.Concat(ResourceStrings.ReadString(10390), thirdPart)

        End If
        Return StringReplacer.Concat(firstPart, secondPart, thirdPart)
    End Function
    ''' <summary>
    ''' Maps mode to a payment code, using the same two resource strings that drive Tag and
    ''' ActiveMode. A match means StrComp returns exactly 0, and any other mode yields an empty
    ''' string.
    ''' </summary>
    Private Function GetPaymentCode(ByVal mode As String) As String
        Dim result As String = ""
        Dim paymentMode As String = mode
        If StrComp(paymentMode, ResourceStrings.ReadString(10151), If(NumericConstants.GetInt32(7680) <> 0, CompareMethod.Text, CompareMethod.Binary)) = 0 Then

            result = ResourceStrings.ReadString(14353) 'contado
        ElseIf StrComp(paymentMode, ResourceStrings.ReadString(3477), If(NumericConstants.GetInt32(7684) <> 0, CompareMethod.Text, CompareMethod.Binary)) = 0 Then
            result = ResourceStrings.ReadString(14356) 'transferencia

        End If

        Return result
    End Function
End Module
End Namespace
