Imports System.Data.OleDb

Namespace Licensing
Partial Friend Class LicenseManager
    ''' <summary>
    ''' Sets the ByRef status to one of two encoded strings, or leaves it as an empty string. Each
    ''' check compares a usage figure with a limit minus an offset. The first test assigns string
    ''' 37887, and a nested test with a second offset can upgrade it to 37910. In the first mode,
    ''' each later check runs only while StrComp of status against an empty string still equals its
    ''' gate constant, so the first check that fires ends the chain.
    ''' </summary>
    Friend Sub CheckStatus(ByVal mode As Integer, ByRef status As String)
        ' These defaults come from NumericConstants and hold unless a query row replaces them.
        ' counterValue and adminValue are also read again in the install-date block, so a query
        ' that returns no row leaves the default in that later test.
        Dim counterValue As Integer = NumericConstants.GetValue(27004)
        Dim adminValue As Integer = NumericConstants.GetValue(27008)
        Dim movementLimit As Long = NumericConstants.GetValue(27012)
        Dim navigationLimit As Long = NumericConstants.GetValue(27016)
        Dim quickCheckLimit As Long = NumericConstants.GetValue(27020)
        Dim dailyLimit As Long = NumericConstants.GetValue(27024)
        Dim weeklyLimit As Long = NumericConstants.GetValue(27028)
        Dim monthlyLimit As Long = NumericConstants.GetValue(27032)
        Dim installLimit As Long = NumericConstants.GetValue(27036)
        ' Any value the caller passed in is discarded here, so every StrComp gate below starts
        ' from an empty string.
        status = ""
        Dim dr As OleDbDataReader
        If mode = NumericConstants.GetValue(27040) Then
            ' A single row from this query supplies all seven limits. If the query returns no row,
            ' every limit keeps its NumericConstants default.
            Dim cmd2 As New OleDbCommand(StringTable.ReadEncodedString(37602), _connection)
            dr = cmd2.ExecuteReader()
            If dr.Read() Then
                ' The assignments rely on implicit conversion from the reader's Object to Long,
                ' which needs Option Strict to be off.
                movementLimit = dr.Item(StringTable.ReadEncodedString(37651))
                navigationLimit = dr.Item(StringTable.ReadEncodedString(37668))
                quickCheckLimit = dr.Item(StringTable.ReadEncodedString(37687))
                dailyLimit = dr.Item(StringTable.ReadEncodedString(37704))
                weeklyLimit = dr.Item(StringTable.ReadEncodedString(37721))
                monthlyLimit = dr.Item(StringTable.ReadEncodedString(37740))
                installLimit = dr.Item(StringTable.ReadEncodedString(37759))
            End If

            cmd2 = New OleDbCommand(StringTable.ReadEncodedString(37778), _connection)
            dr = cmd2.ExecuteReader()
            If dr.Read() Then
                ' adminValue is kept in a variable rather than read inline, because it is compared
                ' again against monthlyLimit in the install-date block.
                adminValue = dr.Item(StringTable.ReadEncodedString(3354))
                ' The outer test sets the milder string and the inner test can only overwrite it.
                ' For example, with a limit of 100, a value of 95 reaches the first string when
                ' the first offset is under 5. It reaches the second only if the second offset is
                ' also under 5.
                If adminValue > movementLimit - NumericConstants.GetValue(27044) Then
                    status = StringTable.ReadEncodedString(37887)
                    If adminValue > movementLimit - NumericConstants.GetValue(27048) Then
                        status = StringTable.ReadEncodedString(37910)
                    End If
                End If
            End If

            If StrComp(status, "") = NumericConstants.GetValue(27056) Then
                cmd2 = New OleDbCommand(StringTable.ReadEncodedString(37935), _connection)
                dr = cmd2.ExecuteReader()
                If dr.Read() Then
                    ' Column 3354 is read twice from the same row, so both tests see the same
                    ' value.
                    If dr.Item(StringTable.ReadEncodedString(3354)) > navigationLimit - NumericConstants.GetValue(27060) Then
                        status = StringTable.ReadEncodedString(37887)
                        If dr.Item(StringTable.ReadEncodedString(3354)) > navigationLimit - NumericConstants.GetValue(27068) Then
                            status = StringTable.ReadEncodedString(37910)
                        End If
                    End If
                End If
            End If

            If StrComp(status, "") = NumericConstants.GetValue(27080) Then
                cmd2 = New OleDbCommand(StringTable.ReadEncodedString(38030), _connection)
                dr = cmd2.ExecuteReader()
                If dr.Read() Then
                    If dr.Item(StringTable.ReadEncodedString(3354)) > quickCheckLimit - NumericConstants.GetValue(27084) Then
                        status = StringTable.ReadEncodedString(37887)
                        If dr.Item(StringTable.ReadEncodedString(3354)) > quickCheckLimit - NumericConstants.GetValue(27092) Then
                            status = StringTable.ReadEncodedString(37910)
                        End If
                    End If
                End If
            End If

            If StrComp(status, "") = NumericConstants.GetValue(27104) Then
                ' The query text puts _productCode between two encoded fragments. The result
                ' therefore depends on the text of the product code itself.
                cmd2 = New OleDbCommand(StringTable.ReadEncodedString(38123) & _productCode & StringTable.ReadEncodedString(65), _connection)
                dr = cmd2.ExecuteReader()
                If dr.Read() Then
                    ' Val parses only leading numeric text and gives 0 for text that does not
                    ' start with a number. Its Double result is rounded when stored in the
                    ' Integer.
                    counterValue = Val(dr.Item(StringTable.ReadEncodedString(38228)))
                    If counterValue > dailyLimit - NumericConstants.GetValue(27108) Then
                        status = StringTable.ReadEncodedString(37887)
                        If counterValue > dailyLimit - NumericConstants.GetValue(27112) Then
                            status = StringTable.ReadEncodedString(37910)
                        End If
                    End If
                End If
            End If

            If StrComp(status, "") = NumericConstants.GetValue(27120) Then
                ' Utilidades1 receives the connection, product code, serial number, an encoded
                ' string and the startup directory. Only obtenerF_Instalacion is used from it.
                Dim cu As New Utilidades.Utilidades1(_connection, _productCode, _serialNumber, StringTable.ReadEncodedString(2683), AppInfo.StartupDirectory)
                Dim installDate As Date = cu.obtenerF_Instalacion()
                ' The install date is moved forward by weeklyLimit days. The If(…,1,0) turns the
                ' Date.Compare test into 0 or 1, and that is matched against a constant. So this
                ' branch depends on how the shifted date stands relative to the current time.
                If If(Date.Compare(installDate.AddDays(weeklyLimit), Date.Now) > NumericConstants.GetValue(27124), 1, 0) = NumericConstants.GetValue(27128) Then
                    ' These limits each subtract two offsets. adminValue and counterValue here
                    ' hold whatever earlier blocks read, or their defaults.
                    If adminValue > monthlyLimit - NumericConstants.GetValue(27132) - NumericConstants.GetValue(27136) Then
                        status = StringTable.ReadEncodedString(37887)
                        If adminValue > monthlyLimit - NumericConstants.GetValue(27140) - NumericConstants.GetValue(27144) Then
                            status = StringTable.ReadEncodedString(37910)
                        End If
                    End If
                    ' This test is not gated by the status set just above. A result from the
                    ' adminValue test can therefore be overwritten, for example by the milder
                    ' string when only the first installLimit margin is passed.
                    If counterValue > installLimit - NumericConstants.GetValue(27148) - NumericConstants.GetValue(27152) Then
                        status = StringTable.ReadEncodedString(37887)
                        If counterValue > installLimit - NumericConstants.GetValue(27156) - NumericConstants.GetValue(27160) Then
                            status = StringTable.ReadEncodedString(37910)
                        End If
                    End If
                End If
            End If
        End If


        ' The second mode reruns only the product-code counter query, compares against one fixed
        ' threshold and can set only the milder string. The gate reads the status left by any
        ' block that ran before it.
        If mode = NumericConstants.GetValue(27164) Then
            If StrComp(status, "") = NumericConstants.GetValue(27172) Then
                Dim cmdEquipo As New OleDbCommand(StringTable.ReadEncodedString(38123) & _productCode & StringTable.ReadEncodedString(65), _connection)
                dr = cmdEquipo.ExecuteReader()
                If dr.Read() Then
                    counterValue = Val(dr.Item(StringTable.ReadEncodedString(38228)))
                    If counterValue > NumericConstants.GetValue(27176) Then
                        status = StringTable.ReadEncodedString(37887)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' ok starts from a constant. It changes only when three nested conditions all hold: the
    ''' install date shifted by a number of months passes the Date.Compare test, the current weekday
    ''' matches one of four constants, and the usage count exceeds a threshold.
    ''' </summary>
    Friend Function IsTodayAllowed(ByVal mode As Integer) As Boolean
        Dim ok As Boolean = NumericConstants.GetValue(27180) <> 0

        If mode = NumericConstants.GetValue(27184) Then
            Dim dr As OleDbDataReader
            Dim usageCount As Long = NumericConstants.GetValue(27188)

            ' Product code and serial number are joined with no separator between two encoded
            ' fragments to form the query text.
            Dim cmd As New OleDbCommand(StringTable.ReadEncodedString(38243) & _productCode & _serialNumber & StringTable.ReadEncodedString(65), _connection)
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                ' If no row is returned, usageCount keeps its constant default.
                usageCount = Val(dr.Item(StringTable.ReadEncodedString(38228)))
            End If

            Dim cs As New Utilidades.Utilidades1(_connection, _productCode, _serialNumber, StringTable.ReadEncodedString(2683), AppInfo.StartupDirectory)
            Dim installDate As Date
            installDate = cs.obtenerF_Instalacion()
            If If(Date.Compare(installDate.AddMonths(NumericConstants.GetValue(27192)), Date.Now) > NumericConstants.GetValue(27196), 1, 0) = NumericConstants.GetValue(27200) Then
                ' DayOfWeek values are compared as integers. Or evaluates all four comparisons,
                ' not short-circuiting.
                If Date.Now.DayOfWeek = NumericConstants.GetValue(27204) Or Date.Now.DayOfWeek = NumericConstants.GetValue(27208) Or Date.Now.DayOfWeek = NumericConstants.GetValue(27212) Or Date.Now.DayOfWeek = NumericConstants.GetValue(27216) Then
                    If usageCount > NumericConstants.GetValue(27220) Then
                        ok = NumericConstants.GetValue(27224) <> 0
                    End If
                End If
            End If
        End If
        Return ok
    End Function
    ''' <summary>
    ''' The function name serves as the return variable. It begins at a constant and is reassigned
    ''' only when the fetched row passes the null, length and comparison tests below.
    ''' </summary>
    Public Function IsRegistered() As Boolean
        IsRegistered = NumericConstants.GetValue(27228) <> 0

        ' Product code and serial number both go through ParseEncodedText with the same encoded
        ' second argument before they are placed in the query.
        Dim m1 As String = ParseEncodedText(_productCode, StringTable.ReadEncodedString(3226))
        Dim m2 As String = ParseEncodedText(_serialNumber, StringTable.ReadEncodedString(3226))

        ' String.Concat joins the slots in index order. The index constants therefore decide the
        ' order in which fragments and values appear in the query.
        Dim q As String() = StringArrayFactory.Create(NumericConstants.GetValue(27232))
        q(NumericConstants.GetValue(27236)) = StringTable.ReadEncodedString(38366)
        q(NumericConstants.GetValue(27240)) = m1
        q(NumericConstants.GetValue(27244)) = StringTable.ReadEncodedString(35703)
        q(NumericConstants.GetValue(27248)) = m2
        q(NumericConstants.GetValue(27252)) = StringTable.ReadEncodedString(65)
        Dim cmd As New OleDbCommand(String.Concat(q), _connection)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        If dr.Read() Then
            If If(IsDBNull(dr.Item(NumericConstants.GetValue(27256))), 1, 0) = NumericConstants.GetValue(27260) Then
                ' The length check is done before Substring because Substring throws
                ' ArgumentOutOfRangeException when start plus length exceeds the string.
                If dr.Item(NumericConstants.GetValue(27264)).ToString().Length > NumericConstants.GetValue(27268) Then
                    ' The extracted slice is passed through ParseDelimitedText and compared with
                    ' encoded string 37571's counterpart 3571. A constant chooses between a
                    ' case-insensitive (Text) and an ordinal (Binary) comparison.
                    If StrComp(ParseDelimitedText(dr.Item(NumericConstants.GetValue(27272)).ToString().Substring(NumericConstants.GetValue(27276), NumericConstants.GetValue(27280)), StringTable.ReadEncodedString(3226)), StringTable.ReadEncodedString(3571), If(NumericConstants.GetValue(27284) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(27288) Then
                        IsRegistered = NumericConstants.GetValue(27292) <> 0
                    End If
                End If
            End If
        End If
    End Function

    Private Function GetFixedString() As String
        Return StringTable.ReadEncodedString(38451)
    End Function

    Private Sub UpdateUsageCount()
        Dim rangeValue As Integer = GetDateRangeStatus()
        ' The integer from GetDateRangeStatus is placed between two encoded fragments to form a
        ' non-query command. The command is disposed after it runs.
        Dim sql As String = StringTable.ReadEncodedString(38581) & rangeValue & StringTable.ReadEncodedString(36285)
        Dim cmd3 As New OleDbCommand(sql, _connection)
        Dim affected As Integer = cmd3.ExecuteNonQuery()
        cmd3.Dispose()
    End Sub
    ''' <summary>
    ''' The current time is tested against two date windows built from constants, and the first
    ''' window that matches decides r. And evaluates both comparisons in each pair. New Date throws
    ''' if any constant forms an invalid date.
    ''' </summary>
    Public Function GetDateRangeStatus() As Integer
        Dim r As Integer = NumericConstants.GetValue(27296)
        If If(Date.Compare(Date.Now, New Date(NumericConstants.GetValue(27300), NumericConstants.GetValue(27304), NumericConstants.GetValue(27308))) < NumericConstants.GetValue(27312), 1, 0) = NumericConstants.GetValue(27316) And If(Date.Compare(Date.Now, New Date(NumericConstants.GetValue(27320), NumericConstants.GetValue(27324), NumericConstants.GetValue(27328))) > NumericConstants.GetValue(27332), 1, 0) = NumericConstants.GetValue(27336) Then
            r = NumericConstants.GetValue(27340)
        ElseIf If(Date.Compare(Date.Now, New Date(NumericConstants.GetValue(27344), NumericConstants.GetValue(27348), NumericConstants.GetValue(27352))) < NumericConstants.GetValue(27356), 1, 0) = NumericConstants.GetValue(27360) And If(Date.Compare(Date.Now, New Date(NumericConstants.GetValue(27364), NumericConstants.GetValue(27368), NumericConstants.GetValue(27372))) > NumericConstants.GetValue(27376), 1, 0) = NumericConstants.GetValue(27380) Then
            r = NumericConstants.GetValue(27384)
        Else
            r = NumericConstants.GetValue(27388)
        End If
        Return r
    End Function
    ''' <summary>
    ''' The date starts at a constant default. It is replaced only if a row exists and column 7321
    ''' is not null.
    ''' </summary>
    Private Function GetStoredDate() As Date
        Dim f As Date = New Date(NumericConstants.GetValue(27392), NumericConstants.GetValue(27396), NumericConstants.GetValue(27400))

        Dim cmd7 As New OleDbCommand(StringTable.ReadEncodedString(38731), _connection)
        Dim dr7 As OleDbDataReader = cmd7.ExecuteReader()
        If dr7.Read() Then

            If If(IsDBNull(dr7.Item(StringTable.ReadEncodedString(7321))), 1, 0) = NumericConstants.GetValue(27404) Then
                Dim ss As String = dr7.Item(StringTable.ReadEncodedString(7321))
                Try
                    ' The year is built by concatenating an encoded prefix with two substrings of
                    ' the stored text. The implicit string-to-Integer conversion follows from
                    ' Option Strict being off.
                    Dim yearValue As Integer = StringTable.ReadEncodedString(26286) & ss.Substring(NumericConstants.GetValue(27408), NumericConstants.GetValue(27412)) & ss.Substring(NumericConstants.GetValue(27416), NumericConstants.GetValue(27420))
                    Dim monthValue As Integer = ss.Substring(NumericConstants.GetValue(27424), NumericConstants.GetValue(27428))
                    ' Day and year are each assembled from two non-adjacent slices, so the stored
                    ' text is not read in plain order.
                    Dim dayValue As Integer = ss.Substring(NumericConstants.GetValue(27432), NumericConstants.GetValue(27436)) & ss.Substring(NumericConstants.GetValue(27440), NumericConstants.GetValue(27444))
                    f = New Date(yearValue, monthValue, dayValue)
                Catch ex As Exception
                    f = New Date(NumericConstants.GetValue(27448), NumericConstants.GetValue(27452), NumericConstants.GetValue(27456))
                End Try

            End If
        End If
        Return f
    End Function

End Class
End Namespace
