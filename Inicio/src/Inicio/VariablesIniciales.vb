' Derives short machine-bound codes from Windows Management Instrumentation data. Codis returns
' the name of the first Win32_ComputerSystem entry whose manufacturer contains "microsoft", or an
' empty string if none matches. localizarProcesador reads the processor ID and passes it through
' two helpers. HELR's result goes into its ByRef argument, and ORER's result is returned after
' being padded or trimmed to eight characters. If the query or a conversion throws, both outputs
' fall back to a number derived from Codis.
Imports Microsoft.Win32
Imports System.Management
Namespace Inicio
Public Class VariablesIniciales
    Private Function CodisR() As String
        Dim Cadena As String = ""
        ' WMI is reached through late-bound COM, and the loop stops at the first matching entry.
        For Each objeto In CreateObject("WbemScripting.SWbemLocator").ConnectServer().ExecQuery("select * from Win32_ComputerSystem")
            If objeto.manufacturer.ToString.ToLower.Contains("microsoft") Then
                Cadena = Replace(objeto.Name, "", "")
                Exit For
            End If
        Next
        Return Cadena
    End Function

    Public Function Codis() As String
        Return CodisR()
    End Function

    Public Function localizarProcesador(ByRef ValorAzure As String) As String
        Return ValorProcesadorR(ValorAzure)
    End Function

    Private Function ValorProcesadorR(ByRef VA As String) As String
        VA = ""
        Dim Res As String = ""

        Try

            Dim numIDProcesador As String = String.Empty

            Dim oq As New SelectQuery("select ProcessorId from Win32_Processor")
            Dim query As New ManagementObjectSearcher(oq)
            Dim ni As ManagementObject

            ' With several processors, the ProcessorId read last is the one used.
            For Each ni In query.Get()
                numIDProcesador = ni("ProcessorId").ToString
            Next

            VA = HELR(numIDProcesador)
            Res = ORER(numIDProcesador)

        Catch ex As Exception
            ' Val of a non-numeric name gives 0, so the fallback is then "46448448".
            Res = Val(Codis()) + 46448448
            VA = Res
        End Try

        ' Short results are right-padded with "0" and long ones keep characters 3 to 10, so the
        ' returned code is exactly eight characters.
        If Res.Length < 8 Then
            While Res.Length < 8
                Res += "0"
            End While

        ElseIf Res.Length > 8 Then
            Res = Mid(Res, 3, 8)
        End If

        Return Res
    End Function

    Private Function ORER(ByVal QuitaBarra As String) As String
        Dim i As Integer
        Dim Cod As String = ""

        ' Walks backwards from the last character, taking up to four characters at each start
        ' position and prepending each mapped piece. For a 16-character ID, i runs from 0 to 11,
        ' so the start positions go from 16 down to 5, and only the last eight characters are
        ' kept.
        For i = 0 To Len(QuitaBarra) - 5
            Cod = BuscarCeros(Mid(QuitaBarra, Len(QuitaBarra) - i, 4)) + Cod
        Next i

        Return Right(Cod, 8)
    End Function

    Private Function HELR(ByVal QuitaBarra As String) As String
        Dim i As Integer
        Dim Cod As String = ""

        ' Uses the same backward walk with eight-character windows, but the result is not
        ' truncated.
        For i = 0 To Len(QuitaBarra) - 9
            Cod = BuscarCeros(Mid(QuitaBarra, Len(QuitaBarra) - i, 8)) + Cod

        Next i

        Return Cod
    End Function

    Private Function BuscarCeros(ByVal CadenaAComprobar As String) As String
        Dim Valor As Object
        ' "a0" to "a5" map to their digit, values numerically between 0 and 9 are kept as they
        ' are, and anything else becomes 0.
        Select Case CadenaAComprobar
            Case "a0"
                Valor = 0
            Case "a1"
                Valor = 1
            Case "a2"
                Valor = 2
            Case "a3"
                Valor = 3
            Case "a4"
                Valor = 4
            Case "a5"
                Valor = 5
            Case 0 To 9
                Valor = CadenaAComprobar
            Case "0"
                Valor = ""
            Case Else
                Valor = 0
        End Select
        Return Valor
    End Function
End Class
End Namespace
