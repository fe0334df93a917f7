' Helpers that turn text into fixed-width output lines and read two values from the database.
' DividirLineas wraps long text into chunks. FormatearLinea lays out one line through Centrar or
' AlinearDerecha. Both end every line they emit with the string from Cadenas.Obtener(50067).
' ObtenerCFE and ValidarConfiguracion each run one query through conexion, look only at the first
' row, and close the reader before returning.
Imports ComunicacionProsegur.ConsultasServicioProsegur
Imports System.Management
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports System.Runtime.InteropServices


Partial Public Class ImprimirVF_F


    Private Function DividirLineas(ancho As Integer, texto As String) As String
        Dim ReturnString As String = ""

        If texto.Length > 0 Then
            Dim start As Integer = 1
            ' A leading character with code 10 is removed once. If that empties the text, the Else
            ' branch still returns a bare terminator.
            If Asc(texto(0)) = 10 Then
                texto = texto.Substring(1)
            End If

            ' Mid is 1-based, so start counts from 1 and Substring uses start - 1. Example: ancho
            ' 10 with 25 characters gives chunks 1–10 and 11–20, then the 5-character tail, and
            ' start 26 ends the loop.
            If texto.Length > ancho Then
                ReturnString = ReturnString & Mid(texto, start, ancho) & Cadenas.Obtener(50067)
                start = ancho + 1
                Do While start <= texto.Length
                    If texto.Substring(start - 1).Length > ancho Then
                        ReturnString = ReturnString & Mid(texto, start, ancho) & Cadenas.Obtener(50067)
                        start += ancho
                    Else
                        ReturnString = ReturnString & texto.Substring(start - 1) & Cadenas.Obtener(50067)
                        start = texto.Length + 1
                    End If
                Loop
            Else
                ReturnString = ReturnString & texto & Cadenas.Obtener(50067)
            End If
        End If

        Return ReturnString
    End Function

#Region "Identificacion Factura Electronica"
    Private Function ObtenerCFE() As String
        Dim CFE As String = ""

        Dim SQL = Cadenas.Obtener(64414)
        Dim drConsulta = conexion.ConsultaBD_DataTableReader(SQL)

        ' No row or a null column leaves the empty string.
        If drConsulta.Read() Then
            If Not IsDBNull(drConsulta(Cadenas.Obtener(457))) Then
                CFE = CStr(drConsulta(Cadenas.Obtener(457)))
            End If
        End If
        drConsulta.Close()

        Return CFE
    End Function
#End Region

    Private Function FormatearLinea(texto As String, ancho As Integer, conPrefijo As Boolean, Optional alineacion As HorizontalAlignment = HorizontalAlignment.Left) As String
        Dim ReturnString = ""

        If IsDBNull(texto) Then texto = ""

        ' This marker forces centering whatever alineacion was passed, and is stripped from the
        ' output.
        If texto.Contains(Cadenas.Obtener(51695)) Then
            alineacion = HorizontalAlignment.Center
            texto = texto.Replace(Cadenas.Obtener(51695), "")
        End If

        ' Empty text yields an empty string with no terminator.
        If texto.Length > 0 Then
            If alineacion = HorizontalAlignment.Center Then
                ReturnString = IIf(conPrefijo, Cadenas.Obtener(64552), "") & Centrar(texto, ancho) & Cadenas.Obtener(50067)
            ElseIf alineacion = HorizontalAlignment.Left Then
                ReturnString = IIf(conPrefijo, Cadenas.Obtener(64552), "") & texto & Cadenas.Obtener(50067)
            Else
                ' Right alignment ignores conPrefijo.
                ReturnString = AlinearDerecha(texto, ancho) & Cadenas.Obtener(50067)
            End If
        End If

        Return ReturnString
    End Function

    Private Function ValidarConfiguracion() As Boolean
        Dim resultado As Boolean = False

        Dim SQL = Cadenas.Obtener(51700)
        Dim drConsulta = conexion.ConsultaBD_DataTableReader(SQL)
        If drConsulta.Read() Then
            If Not IsDBNull(drConsulta(Cadenas.Obtener(18159))) Then
                ' True only for one of two configured values; no row or null gives False.
                If drConsulta(Cadenas.Obtener(18159)) = Cadenas.Obtener(64559) Or
                    drConsulta(Cadenas.Obtener(18159)) = Cadenas.Obtener(64568) Then resultado = True
            End If
        End If
        drConsulta.Close()

        Return resultado
    End Function

End Class
