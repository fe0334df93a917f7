Namespace Licensing
    ''' <summary>
    ''' Builds license and registration strings from a date stored in a database row, the shared
    ''' Status text and a counter from Utilidades1, and processes a license file found in the
    ''' startup directory. ComputeLicenseKey and ReadActivationDate run the same lookup keyed by
    ''' productCode + licenseKeyPart, rewrite the stored date under some conditions, and format day,
    ''' month and year text the same way. BuildRegistrationInfo joins that date text with Status,
    ''' the stored key (reshaped by ParseStoredKey and then PadKeySegments) and an edition code.
    ''' Status is module state: ComputeLicenseKey may change it, while BuildRegistrationInfo and
    ''' RegisterFromFile always overwrite it, so its value depends on which of them ran last.
    ''' RegisterFromFile checks the file's product and processor fields, and when a date test on the
    ''' file holds it runs ExecuteResetCommand, writes a registration string through Utilidades1 and
    ''' deletes files.
    ''' </summary>
    Module TrialLicense

        Friend KeyPart As String
        ''' <summary>
        ''' Appended after StartupModule.ProductCode in both statements that ExecuteResetCommand can
        ''' build. This module reads it but never assigns it.
        ''' </summary>
        Friend DatabaseSuffix As String
        ''' <summary>
        ''' ParseStoredKey compares this value with the same table entry it starts from to choose
        ''' one of two ways to reshape a key. This module never reassigns it.
        ''' </summary>
        Friend Mode As String = StringTable.ReadEncodedString(25679)
        Friend Placeholder As String = ""
        ''' <summary>
        ''' Forms the first segment of the keys built here. RegisterFromFile compares it with an
        ''' Integer read from the file, so its text must convert to a number there.
        ''' </summary>
        Friend Status As String = StringTable.ReadEncodedString(26286)


        ''' <summary>
        ''' Returns Status, day, productCode, month, licenseKeyPart and year text, placed by index
        ''' constants, followed by the tail of the Utilidades1 counter. The date comes from the
        ''' stored row when the window test passes and from today otherwise. When no row exists, the
        ''' key uses today's date and nothing is written. The connection must be open, because both
        ''' commands execute on it directly.
        ''' </summary>
        Friend Function ComputeLicenseKey(ByVal edition As String, ByVal productCode As String, ByVal licenseKeyPart As String, ByVal connection As OleDb.OleDbConnection) As String

            ' When the edition matches this entry, Status is switched. Otherwise Status keeps its
            ' previous value, which may have been left by BuildRegistrationInfo or
            ' RegisterFromFile.
            If StrComp(edition, StringTable.ReadEncodedString(23041), If(NumericConstants.IntValue(37184) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.IntValue(37188) Then
                Status = StringTable.ReadEncodedString(111644)
            End If

            Dim result As String = ""
            Dim storedDate As Date
            Dim mustUpdate As Boolean

            ' Day and Month are Integers converted implicitly to text, so their length varies. The
            ' prefix below is added only when the length equals a constant, which keeps both
            ' fields the same width in the key.
            Dim dayText As String = Date.Now.Day
            Dim monthText As String = Date.Now.Month
            Dim yearText As String = Date.Now.Year.ToString.Substring(NumericConstants.IntValue(37192))
            If dayText.Length = NumericConstants.IntValue(37196) Then
                dayText = StringTable.ReadEncodedString(14490) + dayText
            End If
            If monthText.Length = NumericConstants.IntValue(37200) Then
                monthText = StringTable.ReadEncodedString(14490) + monthText
            End If

            ' The layout depends on the index constants, not on the order of these statements.
            ' storedParts below uses the same layout, so a key built from today and one built from
            ' the stored date differ only in their date fields.
            Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37204))
            parts(NumericConstants.IntValue(37208)) = Status
            parts(NumericConstants.IntValue(37212)) = dayText
            parts(NumericConstants.IntValue(37216)) = productCode
            parts(NumericConstants.IntValue(37220)) = monthText
            parts(NumericConstants.IntValue(37224)) = licenseKeyPart
            parts(NumericConstants.IntValue(37228)) = yearText
            result = String.Concat(parts)

            ' The row is found by embedding productCode + licenseKeyPart directly in the SQL text.
            ' ReadActivationDate uses the same statement and the same date column.
            Dim command As New OleDb.OleDbCommand(StringTable.ReadEncodedString(111649) + productCode + licenseKeyPart + StringTable.ReadEncodedString(65), connection)
            Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
            If reader.Read() Then
                ' A null date marks the row for its first write. storedDate becomes now, so the
                ' window test below compares today with itself.
                If IsDBNull(reader(StringTable.ReadEncodedString(111793))) Then
                    mustUpdate = NumericConstants.IntValue(37232)
                    storedDate = Date.Now
                Else
                    storedDate = CDate(reader(StringTable.ReadEncodedString(111793)))
                End If
                ' Each Date.Compare result is turned into 1 or 0 and then tested against a
                ' constant. The two tests are joined with non-short-circuit And. When both hold,
                ' the key is rebuilt from the stored date. Otherwise the row is flagged for
                ' rewrite, and result keeps today's date.
                If (If(Date.Compare(Date.Now.Date, storedDate.Date) < NumericConstants.IntValue(37236), 1, 0) = NumericConstants.IntValue(37240)) And (If(Date.Compare(Date.Now.Date, storedDate.AddDays(NumericConstants.DoubleValue(37244)).Date) > NumericConstants.IntValue(37252), 1, 0) = NumericConstants.IntValue(37256)) Then

                    dayText = storedDate.Day
                    monthText = storedDate.Month
                    yearText = storedDate.Year.ToString.Substring(NumericConstants.IntValue(37260))
                    If dayText.Length = NumericConstants.IntValue(37264) Then
                        dayText = StringTable.ReadEncodedString(14490) + dayText
                    End If
                    If monthText.Length = NumericConstants.IntValue(37268) Then
                        monthText = StringTable.ReadEncodedString(14490) + monthText
                    End If

                    Dim storedParts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37272))
                    storedParts(NumericConstants.IntValue(37276)) = Status
                    storedParts(NumericConstants.IntValue(37280)) = dayText
                    storedParts(NumericConstants.IntValue(37284)) = productCode
                    storedParts(NumericConstants.IntValue(37288)) = monthText
                    storedParts(NumericConstants.IntValue(37292)) = licenseKeyPart
                    storedParts(NumericConstants.IntValue(37296)) = yearText
                    result = String.Concat(storedParts)
                Else
                    mustUpdate = NumericConstants.IntValue(37300)
                End If

                ' Writes today's date, converted by CStr and therefore in the current culture's
                ' short date format, into the row matched by productCode + licenseKeyPart. A later
                ' read through CDate parses that format back.
                If mustUpdate Then
                    Dim updateParts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37304))
                    updateParts(NumericConstants.IntValue(37308)) = StringTable.ReadEncodedString(111828)
                    updateParts(NumericConstants.IntValue(37312)) = CStr(Date.Now.Date)
                    updateParts(NumericConstants.IntValue(37316)) = StringTable.ReadEncodedString(112004)
                    updateParts(NumericConstants.IntValue(37320)) = productCode
                    updateParts(NumericConstants.IntValue(37324)) = licenseKeyPart
                    updateParts(NumericConstants.IntValue(37328)) = StringTable.ReadEncodedString(65)

                    command = New OleDb.OleDbCommand(String.Concat(updateParts), connection)
                    command.ExecuteNonQuery()
                    command.Dispose()
                End If
            End If
            reader.Close()
            command.Dispose()


            ' A new Utilidades1 on the same connection supplies numeroActual. Only its rightmost
            ' characters, as many as a constant sets, are appended, so the key always ends with
            ' the current counter.
            Dim utilities As New Utilidades.Utilidades1(connection, productCode, licenseKeyPart, edition, "")
            result += Right(CStr(utilities.numeroActual(StringTable.ReadEncodedString(3226))), NumericConstants.IntValue(37332))

            Return result

        End Function

        ''' <summary>
        ''' Returns date text, Status, the stored key, productCode, licenseKeyPart, the counter tail
        ''' and an edition code, placed by index constants. ReadActivationDate and ParseStoredKey
        ''' use StartupModule.Connection while Utilidades1 uses the connection argument, so both
        ''' connections must be open. This call may also write today's date into the activation row.
        ''' </summary>
        Public Function BuildRegistrationInfo(ByVal edition As String, ByVal productCode As String, ByVal licenseKeyPart As String, ByVal connection As System.Data.OleDb.OleDbConnection) As String
            Dim result As String = ""

            ' These initial values never reach the result, because ReadActivationDate assigns all
            ' three ByRef arguments before it returns.
            Dim dayText As String = StringTable.ReadEncodedString(112073)
            Dim monthText As String = StringTable.ReadEncodedString(112073)
            Dim yearText As String = StringTable.ReadEncodedString(111160)
            ReadActivationDate(productCode, licenseKeyPart, dayText, monthText, yearText)
            ' Unlike ComputeLicenseKey, both branches assign Status here, so after this call
            ' Status depends only on the edition.
            If StrComp(edition, StringTable.ReadEncodedString(23041), If(NumericConstants.IntValue(37336) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.IntValue(37340) Then
                Status = StringTable.ReadEncodedString(111644)
            Else
                Status = StringTable.ReadEncodedString(26286)
            End If
            Dim currentStatus As String = Status
            ' ParseStoredKey splits the stored key into separated pieces. PadKeySegments then
            ' widens each piece and joins them with no separator.
            Dim storedKey As String = PadKeySegments(ParseStoredKey(productCode + licenseKeyPart))
            Dim utilities As New Utilidades.Utilidades1(connection, productCode, licenseKeyPart, edition, "")
            Dim currentNumber As String = Right(CStr(utilities.numeroActual(StringTable.ReadEncodedString(3226))), NumericConstants.IntValue(37344))
            Dim editionCode As String = GetEditionCode(edition)

            Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37348))
            parts(NumericConstants.IntValue(37352)) = dayText
            parts(NumericConstants.IntValue(37356)) = currentStatus
            parts(NumericConstants.IntValue(37360)) = storedKey
            parts(NumericConstants.IntValue(37364)) = monthText
            parts(NumericConstants.IntValue(37368)) = productCode
            parts(NumericConstants.IntValue(37372)) = licenseKeyPart
            parts(NumericConstants.IntValue(37376)) = yearText
            parts(NumericConstants.IntValue(37380)) = currentNumber
            parts(NumericConstants.IntValue(37384)) = editionCode
            result = String.Concat(parts)
            Return result
        End Function

        ''' <summary>
        ''' Reads one column of the row whose id equals keyId and reshapes it by its length into
        ''' three pieces joined by a fixed separator. The pieces are a leading Substring, a middle
        ''' Mid slice and a trailing slice. When no row matches, the result is an empty string. For
        ''' a length not matched by either case, the last branch applies.
        ''' </summary>
        Public Function ParseStoredKey(ByVal keyId As String) As String

            Dim storedKey As String = ""
            Dim command As New OleDb.OleDbCommand(StringTable.ReadEncodedString(112078) + keyId + StringTable.ReadEncodedString(65), StartupModule.Connection)
            Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
            If reader.Read() Then

                storedKey = reader(StringTable.ReadEncodedString(112201)).ToString

                ' Each piece re-reads the same column from the reader rather than using storedKey.
                ' Within one row the value is identical, so both give the same text.
                If storedKey.Length = NumericConstants.IntValue(37388) Then
                    Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37392))
                    ' Substring counts from zero while Mid counts from one, so the start constants
                    ' in the two calls do not mean the same position even if their values match.
                    parts(NumericConstants.IntValue(37396)) = storedKey.Substring(NumericConstants.IntValue(37400), NumericConstants.IntValue(37404))
                    parts(NumericConstants.IntValue(37408)) = StringTable.ReadEncodedString(21484)
                    parts(NumericConstants.IntValue(37412)) = Mid(CStr(reader(StringTable.ReadEncodedString(112201))), NumericConstants.IntValue(37416), NumericConstants.IntValue(37420))
                    parts(NumericConstants.IntValue(37424)) = StringTable.ReadEncodedString(21484)
                    parts(NumericConstants.IntValue(37428)) = reader(StringTable.ReadEncodedString(112201)).ToString.Substring(reader(StringTable.ReadEncodedString(112201)).ToString.Length - NumericConstants.IntValue(37432))
                    storedKey = String.Concat(parts)
                ElseIf storedKey.Length = NumericConstants.IntValue(37436) Then

                    ' Mode chooses between two reshapings that have the same shape but draw their
                    ' offsets from different constants.
                    If StrComp(Mode, StringTable.ReadEncodedString(25679), If(NumericConstants.IntValue(37440) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.IntValue(37444) Then
                        Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37448))
                        parts(NumericConstants.IntValue(37452)) = storedKey.Substring(NumericConstants.IntValue(37456), NumericConstants.IntValue(37460))
                        parts(NumericConstants.IntValue(37464)) = StringTable.ReadEncodedString(21484)
                        parts(NumericConstants.IntValue(37468)) = Mid(CStr(reader(StringTable.ReadEncodedString(112201))), NumericConstants.IntValue(37472), NumericConstants.IntValue(37476))
                        parts(NumericConstants.IntValue(37480)) = StringTable.ReadEncodedString(21484)
                        parts(NumericConstants.IntValue(37484)) = reader(StringTable.ReadEncodedString(112201)).ToString.Substring(reader(StringTable.ReadEncodedString(112201)).ToString.Length - NumericConstants.IntValue(37488))
                        storedKey = String.Concat(parts)
                    Else

                        Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37492))
                        parts(NumericConstants.IntValue(37496)) = storedKey.Substring(NumericConstants.IntValue(37500), NumericConstants.IntValue(37504))
                        parts(NumericConstants.IntValue(37508)) = StringTable.ReadEncodedString(21484)
                        parts(NumericConstants.IntValue(37512)) = Mid(CStr(reader(StringTable.ReadEncodedString(112201))), NumericConstants.IntValue(37516), NumericConstants.IntValue(37520))
                        parts(NumericConstants.IntValue(37524)) = StringTable.ReadEncodedString(21484)
                        parts(NumericConstants.IntValue(37528)) = reader(StringTable.ReadEncodedString(112201)).ToString.Substring(reader(StringTable.ReadEncodedString(112201)).ToString.Length - NumericConstants.IntValue(37532))
                        storedKey = String.Concat(parts)

                    End If
                Else
                    ' This test compares two fixed table entries and ignores the row. It therefore
                    ' gives the same answer on every call, and when it holds a fixed key replaces
                    ' the stored one.
                    If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2756)) Then
                        storedKey = StringTable.ReadEncodedString(2787)
                    Else
                        Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37536))
                        parts(NumericConstants.IntValue(37540)) = reader(StringTable.ReadEncodedString(112201)).ToString.Substring(NumericConstants.IntValue(37544), NumericConstants.IntValue(37548))
                        parts(NumericConstants.IntValue(37552)) = StringTable.ReadEncodedString(21484)
                        ' The middle piece is cut from a tail slice of the value, so its position
                        ' is measured from the end of the key rather than the start.
                        parts(NumericConstants.IntValue(37556)) = reader(StringTable.ReadEncodedString(112201)).ToString.Substring(reader(StringTable.ReadEncodedString(112201)).ToString.Length - NumericConstants.IntValue(37560)).Substring(NumericConstants.IntValue(37564), NumericConstants.IntValue(37568))
                        parts(NumericConstants.IntValue(37572)) = StringTable.ReadEncodedString(21484)
                        parts(NumericConstants.IntValue(37576)) = reader(StringTable.ReadEncodedString(112201)).ToString.Substring(reader(StringTable.ReadEncodedString(112201)).ToString.Length - NumericConstants.IntValue(37580))
                        storedKey = String.Concat(parts)
                    End If
                End If
            End If
            Return storedKey
        End Function

        ''' <summary>
        ''' Looks up the stored activation date for productCode + licenseKeyPart on
        ''' StartupModule.Connection. It writes today's date when the column is null, or when the
        ''' window test holds. In either case it returns the date as formatted day, month and year
        ''' text through the ByRef arguments. With no matching row, storedDate stays now, and
        ''' whether a write happens depends only on the initial constant.
        ''' </summary>
        Private Sub ReadActivationDate(ByVal productCode As String, ByVal licenseKeyPart As String, ByRef dayText As String, ByRef monthText As String, ByRef yearText As String)
            Dim mustUpdate As Boolean = NumericConstants.IntValue(37652)
            Dim storedDate As Date = Date.Now
            Dim command As New OleDb.OleDbCommand(StringTable.ReadEncodedString(111649) + productCode + licenseKeyPart + StringTable.ReadEncodedString(65), StartupModule.Connection)
            Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
            If reader.Read() Then
                If IsDBNull(reader(StringTable.ReadEncodedString(111793))) Then
                    mustUpdate = NumericConstants.IntValue(37656)
                Else
                    storedDate = CDate(reader(StringTable.ReadEncodedString(111793)))

                    ' Plain And evaluates both comparisons. The second compares today with the
                    ' stored date shifted by a constant number of days, which gives a window
                    ' around the stored date.
                    If Date.Compare(Date.Now.Date, storedDate.Date) < NumericConstants.IntValue(37660) And Date.Compare(Date.Now.Date, storedDate.AddDays(NumericConstants.DoubleValue(37664)).Date) > NumericConstants.IntValue(37672) Then
                        mustUpdate = NumericConstants.IntValue(37676)
                    End If
                End If
            End If
            ' The reader is closed before the update, so the UPDATE does not run while a reader is
            ' open on the same connection.
            reader.Close()
            command.Dispose()

            If mustUpdate Then
                ' Resetting storedDate to now makes the text returned below match the date just
                ' written.
                storedDate = Date.Now

                Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37680))
                parts(NumericConstants.IntValue(37684)) = StringTable.ReadEncodedString(111828)
                parts(NumericConstants.IntValue(37688)) = CStr(Date.Now.Date)
                parts(NumericConstants.IntValue(37692)) = StringTable.ReadEncodedString(112004)
                parts(NumericConstants.IntValue(37696)) = productCode
                parts(NumericConstants.IntValue(37700)) = licenseKeyPart
                parts(NumericConstants.IntValue(37704)) = StringTable.ReadEncodedString(65)
                command = New OleDb.OleDbCommand(String.Concat(parts), StartupModule.Connection)
                Dim affectedRows As Integer = command.ExecuteNonQuery()
                command.Dispose()

            End If


            ' Uses the same formatting as ComputeLicenseKey, so the date text agrees between the
            ' two keys.
            dayText = storedDate.Day
            monthText = storedDate.Month
            yearText = storedDate.Year.ToString.Substring(NumericConstants.IntValue(37708))
            If dayText.Length = NumericConstants.IntValue(37712) Then
                dayText = StringTable.ReadEncodedString(14490) + dayText
            End If
            If monthText.Length = NumericConstants.IntValue(37716) Then
                monthText = StringTable.ReadEncodedString(14490) + monthText
            End If
        End Sub

        ''' <summary>
        ''' Splits the key on the separator that ParseStoredKey inserts and takes three elements.
        ''' Each element is prefixed when its length equals a constant, and the three are joined
        ''' with no separator. A key with too few pieces, such as the empty result from a missing
        ''' row, makes the element access throw.
        ''' </summary>
        Private Function PadKeySegments(ByVal key As String) As String
            Dim firstSegment As String = Split(key, StringTable.ReadEncodedString(21484), NumericConstants.IntValue(37720), CType(NumericConstants.IntValue(37724), CompareMethod))(NumericConstants.IntValue(37728))
            Dim secondSegment As String = Split(key, StringTable.ReadEncodedString(21484), NumericConstants.IntValue(37732), CType(NumericConstants.IntValue(37736), CompareMethod))(NumericConstants.IntValue(37740))
            Dim thirdSegment As String = Split(key, StringTable.ReadEncodedString(21484), NumericConstants.IntValue(37744), CType(NumericConstants.IntValue(37748), CompareMethod))(NumericConstants.IntValue(37752))
            If Len(firstSegment) = NumericConstants.IntValue(37756) Then
                firstSegment = StringTable.ReadEncodedString(14490) + firstSegment
            End If
            If Len(secondSegment) = NumericConstants.IntValue(37760) Then
                secondSegment = StringTable.ReadEncodedString(14490) + secondSegment
            End If
            If Len(thirdSegment) = NumericConstants.IntValue(37764) Then
                thirdSegment = StringTable.ReadEncodedString(14490) + thirdSegment
            End If
            Return firstSegment + secondSegment + thirdSegment
        End Function

        ''' <summary>
        ''' Maps two editions to fixed codes. StrComp returns 0 on equality, and any other edition
        ''' yields an empty string.
        ''' </summary>
        Private Function GetEditionCode(ByVal edition As String) As String
            Dim result As String = ""
            If StrComp(edition, StringTable.ReadEncodedString(23041), If(NumericConstants.IntValue(37768) <> 0, CompareMethod.Text, CompareMethod.Binary)) = 0 Then
                result = StringTable.ReadEncodedString(112243)
            ElseIf StrComp(edition, StringTable.ReadEncodedString(25679), If(NumericConstants.IntValue(37772) <> 0, CompareMethod.Text, CompareMethod.Binary)) = 0 Then
                result = StringTable.ReadEncodedString(112246)
            End If
            Return result
        End Function


        ''' <summary>
        ''' Always resets Status, then acts only if the license file exists. It reads length fields
        ''' with Mid and CInt, uses them to extract the product and processor fields, and compares
        ''' those with StartupModule. The status and the issue and expiry dates are read from fixed
        ''' positions. Nothing is caught, so a non-numeric field or an impossible date raises an
        ''' exception to the caller.
        ''' </summary>
        Public Sub RegisterFromFile(ByVal database As ConexionBD.ConexionBD, ByVal utilities As Utilidades.Utilidades1)
            Dim isRegistered As Boolean = NumericConstants.IntValue(37776)
            Status = StringTable.ReadEncodedString(26286)
            Dim filePath As String = AppInfo.StartupDirectory + StringTable.ReadEncodedString(39200)
            Dim fileText As String = ""
            Dim licenseCode As String = ""
            If System.IO.File.Exists(filePath) Then
                fileText = System.IO.File.ReadAllText(filePath)
                ' Mid is one-based, and the product field's length is stored in the file itself. A
                ' wrong length shifts every later read.
                Dim productLength As Integer = CInt(Mid(fileText, NumericConstants.IntValue(37780), NumericConstants.IntValue(37784)))
                Dim fileProduct As String = Mid(fileText, NumericConstants.IntValue(37788), productLength)
                Dim processorLength As Integer = CInt(Mid(fileText, NumericConstants.IntValue(37792), NumericConstants.IntValue(37796)))
                Dim fileProcessor As String = Mid(fileText, NumericConstants.IntValue(37800), processorLength)
                If (StrComp(StartupModule.ProductCode, fileProduct, If(NumericConstants.IntValue(37804) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.IntValue(37808)) And (StrComp(StartupModule.ProcessorId, fileProcessor, If(NumericConstants.IntValue(37812) <> 0, CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.IntValue(37816)) Then
                    Dim fileStatus As Integer = CInt(Mid(fileText, NumericConstants.IntValue(37820), NumericConstants.IntValue(37824)))
                    Dim issueMonth As Integer = CInt(Mid(fileText, NumericConstants.IntValue(37828), NumericConstants.IntValue(37832)))
                    Dim issueDay, issueYear As Integer
                    issueDay = CInt(Mid(fileText, NumericConstants.IntValue(37836), NumericConstants.IntValue(37840)))
                    ' The file holds only the trailing part of the year. The prefix is the same
                    ' table entry that Status was just reset to.
                    issueYear = CInt(StringTable.ReadEncodedString(26286) + Mid(fileText, NumericConstants.IntValue(37844), NumericConstants.IntValue(37848)))
                    Dim issueDate As New Date(issueYear, issueMonth, issueDay)
                    Dim expiryDay As Integer = CInt(Mid(fileText, NumericConstants.IntValue(37852), NumericConstants.IntValue(37856)))
                    Dim expiryMonth As Integer = CInt(Mid(fileText, NumericConstants.IntValue(37860), NumericConstants.IntValue(37864)))
                    Dim expiryYear As Integer
                    expiryYear = CInt(StringTable.ReadEncodedString(26286) + Mid(fileText, NumericConstants.IntValue(37868), NumericConstants.IntValue(37872)))
                    Dim expiryDate As New Date(expiryYear, expiryMonth, expiryDay)
                    Dim extraDays As Integer = NumericConstants.IntValue(37876)
                    Dim expired As Boolean = NumericConstants.IntValue(37880)

                    ' Compares the string Status with the Integer from the file through implicit
                    ' conversion, so a non-numeric Status would raise InvalidCastException.
                    If Status = fileStatus Then
                        ' extraDays extends the expiry date before it is compared with the current
                        ' time, including the time of day.
                        If If(Date.Compare(Date.Now, expiryDate.AddDays(extraDays)) > NumericConstants.IntValue(37884), 1, 0) = NumericConstants.IntValue(37888) Then
                            expired = NumericConstants.IntValue(37892)
                            ' Runs the reset statement before any registration values are written.
                            ExecuteResetCommand()


                            licenseCode = BuildTicksCode(issueDate, NumericConstants.IntValue(37896))
                            Dim suffix As String = StringTable.ReadEncodedString(3571)

                            ' Joins the issue year tail, day and month with a separator, followed
                            ' by a suffix. Day and month come from CStr and are not prefixed,
                            ' unlike the date text built elsewhere in this module.
                            Dim parts As String() = StringArrayFactory.Create(NumericConstants.IntValue(37900))
                            parts(NumericConstants.IntValue(37904)) = issueDate.Year.ToString.Substring(NumericConstants.IntValue(37908))
                            parts(NumericConstants.IntValue(37912)) = StringTable.ReadEncodedString(3896)
                            parts(NumericConstants.IntValue(37916)) = CStr(issueDate.Day)
                            parts(NumericConstants.IntValue(37920)) = StringTable.ReadEncodedString(3896)
                            parts(NumericConstants.IntValue(37924)) = CStr(issueDate.Month)
                            parts(NumericConstants.IntValue(37928)) = StringTable.ReadEncodedString(3896)
                            parts(NumericConstants.IntValue(37932)) = suffix
                            Dim registration As String = String.Concat(parts)

                            ' The same registration string is passed to RegOk twice, each time
                            ' with a different table entry, and then RegOkWin is called.
                            utilities.RegOk(registration, StringTable.ReadEncodedString(3226), "")
                            utilities.RegOk(registration, StringTable.ReadEncodedString(36288), "")

                            utilities.RegOkWin()

                            ' Two other startup-directory files are removed only if they exist.
                            ' The license file is then deleted, so it is not processed on the next
                            ' call.
                            If System.IO.File.Exists(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35481)) Then Kill(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35481))
                            If System.IO.File.Exists(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35526)) Then Kill(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35526))
                            Kill(filePath)

                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Splits the value on one character and returns a fixed-length slice of the element at a
        ''' constant index. Any failure, such as a missing element or a too-short slice, returns the
        ''' default from the table.
        ''' </summary>
        Private Function ExtractSegment(ByVal value As String) As String
            Dim result As String = StringTable.ReadEncodedString(3571)
            Try
                Dim source As String = value
                Dim separators As Char() = CharArrayFactory.Create(NumericConstants.IntValue(37936))
                separators(NumericConstants.IntValue(37940)) = ChrW(NumericConstants.IntValue(37944))
                Dim segment As String = source.Split(separators)(NumericConstants.IntValue(37948))


                result = segment.Substring(NumericConstants.IntValue(37952), NumericConstants.IntValue(37956))
            Catch ex As Exception

            End Try
            Return result
        End Function

        ''' <summary>
        ''' Hex writes the tick count as uppercase hexadecimal without a prefix, then appends a
        ''' separator and the number. For example, the date 0001-01-01 00:00 has 0 ticks, so with
        ''' number 5 the code is "0", then the separator, then "5".
        ''' </summary>
        Private Function BuildTicksCode(ByVal sourceDate As Date, ByVal number As Integer) As String
            Dim result As String = ""

            result = Hex(sourceDate.Ticks) + StringTable.ReadEncodedString(26283) + CStr(number)

            Return result
        End Function

        ''' <summary>
        ''' Builds a statement from StartupModule.ProductCode and DatabaseSuffix. A second statement
        ''' is used instead when the lower-cased connection string contains either of two entries,
        ''' so the SQL text follows the connection's provider. It runs on StartupModule.Connection,
        ''' which must be open.
        ''' </summary>
        Private Sub ExecuteResetCommand()
            Dim sql = StringTable.ReadEncodedString(26291) + StartupModule.ProductCode + DatabaseSuffix + StringTable.ReadEncodedString(65)
            If LCase(StartupModule.Connection.ConnectionString).Contains(StringTable.ReadEncodedString(112249)) = True _
                Or LCase(StartupModule.Connection.ConnectionString).Contains(StringTable.ReadEncodedString(112258)) = True Then
                sql = StringTable.ReadEncodedString(112275) + StartupModule.ProductCode + DatabaseSuffix + StringTable.ReadEncodedString(65)
            End If
            Dim command As New OleDb.OleDbCommand(sql, StartupModule.Connection)
            command.ExecuteNonQuery()
        End Sub
    End Module
End Namespace
