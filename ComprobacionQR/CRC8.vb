''' <summary>
''' The check code that closes a TicketBAI identifier or QR text: CRC-8 (polynomial &amp;H07, start 0)
''' of the text's UTF-8 bytes, written as three digits.
''' </summary>
Public NotInheritable Class CRC8

    Public Shared Function calculate(ByVal texto As String) As String
        Dim crc As Integer = 0
        For Each b As Byte In System.Text.Encoding.UTF8.GetBytes(If(texto, ""))
            crc = crc Xor b
            For i As Integer = 0 To 7
                crc = If((crc And &H80) <> 0, ((crc << 1) Xor &H7) And &HFF, (crc << 1) And &HFF)
            Next
        Next
        Return crc.ToString("000")
    End Function

End Class
