' Builds the plain text of a sale receipt by joining a header and a detail block from other
' members of the partial class. It also has helpers that pad fixed-width lines and look up payment
' descriptions in the database. These use the shared cConn connection and IdTienda store id, so
' both must be set before any text is built.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports System.Net.Http

Partial Public Class Imprimir_F
    Private cConn As ConexionNet
    'Clase ConexionNet que contendra la conexion a la BD
    Private IdTienda As Integer
    ''' <summary>
    ''' Builds one fixed-width line. cEsp is left-padded to at least 10 characters and cVar2 to at
    ''' least 9. cVar1 is right-padded or cut to nMaxCars - 20. With nMaxCars = 60 and short inputs,
    ''' this gives 40 + 9 + 1 + 10 = 60 characters. Longer cVar2 or cEsp values are not cut, so the
    ''' line can exceed nMaxCars.
    ''' </summary>
    Private Function eArmarLinea_Pto_1(ByVal nMaxCars As Integer, ByVal cVar1 As String, ByVal cVar2 As String, ByVal cEsp As String) As String
        Do While Len(cEsp) < 10
            cEsp = " " & cEsp
        Loop

        Do While Len(cVar2) < 9
            cVar2 = " " & cVar2
        Loop

        Dim MaxLenVar1 As Integer
        MaxLenVar1 = nMaxCars - (20)
        If Len(cVar1) < MaxLenVar1 Then
            Do While Len(cVar1) < MaxLenVar1
                cVar1 = cVar1 & " "
            Loop
        Else
            cVar1 = Mid(cVar1, 1, MaxLenVar1)
        End If

        Return cVar1 & cVar2 & " " & cEsp
    End Function

    ''' <summary>
    ''' cTextoOrigen picks the table: "PMT" or "PST". Any other value, a missing row or a null
    ''' description returns an empty string. Only the first matching row is read.
    ''' </summary>
    Private Function eObtenerRemplazoTextoPago(ByVal cCodigoPMT As Long, ByVal cTextoOrigen As String) As String
        Dim cQuery As String = ""
        Dim cRetorno As String = ""
        If cTextoOrigen = "PMT" Then
            cQuery = "Select * from PMT WHERE T_PMT = " & CStr(cCodigoPMT)
            Dim rdText As DataTableReader
            rdText = cConn.ConsultaBD_DataTableReader(cQuery)

            If rdText.Read Then
                cRetorno = IIf(IsDBNull(rdText("DN_PMT")) = True, "", rdText("DN_PMT"))
            End If
        ElseIf cTextoOrigen = "PST" Then
            cQuery = "Select * from PST WHERE T_PST = " & CStr(cCodigoPMT)
            Dim rdText As DataTableReader
            rdText = cConn.ConsultaBD_DataTableReader(cQuery)

            If rdText.Read Then
                cRetorno = IIf(IsDBNull(rdText("DN_PST")) = True, "", rdText("DN_PST"))
            End If
        End If

        Return cRetorno
    End Function

    ''' <summary>
    ''' A pre-ticket uses the Pto_4 header with the ticket detail; anything else uses the Pto_44
    ''' header with the sale detail. Both layouts are 60 characters wide. Optional Double parameters
    ''' given Nothing arrive as 0.
    ''' </summary>
    Public Function ObtenerTextoPreTicket(ByVal numVenta As Integer, ByVal esPreticket As Boolean,
                                          Optional entrega As String = "0", Optional cambio As String = "0,00",
                                          Optional valSubtotal As Double = Nothing, Optional valImpuesto As Double = Nothing,
                                          Optional valrecargo As Double = Nothing, Optional valdescuento As Double = Nothing) As String

        Dim cMaxCars As Integer = 60
        Dim cTextoLinea As String = ""
        Dim TipoVenta As String = "Pre-Venta"

        If esPreticket = True Then
            TipoVenta = "Pre-Ticket"
            cTextoLinea = Me.eArmarLinea_Pto_4(cMaxCars, numVenta,
                                                       Me.IdTienda, TipoVenta) + Me.eArmarDetalleTicket(cMaxCars, numVenta,
                                                                       Me.IdTienda, TipoVenta, entrega, cambio)
        Else
            cMaxCars = 60

            cTextoLinea = Me.eArmarLinea_Pto_44(cMaxCars, numVenta,
                                                       Me.IdTienda, TipoVenta) + Me.eArmarDetalleVenta(cMaxCars, numVenta,
                                                                       Me.IdTienda, TipoVenta, entrega, cambio)
        End If

        Return cTextoLinea

    End Function


End Class
