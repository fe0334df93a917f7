' Validates an email field and builds a machine identifier from the processor serial number,
' falling back to a network adapter MAC address. localizarProcesador reads the serial through WMI
' and converts each character to digits with Cod2. It returns a ten-character form built by
' VOLTEAR_VALOR and passes the full Cod303 encoding back through its ByRef argument. If the query
' throws, Codis supplies the value instead.
Imports System.ServiceModel
Imports System.Management


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Async Sub txtEmail_Validating(sender As Object, e As System.EventArgs) Handles txtEmail.Validating
        ' Only a well-formed address triggers the reload; otherwise the warning label is shown and
        ' nothing else happens.
        If IsValidEmail(txtEmail.Text) = True Then
            Await ReloadAzureQueriesAsync(False)
        Else
            lblEmailNoValido.Visible = True
        End If
    End Sub

End Class

Public Class VariablesIniciales

    Public Function Codis() As String

        Dim identificador As String = ""
        Dim Objeto As Object = CreateObject("Win32_NetworkAdapterConfiguration")
        ' The first adapter whose upper-cased description equals "C" wins; with no match the
        ' result stays empty.
        For Each red In Objeto.GetInstances()
            If UCase(red.Description) = "C" Then
                identificador = Replace(red.MACAddress, ":", "")
                Exit For
            End If
        Next
        Return identificador

    End Function

    Public Function localizarProcesador(ByRef ValorAzure As String) As String
        ValorAzure = ""

        Dim Pro As String = ""
        Dim UID As String
        Try


            UID = String.Empty
            Dim sq As New Management.SelectQuery("select * from Win32_processor")
            Dim search As New Management.ManagementObjectSearcher(sq)

            ' When several processors are returned, the last serial number read is kept.
            For Each Obj As Management.ManagementObject In search.Get

                UID = Obj.Item("serialnumber").ToString()
            Next

            ValorAzure = Cod303(UID)
            Pro = VOLTEAR_VALOR(UID)

        Catch ex As Exception
            ' Fallback: the MAC digits parsed with Val plus 1111, stored as text in both outputs.
            Pro = Val(Codis()) + 1111
            ValorAzure = Pro
        End Try

        ' Pads with dots or cuts to exactly ten characters, so "12" becomes "12........".
        If Pro.Length < 10 Then
            While Pro.Length < 10
                Pro = Pro & "."
            End While
        ElseIf Pro.Length > 10 Then
            Pro = Mid(Pro, 1, 10)
        End If
        Return Pro

    End Function

    Private Function VOLTEAR_VALOR(My_Chain As String) As String
        Dim i As Integer
        Dim dev As String = ""

        ' Walks from the last character to the first while prepending, so the original order is
        ' kept; "A1" gives "1" and then "101".
        For i = 0 To Len(My_Chain) - 1
            dev = Cod2(Mid(My_Chain, Len(My_Chain) - i, 1)) & dev
        Next
        VOLTEAR_VALOR = Right(dev, 10)

    End Function
    Private Function Cod303(My_Chain As String) As String
        Dim i As Integer
        Dim dev As String = ""

        For i = 0 To Len(My_Chain) - 1
            dev = Cod2(Mid(My_Chain, Len(My_Chain) - i, 1)) & dev
        Next
        Cod303 = dev

    End Function
    ''' <summary>
    ''' Maps A to F to two-digit numbers, keeps digits 1 to 9 unchanged, removes dots and turns
    ''' anything else into "0".
    ''' </summary>
    Private Function Cod2(ByVal Letra As String) As String
        Dim Pro As Object
        Select Case Letra
            Case "A" : Pro = 10
            Case "B" : Pro = 11
            Case "C" : Pro = 12

            Case "D" : Pro = 14
            Case "E" : Pro = 13
            Case "F" : Pro = 15
            Case 1 To 9 : Pro = Letra
            Case "." : Pro = ""
            Case Else : Pro = 0

        End Select

        Return Pro
    End Function

End Class
