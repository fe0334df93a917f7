Imports System.Data.OleDb

Namespace Licensing
    Friend Partial Class LicenseManager


        ''' <summary>
        ''' Records one more use of the license for boxType. It reads the stored count through
        ''' ReadStoredValue, adds one step, and writes the count back together with dates, token,
        ''' product code and serial number. The row is located by the encoded product code and
        ''' serial number. The command is built as one text string and runs on _connection, so the
        ''' connection must already be open.
        ''' </summary>
        Private Sub WriteLog(ByVal boxType As String)
            Dim values As String
            Dim accountColumn As String = ""
            Dim dateColumn As String = ""
            Dim paymentColumn As String = ""
            Dim productFilter As String
            Dim serialFilter As String
            ' Computed once per call as now plus a day offset from NumericConstants; it is written
            ' only when the new count stays within the limit checked below.
            Dim dueDate As DateTime = DateTime.Now.AddDays(NumericConstants.GetDouble(26660))
            Dim emptyValue As String = ""
            Dim token, nextCount, commandText As String

            Dim command As OleDbCommand

            ' Both filters use the same boxType encoding as the values they are compared against,
            ' so read and write locate the same row.
            productFilter = ParseEncodedText(_productCode, boxType)
            serialFilter = ParseEncodedText(_serialNumber, boxType)

            ' Picks the three column prefixes for the recognised box types. Any other boxType
            ' leaves all three empty, and the values and filters are then built without a prefix.
            Select Case UCase(boxType)
                Case StringTable.ReadEncodedString(35858)
                    accountColumn = StringTable.ReadEncodedString(36305)
                    dateColumn = StringTable.ReadEncodedString(36334)
                    paymentColumn = StringTable.ReadEncodedString(36367)
                Case StringTable.ReadEncodedString(35871)
                    accountColumn = StringTable.ReadEncodedString(36400)
                    dateColumn = StringTable.ReadEncodedString(36437)
                    paymentColumn = StringTable.ReadEncodedString(36478)
            End Select

            token = BuildLicenseToken(StringTable.ReadEncodedString(3568), boxType)

            values = ""
            ' Each clause is the account prefix, a fragment from StringTable, the value and a
            ' closing fragment, appended in a fixed order. The final clause uses a different
            ' closing fragment.
            values = values & accountColumn & StringTable.ReadEncodedString(36601) & ParseEncodedText(FormatDateCode(DateTime.Now), boxType) & StringTable.ReadEncodedString(36608)
            values = values & accountColumn & StringTable.ReadEncodedString(36622) & token & StringTable.ReadEncodedString(36608)
            values = values & accountColumn & StringTable.ReadEncodedString(36629) & ParseEncodedText(FormatDateCode(DateTime.Now), boxType) & StringTable.ReadEncodedString(36608)
            values = values & accountColumn & StringTable.ReadEncodedString(37517) & emptyValue & StringTable.ReadEncodedString(36608)
            values = values & accountColumn & StringTable.ReadEncodedString(36636) & ParseEncodedText(_productCode, boxType) & StringTable.ReadEncodedString(36608)
            values = values & accountColumn & StringTable.ReadEncodedString(36654) & ParseEncodedText(_serialNumber, boxType) & StringTable.ReadEncodedString(36608)

            ' For example, a stored value of 4 and a step of 1 give "5"; the count is kept as text
            ' so it can be concatenated directly.
            nextCount = CStr(ReadStoredValue(boxType) + NumericConstants.GetInt32(26820))
            ' The Then branch is empty, so the due-date clause is added only when the new count is
            ' at or below the limit.
            If CDbl(nextCount) > NumericConstants.GetDouble(26824) Then
            Else
                values = values & accountColumn & StringTable.ReadEncodedString(37526) & ParseEncodedText(FormatDateCode(dueDate), boxType) & StringTable.ReadEncodedString(36820)
            End If
            values = values & accountColumn & StringTable.ReadEncodedString(36663) & nextCount & StringTable.ReadEncodedString(65)

            ' The table name is boxType itself. The two filters are joined onto the second and
            ' third column prefixes.
            commandText = StringTable.ReadEncodedString(36519) & boxType & StringTable.ReadEncodedString(36564) & values & StringTable.ReadEncodedString(37533) & dateColumn & StringTable.ReadEncodedString(36690) & productFilter & StringTable.ReadEncodedString(36695) & paymentColumn & StringTable.ReadEncodedString(37548) & serialFilter & StringTable.ReadEncodedString(65)

            command = New OleDbCommand(commandText, _connection)
            command.ExecuteNonQuery()
            command.Dispose()
        End Sub

        ''' <summary>
        ''' Returns the stored counter for the row that matches this product code and serial number
        ''' under boxType.
        ''' </summary>
        Public Function ReadStoredValue(ByVal boxType As String) As Integer
            Dim result As String = StringTable.ReadEncodedString(14490)
            Dim tableSuffix As String = ""

            Dim command As OleDbCommand
            Dim reader As OleDbDataReader

            ' An unknown boxType leaves tableSuffix empty, which changes both the selected column
            ' and the filter columns.
            Select Case UCase(boxType)
                Case StringTable.ReadEncodedString(35858)
                    tableSuffix = StringTable.ReadEncodedString(35985)
                Case StringTable.ReadEncodedString(35871)
                    tableSuffix = StringTable.ReadEncodedString(35996)
            End Select

            command = New OleDbCommand(StringTable.ReadEncodedString(37557) & tableSuffix & StringTable.ReadEncodedString(37572) & boxType & StringTable.ReadEncodedString(37533) & tableSuffix & StringTable.ReadEncodedString(37589) & ParseEncodedText(_productCode, boxType) & StringTable.ReadEncodedString(36695) & tableSuffix & StringTable.ReadEncodedString(36654) & ParseEncodedText(_serialNumber, boxType) & StringTable.ReadEncodedString(65), _connection)
            reader = command.ExecuteReader

            ' Only the first matching row is used. When there is no row, result keeps its
            ' StringTable default.
            If reader.Read Then result = CStr(reader.Item(NumericConstants.GetInt32(27000)))

            ' Val reads only leading numeric text, so non-numeric content gives 0. CInt then
            ' rounds any fraction.
            Return CInt(Val(result))
        End Function

    End Class
End Namespace
