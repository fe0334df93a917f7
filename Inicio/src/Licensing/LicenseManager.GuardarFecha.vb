' Encodes a date as a reordered string and writes it to the database through the class's shared
' `_connection`. Day and month become text and may get a prefix. The year is shortened. Pieces of
' year and day are then placed with the month into an array, which is joined and spliced into a
' SQL command built from table strings.
Imports System.Data.OleDb
Namespace Licensing
Partial Friend Class LicenseManager

    Private Sub SaveDate(ByVal fecha As Date)

        Try

            Dim hoy As String
            Dim DIA As String
            Dim MES As String
            Dim ANO As String

            ' Day is converted to text here, so the length check below counts its digits.
            DIA = fecha.Day
            If DIA.Length = NumericConstants.GetNumber(27460) Then
                DIA = StringTable.ReadEncodedString(14490) & DIA
            End If

            MES = fecha.Month
            If MES.Length = NumericConstants.GetNumber(27464) Then
                MES = StringTable.ReadEncodedString(14490) & MES
            End If

            ANO = fecha.Year
            ' Only part of the year text is kept, and the later `Substring` calls on `ANO` slice
            ' this shortened value.
            ANO = ANO.Substring(NumericConstants.GetNumber(27468), NumericConstants.GetNumber(27472))

            Dim artead As String()

            artead = StringArrayFactory.Create(NumericConstants.GetNumber(27476))
            artead(NumericConstants.GetNumber(27480)) = ANO.Substring(NumericConstants.GetNumber(27484), NumericConstants.GetNumber(27488))
            artead(NumericConstants.GetNumber(27492)) = DIA.Substring(NumericConstants.GetNumber(27496), NumericConstants.GetNumber(27500))
            artead(NumericConstants.GetNumber(27504)) = MES
            artead(NumericConstants.GetNumber(27508)) = ANO.Substring(NumericConstants.GetNumber(27512), NumericConstants.GetNumber(27516))
            artead(NumericConstants.GetNumber(27520)) = DIA.Substring(NumericConstants.GetNumber(27524), NumericConstants.GetNumber(27528))

            ' The pieces join in array-index order, not in the order the assignments above appear.
            hoy = String.Concat(artead)

            Dim sql As String
            Dim cmd As OleDbCommand

            sql = StringTable.ReadEncodedString(38852) + hoy + StringTable.ReadEncodedString(38984)

            cmd = New OleDbCommand(sql, _connection)
            ' This relies on `_connection` being set and open elsewhere in the class, and any
            ' error lands in the empty `Catch`, so the caller gets no signal.
            cmd.ExecuteNonQuery()
            cmd.Dispose()

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
