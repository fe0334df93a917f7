' Builds two text blocks for a receipt printed at a fixed width of ct characters. One reads a
' per-sale value from the database and wraps it into lines of at most ct characters. The other
' reads a footer text and centers it. Both end by repeating a suffix NumeroSaltos times.
Imports System.Web
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing.Printing

Partial Public Class Imprimir_F

    Private Function CodigoQR(ct As Integer, id_venta As Long) As String
        Dim StrQR As String = ""

        StrQR = LineaSeparadora(ct) & ""

        StrQR += ""

        Dim Cadena As String = ""
        Dim strSql As String = "" & id_venta & ""
        Dim rs As DataTableReader = Conexion.ConsultaBD_DataTableReader(strSql)

        ' Each row overwrites Cadena, so only the last row's value is kept.
        While rs.Read
            Cadena = rs.Item("") & "" & rs.Item("")
        End While

        Dim Posicion As Integer = 1

        ' Example with length 70 and ct 32: characters 1–32 and 33–64 are taken by Mid, then the
        ' 6-character remainder from 65 is taken by Substring, and Posicion becomes 71.
        If Cadena.Length > ct Then
            StrQR = StrQR & Mid(Cadena, Posicion, ct) & ""
            Posicion = ct + 1
            While Posicion <= Cadena.Length
                If Cadena.Substring(Posicion - 1).Length > ct Then
                    StrQR = StrQR & Mid(Cadena, Posicion, ct) & ""
                    Posicion = Posicion + ct
                Else
                    StrQR = StrQR & Cadena.Substring(Posicion - 1) & ""
                    Posicion = Cadena.Length + 1
                End If
            End While
        Else
            StrQR = StrQR & Cadena & ""
        End If

        Dim NumSaltos As Integer = NumeroSaltos()

        For t As Integer = 1 To NumSaltos
            StrQR += ""
        Next

        Return StrQR
    End Function

    Private Function PieComprobante(ct As Integer) As Object
        Dim StrPie As String = ""
        Dim TextoPie As String = ""

        Dim rs As DataTableReader = Conexion.ConsultaBD_DataTableReader("")

        ' Only the first row is used; with no row, TextoPie keeps its initial value.
        If rs.Read Then
            TextoPie = CStr(rs.Item(""))
        End If

        StrPie = CentrarTexto(ct, TextoPie)

        StrPie += ""

        Dim NumSaltos As Integer = NumeroSaltos()

        For t As Integer = 1 To NumSaltos
            StrPie += ""
        Next

        Return StrPie
    End Function

End Class
