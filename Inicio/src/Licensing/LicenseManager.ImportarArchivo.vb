Imports System.Data.OleDb
Imports System.IO

Namespace Licensing
    Partial Friend Class LicenseManager

        Public Sub ImportFile(ByVal origen As String, ByVal tabla As String)
            Dim fechaTexto As String
            Dim prefijo As String = ""
            If File.Exists(LicenseFilePath) Then
                Dim lector As StreamReader
                Dim valores, linea, token, columnas, sSQL As String
                Dim comando As OleDbCommand
                ' The table name is upper-cased before it is compared with the two known names, so
                ' callers may pass it in any case. If it matches neither, prefijo stays empty and
                ' the column names below go in without a prefix.
                Select Case UCase(tabla)
                    Case StringTable.ReadEncodedString(35858)
                        prefijo = StringTable.ReadEncodedString(35985)
                    Case StringTable.ReadEncodedString(35871)
                        prefijo = StringTable.ReadEncodedString(35996)
                End Select
                ' The file is read as text in the system's default ANSI code page. Every later
                ' field is taken strictly by line position, so the file's line order is part of
                ' the format.
                lector = New StreamReader(LicenseFilePath, System.Text.Encoding.Default)
                linea = ""
                linea = lector.ReadLine()
                ' The first line is split by ParseDelimitedText, then passed through ResolveDate,
                ' which may replace it with a date read from the database. Only after that is it
                ' encoded with ParseEncodedText for the target table.
                fechaTexto = ResolveDate(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)))
                ' Each value is wrapped by the piece at 65 on the left and a separator on the
                ' right. The separator alternates between 36608 and 36820, and that pattern must
                ' stay in step with the column list for the statement to line up.
                valores = StringTable.ReadEncodedString(65) & ParseEncodedText(fechaTexto, tabla) & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                ' The fourth line is never encoded. The token starts as the integer constant
                ' turned into text and is swapped for the encoded marker only when the trimmed
                ' line equals that marker. Either way the token then goes through
                ' BuildLicenseToken.
                token = CStr(NumericConstants.GetInteger(26152))
                If Trim(linea) = StringTable.ReadEncodedString(25817) Then token = StringTable.ReadEncodedString(25817)
                token = BuildLicenseToken(token, tabla)
                valores = valores & StringTable.ReadEncodedString(65) & token & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                ' The fourteenth line is inserted exactly as read, with no delimited parsing and
                ' no encoding. If the file ended early, ReadLine returns Nothing, and VB
                ' concatenation turns that into an empty value.
                valores = valores & StringTable.ReadEncodedString(65) & linea & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36820)
                linea = lector.ReadLine()
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(36608)
                linea = lector.ReadLine()
                ' The seventeenth and last value closes with the same piece that opens each value,
                ' not a separator, because no field follows it.
                valores = valores & StringTable.ReadEncodedString(65) & ParseEncodedText(ParseDelimitedText(linea, StringTable.ReadEncodedString(35858)), tabla) & StringTable.ReadEncodedString(65)
                ' The reader is closed before the database command runs, so the file is no longer
                ' held open during the insert.
                lector.Close()
                ' Seventeen column names are listed, each behind the table prefix. They pair by
                ' position with the seventeen values read from lines one to seventeen, so adding
                ' or reordering a line means changing both lists together.
                columnas = prefijo & StringTable.ReadEncodedString(36825) & _
                    prefijo & StringTable.ReadEncodedString(36830) & _
                    prefijo & StringTable.ReadEncodedString(36835) & _
                    prefijo & StringTable.ReadEncodedString(36840) & _
                    prefijo & StringTable.ReadEncodedString(36845) & _
                    prefijo & StringTable.ReadEncodedString(36850) & _
                    prefijo & StringTable.ReadEncodedString(36855) & _
                    prefijo & StringTable.ReadEncodedString(36860) & _
                    prefijo & StringTable.ReadEncodedString(36865) & _
                    prefijo & StringTable.ReadEncodedString(36870) & _
                    prefijo & StringTable.ReadEncodedString(36877) & _
                    prefijo & StringTable.ReadEncodedString(36884) & _
                    prefijo & StringTable.ReadEncodedString(36891) & _
                    prefijo & StringTable.ReadEncodedString(36898) & _
                    prefijo & StringTable.ReadEncodedString(36905) & _
                    prefijo & StringTable.ReadEncodedString(36912) & _
                    prefijo & StringTable.ReadEncodedString(36141)
                ' The whole insert statement is joined from fixed pieces, the table name, the
                ' columns and the values, and then executed once on the shared connection, which
                ' must already be open.
                sSQL = StringTable.ReadEncodedString(36919) & tabla & StringTable.ReadEncodedString(36259) & columnas & StringTable.ReadEncodedString(36264) & valores & StringTable.ReadEncodedString(36285)
                comando = New OleDbCommand(sSQL, _connection)
                comando.ExecuteNonQuery()
                comando.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' Returns the input text unchanged unless the database query yields a row, in which case
        ''' the date from that row is reformatted and returned instead. The call to CDate raises
        ''' InvalidCastException when the serial-formatted text is not a date, which aborts
        ''' ImportFile before anything is inserted.
        ''' </summary>
        Private Function ResolveDate(ByVal texto As String) As String
            Dim resultado As String = texto
            texto = FormatSerial(texto)
            Dim fecha As Date = CDate(texto)
            Dim comando As OleDbCommand = New OleDbCommand(StringTable.ReadEncodedString(36944), _connection)
            Dim lector As OleDbDataReader = comando.ExecuteReader()
            ' Only the first row is read. Its date column is converted with CDate and then
            ' formatted with FormatDateCode.
            If lector.Read() Then resultado = FormatDateCode(CDate(lector(StringTable.ReadEncodedString(21863))))
            lector.Close()
            comando.Dispose()
            Return resultado
        End Function

        ''' <summary>
        ''' Writes one row into the given table holding three values: a shifted current date, the
        ''' product code and the serial number. The date, product and serial are encoded for that
        ''' table. When the table name matches neither known name, all three field names stay empty.
        ''' </summary>
        Private Sub WriteAuditEntry(ByVal tabla As String)
            Dim fecha As Date
            Dim campoFecha As String = ""
            Dim campoProducto As String = ""
            Dim campoSerie As String = ""
            ' The date is the current local time moved by a day offset taken from
            ' NumericConstants, so it is not simply today's date.
            fecha = Date.Now.AddDays(NumericConstants.GetDouble(26336))
            Dim producto As String = ParseEncodedText(_productCode, tabla)
            Dim serie As String = ParseEncodedText(_serialNumber, tabla)
            Dim sSQL As String
            Dim comando As OleDbCommand
            Select Case UCase(tabla)
                Case StringTable.ReadEncodedString(35858)
                    campoFecha = StringTable.ReadEncodedString(36305)
                    campoProducto = StringTable.ReadEncodedString(36334)
                    campoSerie = StringTable.ReadEncodedString(36367)
                Case StringTable.ReadEncodedString(35871)
                    campoFecha = StringTable.ReadEncodedString(36400)
                    campoProducto = StringTable.ReadEncodedString(36437)
                    campoSerie = StringTable.ReadEncodedString(36478)
            End Select
            ' Only the date value is formatted here. The product and serial values were already
            ' encoded above, so they are concatenated as they are.
            sSQL = StringTable.ReadEncodedString(36519) & tabla & StringTable.ReadEncodedString(36564) & campoFecha & _
                StringTable.ReadEncodedString(37051) & ParseEncodedText(FormatDateCode(fecha), tabla) & _
                StringTable.ReadEncodedString(37058) & campoProducto & StringTable.ReadEncodedString(36690) & producto & _
                StringTable.ReadEncodedString(36695) & campoSerie & StringTable.ReadEncodedString(36690) & serie & _
                StringTable.ReadEncodedString(65)
            comando = New OleDbCommand(sSQL, _connection)
            comando.ExecuteNonQuery()
            comando.Dispose()
        End Sub

    End Class
End Namespace
