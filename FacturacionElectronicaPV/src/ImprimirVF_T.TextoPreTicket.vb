' Builds the plain-text header and footer of a printed sales ticket, 60 characters wide, by
' joining the output of helper methods. ObtenerTextoPreTicket uses the older header and footer
' pair for pre-tickets and the V2 pair otherwise. It passes the sale number, the user held in
' vusu, and the tendered and change amounts. The V2 header reads, through the shared connection
' cn, the company record valid today for that user and prints its details. It then adds the sale
' number and date, the place and, when the sale row carries seller data, the point, seller, user
' and date lines. Printer codes such as AbreNegrita, Letra7 and Centrar are placed between the
' text lines.
Imports System.Data.SqlClient
Imports System.Management
Imports System.Security.Cryptography
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Signature.Parameters
Imports System.Net.Mail
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports ComprobacionQR

Partial Public Class ImprimirVF_T

#Region "Declaraciones a nivel del objeto"
    ''' <summary>
    ''' Connection used by every query in these header methods.
    ''' </summary>
    Private cn As ConexionNet   'conexión a BBDD
    ''' <summary>
    ''' User id passed to both header and footer builders; it selects which point-of-sale company
    ''' row applies, so it must be set before a ticket is built.
    ''' </summary>
    Private vusu As Integer    'Usuario que realiza la venta
#End Region

#Region "Cadena de ticket antiguo"
    ''' <summary>
    ''' Returns the header text followed by the footer text for sale numVenta; entrega and cambio
    ''' reach the footer as already formatted strings, defaulting to "0" and "0,00".
    ''' </summary>
    Public Function ObtenerTextoPreTicket(numVenta As Integer, esPreticket As Boolean, Optional ByVal entrega As String = "0", Optional ByVal cambio As String = "0,00", Optional valSubtotal As Double = 0, Optional valImpuesto As Double = 0, Optional valrecargo As Double = 0, Optional valdescuento As Double = 0) As String

        ' Line width in characters; the helpers centre, justify or cut text against this value.
        Dim c As Integer = 60 'caracteres por linea
        Dim textoTicket As String = ""

        Dim tipoTicket = "ticket"
        ' Pre-tickets use the older header/footer pair with the label "Pre-ticket"; every other
        ' ticket uses the V2 pair with the label "ticket".
        If esPreticket Then
            tipoTicket = "Pre-ticket"

            textoTicket = ObtenerTextoFacturaCabecera(c, numVenta, vusu, tipoTicket) &
            ObtenerTextoFacturaPie(c, numVenta, vusu, tipoTicket, entrega, cambio)
        Else
            c = 60
            textoTicket = ObtenerTextoFacturaCabeceraV2(c, numVenta, vusu, tipoTicket) 'Cabecera
            textoTicket &= ObtenerTextoFacturaPieV2(c, numVenta, vusu, tipoTicket, entrega, cambio) 'Pie
        End If

        Return textoTicket

    End Function

#Region "Factura V2"
    ''' <summary>
    ''' Builds the ticket header from the company row and, for a positive sale number, the sale row;
    ''' when no company row matches it returns only a blank line.
    ''' </summary>
    Private Function ObtenerTextoFacturaCabeceraV2(c As Integer, asVtaNroVenta As Long, asUsuario As Integer, tipoTicket As String) As String
        Dim cadena As String = ""
        ' Joins the user's point of sale to its company and keeps the row whose validity range
        ' contains the current server date; only the first matching row is read.
        Dim rs1 As DataTableReader = cn.ConsultaBD_DataTableReader("SELECT * FROM TPV__DOMPUNTOVENTA WP INNER JOIN TPV__DOMEMPRESA E ON WP.IMPEMP_ID=E.IMPEMP_ID WHERE WP.USU_ID=" & asUsuario & " and GETDATE() BETWEEN WP.IMPEMP_FX_DESDE and WP.IMPEMP_FX_HASTA ")
        If rs1.Read Then

            ' IMPEMP_CAB is passed to CentrarCadena for every company line, while the ticket data
            ' lines always get False; null fields print as empty text instead of failing.
            Dim lcabecera As Boolean = rs1.Item("IMPEMP_CAB")
            cadena &= AbreNegrita
            cadena &= Letra7
            'Empresa
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_RAZ")), "", rs1.Item("IMPEMP_RAZ")), c, lcabecera, HorizontalAlignment.Left) & Centrar
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_DIR")), "", rs1.Item("IMPEMP_DIR")), c, lcabecera, HorizontalAlignment.Left) & Centrar
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_CP1")), "", rs1.Item("IMPEMP_CP1")), c, lcabecera, HorizontalAlignment.Left) & Centrar
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_POB")), "", rs1.Item("IMPEMP_POB")), c, lcabecera, HorizontalAlignment.Left) & Centrar
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_TEL")), "", rs1.Item("IMPEMP_TEL")), c, lcabecera, HorizontalAlignment.Left) & Centrar
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_EMA")), "", rs1.Item("IMPEMP_EMA")), c, lcabecera, HorizontalAlignment.Left) & Centrar
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_CIF")), "", rs1.Item("IMPEMP_CIF")), c, lcabecera, HorizontalAlignment.Left) & Centrar
            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("IMPEMP_WEB")), "", rs1.Item("IMPEMP_WEB")), c, lcabecera, HorizontalAlignment.Left) & Centrar

            cadena &= vbCrLf

            '----- Fecha y datos del ticket  -------
            Dim fecha As String = Format(Now, "dd/MM/yyyy")
            ' Defaults used when the sale number is zero or negative or no sale row is found:
            ' today's date, place "TIENDA", point "X", seller "Y".
            Dim lugar As String = "TIENDA"
            Dim punto As String = "X"
            Dim vendedor As String = "Y"
            Dim nIdentificacion As String = ""
            Dim nUsuario As String = ""
            Dim nFecha As String = ""
            Dim hayDatos As Boolean = False

            ' Only a positive sale number triggers the sale lookup; with 0 the header shows the
            ' defaults above.
            If asVtaNroVenta > 0 Then

                Dim rsentrada As DataTableReader
                Dim consulta As String = "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & tipoTicket & "" & asVtaNroVenta
                rsentrada = cn.ConsultaBD_DataTableReader(consulta)
                If rsentrada.Read Then
                    ' The stored sale date replaces today's date; a null value becomes an empty
                    ' string before formatting.
                    fecha = Format(IIf(IsDBNull(rsentrada.Item("VTA_FECHA")), "", rsentrada.Item("VTA_FECHA")), "dd/MM/yyyy")
                    ' Seller data is read only when this value is above zero; otherwise hayDatos
                    ' stays False and the point, seller, user and date lines below are skipped.
                    If rsentrada.Item("") > 0 Then
                        hayDatos = True
                        punto = IIf(IsDBNull(rsentrada.Item("")), "", rsentrada.Item(""))
                        vendedor = IIf(IsDBNull(rsentrada.Item("")), "", rsentrada.Item(""))
                        nIdentificacion = IIf(IsDBNull(rsentrada.Item("")), "", rsentrada.Item(""))
                        ' Falls back to a second column when the first identification value is
                        ' empty.
                        If nIdentificacion = "" Then nIdentificacion = IIf(IsDBNull(rsentrada.Item("")), "", rsentrada.Item(""))
                        nUsuario = IIf(IsDBNull(rsentrada.Item("IMPEMP_DIR")), "", rsentrada.Item("IMPEMP_DIR"))
                        nFecha = IIf(IsDBNull(rsentrada.Item("")), "", rsentrada.Item(""))
                    End If
                    lugar = rsentrada.Item("")
                End If
                rsentrada.Close()

            End If

            Dim motivo As String = IIf(IsDBNull(rs1.Item("")), "", rs1.Item(""))
            If LCase(tipoTicket) = "" Then
                motivo = ""
            ElseIf LCase(tipoTicket) = "" Then
                motivo = ""
            ElseIf LCase(tipoTicket) = "" Then
                motivo = ""
            End If
            ' A pre-ticket label always overrides the earlier choices with "Prefactura".
            If LCase(tipoTicket) = "pre-ticket" Then motivo = "Prefactura"
            Dim textoFecha As String = ""
            ' JustificarCadena places the label and sale number at the left and the date at the
            ' right within c characters.
            cadena &= CentrarCadena(JustificarCadena(c, motivo & asVtaNroVenta & "", textoFecha & fecha), c, False, HorizontalAlignment.Left) & Centrar

            cadena &= CentrarCadena(IIf(IsDBNull(rs1.Item("")), "", rs1.Item("")) & lugar, c, False, HorizontalAlignment.Left) & Centrar

            If hayDatos Then
                Dim lineaPunto As String = IIf(IsDBNull(rs1.Item("")), "", rs1.Item("")) & punto
                ' Truncation keeps the first c characters: with c = 60 a 75-character line loses
                ' its last 15.
                If lineaPunto.Length > c Then lineaPunto = lineaPunto.Substring(0, c)
                cadena &= CentrarCadena(lineaPunto, c, False, HorizontalAlignment.Left) & Centrar

                Dim lineaVendedor As String = IIf(IsDBNull(rs1.Item("")), "", rs1.Item("")) & vendedor & "" & IIf(IsDBNull(rs1.Item("")), "", rs1.Item("")) & nIdentificacion
                If lineaVendedor.Length > c Then lineaVendedor = lineaVendedor.Substring(0, c)
                cadena &= CentrarCadena(lineaVendedor, c, False, HorizontalAlignment.Left) & Centrar

                Dim lineaUsuario As String = IIf(IsDBNull(rs1.Item("")), "", rs1.Item("")) & nUsuario
                ' Unlike the other lines, the user line is wrapped by DividirCadena instead of
                ' cut, and it is printed only when the sale supplied a user value.
                If nUsuario.Length > 0 Then
                    lineaUsuario = DividirCadena(c, lineaUsuario)
                    cadena &= CentrarCadena(lineaUsuario, c, False, HorizontalAlignment.Left) & Centrar
                End If

                Dim lineaFecha As String = IIf(IsDBNull(rs1.Item("")), "", rs1.Item("")) & nFecha
                ' Printed only when the sale supplied a date value; overlong text is cut to c
                ' characters.
                If nFecha.Length > 0 Then
                    If lineaFecha.Length > c Then lineaFecha = lineaFecha.Substring(0, c)
                    cadena &= CentrarCadena(lineaFecha, c, False, HorizontalAlignment.Left) & Centrar
                End If
            End If

        End If
        ' Closed whether or not a company row was read.
        rs1.Close()

        ' Trailing blank line separates the header from the footer that the caller appends.
        cadena &= vbCrLf

        Return cadena
    End Function

#End Region

#End Region

End Class
