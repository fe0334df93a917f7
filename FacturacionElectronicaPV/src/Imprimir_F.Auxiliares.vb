' Helper routines for printing tickets: small database lookups, a raw printer cut command,
' fixed-width text alignment, and parsing of caret-marked detail text. Each lookup sends a query
' through the shared W_conexion, reads only the first row of a DataTableReader, closes the reader
' and falls back to a default when there is no row or the column is null. W_conexion must be
' assigned before any lookup runs. The detail parser groups words between "^" markers and hands
' each group to TraerDetalle_Renglon, joining its output with the plain words around it.
Imports System.Drawing.Printing
Imports FacturacionElectronicaPV.Enumeraciones
Imports System.Web
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography


Partial Public Class Imprimir_F
    ''' <summary>
    ''' Every query in this class part goes through this connection; it has to be set before any
    ''' lookup is called.
    ''' </summary>
    Dim W_conexion As ConexionNet
    ''' <summary>
    ''' Removes every dot rather than only the first, so "1.234.567" becomes "1234567"; an empty
    ''' input returns "".
    ''' </summary>
    Private Function ValNumerico(ByVal xCadena As String) As String
        Dim W_ValNumerico As String = ""
        If IsDBNull(xCadena) Then
            xCadena = ""
        End If
        If xCadena.Contains(".") Then
            xCadena = xCadena.Replace(".", "")
        End If
        If xCadena.Length > 0 Then
            W_ValNumerico = xCadena
        End If
        Return W_ValNumerico
    End Function
    ''' <summary>
    ''' isnull turns a NULL flag into 0, so only a stored value of "1" gives True; an empty view
    ''' also gives False.
    ''' </summary>
    Private Function W_Ticket_Sin_Comprobante() As Boolean
        Dim W_Resultado As Boolean = False
        Dim W_sq As String = "" & _
            "SELECT isnull(ticket_sin_comprobante,0) ticket_sin_comprobante FROM V_Establecimientos"
        Dim W_Dr As DataTableReader
        W_Dr = W_conexion.ConsultaBD_DataTableReader(W_sq)
        If W_Dr.Read Then
            If Not IsDBNull(W_Dr("ticket_sin_comprobante")) Then
                If W_Dr("ticket_sin_comprobante") = "1" Then
                    W_Resultado = True
                End If
            End If
        End If
        W_Dr.Close()
        Return W_Resultado
    End Function
    ''' <summary>
    ''' Same pattern as the previous lookup, applied to the ticket_sin_prefijo flag of the first
    ''' establishment row.
    ''' </summary>
    Private Function W_Ticket_Sin_Prefijo() As Boolean
        Dim W_Resultado As Boolean = False
        Dim W_sq As String = "" & _
            "SELECT isnull(ticket_sin_prefijo,0) ticket_sin_prefijo FROM V_Establecimientos"
        Dim W_Dr As DataTableReader
        W_Dr = W_conexion.ConsultaBD_DataTableReader(W_sq)
        If W_Dr.Read Then
            If Not IsDBNull(W_Dr("ticket_sin_prefijo")) Then
                If W_Dr("ticket_sin_prefijo") = "1" Then
                    W_Resultado = True
                End If
            End If
        End If
        W_Dr.Close()
        Return W_Resultado
    End Function
    ''' <summary>
    ''' Returns the placeholder text "Razon Empresa" when V_Empresas has no row or the column is
    ''' null.
    ''' </summary>
    Private Function W_Razon_social() As String
        Dim W_Resultado As String = "Razon Empresa"
        Dim W_sq As String = "SELECT razon_social FROM V_Empresas"
        Dim W_Dr As DataTableReader
        W_Dr = W_conexion.ConsultaBD_DataTableReader(W_sq)
        If W_Dr.Read Then
            If Not IsDBNull(W_Dr("razon_social")) Then
                W_Resultado = W_Dr("razon_social")
            End If
        End If
        W_Dr.Close()
        Return W_Resultado
    End Function
    ''' <summary>
    ''' Same first-row lookup for domicilio, with its own placeholder default.
    ''' </summary>
    Private Function W_Domicilio() As String
        Dim W_Resultado As String = "Domicilio Empresa"
        Dim W_sq As String = "SELECT domicilio FROM V_Empresas"
        Dim W_Dr As DataTableReader
        W_Dr = W_conexion.ConsultaBD_DataTableReader(W_sq)
        If W_Dr.Read Then
            If Not IsDBNull(W_Dr("domicilio")) Then
                W_Resultado = W_Dr("domicilio")
            End If
        End If
        W_Dr.Close()
        Return W_Resultado
    End Function
    ''' <summary>
    ''' Shares the placeholder default of W_Domicilio, so a caller cannot tell which column was
    ''' missing.
    ''' </summary>
    Private Function W_Domi_Generico() As String
        Dim W_Resultado As String = "Domicilio Empresa"
        Dim W_sq As String = "SELECT domicilio_generico FROM V_Empresas"
        Dim W_Dr As DataTableReader
        W_Dr = W_conexion.ConsultaBD_DataTableReader(W_sq)
        If W_Dr.Read Then
            If Not IsDBNull(W_Dr("domicilio_generico")) Then
                W_Resultado = W_Dr("domicilio_generico")
            End If
        End If
        W_Dr.Close()
        Return W_Resultado
    End Function
    ''' <summary>
    ''' True as soon as one active row exists (estado=1, with NULL counted as 0); the text itself is
    ''' not read here.
    ''' </summary>
    Public Function MostarTextoProteccionDatos() As Boolean
        Dim W_sq As String = "SELECT * FROM V_Textos_Proteccion_Datos_Personales WHERE isnull(estado,0)=1"
        Dim W_resultado As Boolean = False
        Dim W_dr As DataTableReader
        W_dr = W_conexion.ConsultaBD_DataTableReader(W_sq)
        If W_dr.Read Then
            W_resultado = True
        End If
        W_dr.Close()
        Return W_resultado
    End Function
    ''' <summary>
    ''' Reads the text from the company row, not from the protection-texts view checked above; a
    ''' missing row or a null value yields "".
    ''' </summary>
    Public Function ObtenerTextoProteccionDatos() As String
        Dim W_resultado As String = ""
        Dim W_sq As String = "SELECT * FROM V_Empresas"
        Dim W_dr As DataTableReader
        W_dr = W_conexion.ConsultaBD_DataTableReader(W_sq)
        If W_dr.Read Then
            W_resultado = IIf(IsDBNull(W_dr("Texto_Proteccion_Datos")), "", W_dr("Texto_Proteccion_Datos"))
        End If
        W_dr.Close()
        Return W_resultado
    End Function

    'Imprimir sin comprobante
    Public Sub ImprimirCaracteresImpresora(ByVal impresora As String, ByVal secuenciaCorte As String, ByVal puerto As String, Optional ByVal nomFuente As String = "Consolas", Optional ByVal tamLetra As String = "72")
        ' An empty printer name only shows a message; otherwise a cut is sent only when both a cut
        ' sequence and a port are supplied.
        If impresora.Length > 0 Then
            Dim ImpresoraSalida As String = ""
            If LCase(impresora).Contains("zebra") Then ImpresoraSalida = ImpresoraSalida & ""
            If secuenciaCorte.Length > 0 And puerto.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, puerto)
            End If

        Else
            MsgBox("No se econtro la Impresora!", MsgBoxStyle.Information)
        End If
    End Sub

    'Cortar
    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim W_Sec0 As String = ""
        Dim W_Sec1 As String = ""
        Dim W_Sec2 As String = ""
        Dim W_Sec3 As String = ""
        Dim W_Sec4 As String = ""
        ' The sequence is a "|"-separated list of character codes, and at most the first five
        ' fields are used; each field is guarded so that a shorter list leaves the rest as "".
        If UBound(Split(secuencia, "|")) >= 0 Then
            W_Sec0 = Split(secuencia, "|")(0)
        End If
        If UBound(Split(secuencia, "|")) >= 1 Then
            W_Sec1 = Split(secuencia, "|")(1)
        End If
        If UBound(Split(secuencia, "|")) >= 2 Then
            W_Sec2 = Split(secuencia, "|")(2)
        End If
        If UBound(Split(secuencia, "|")) >= 3 Then
            W_Sec3 = Split(secuencia, "|")(3)
        End If
        If UBound(Split(secuencia, "|")) >= 4 Then
            W_Sec4 = Split(secuencia, "|")(4)
        End If
        ' Exactly five characters are always sent, because Val("") is 0. For example, "1|2" sends
        ' Chr(1), Chr(2) and three Chr(0).
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(W_Sec0)) & Chr(Val(W_Sec1)) & Chr(Val(W_Sec2)) & Chr(Val(W_Sec3)) & Chr(Val(W_Sec4)))
    End Sub

    ''' <summary>
    ''' True only when the 'FACTURAR A' counter value is "N"; a missing counter gives False. The
    ''' reader is closed on both branches before returning.
    ''' </summary>
    Friend Function ImprimirBotonTicketCambio() As Boolean
        Dim W_sql As String = "SELECT COUNTER_Name,COUNTER_value as valor FROM dbo.V_Counter WHERE COUNTER_Name='FACTURAR A'"
        Dim W_dr As DataTableReader
        W_dr = W_Conexion.ConsultaBD_DataTableReader(W_sql)
        If W_dr.Read Then
            Dim W_valor As Boolean = IIf(W_dr("valor") = "N", True, False)
            W_dr.Close()
            Return W_valor
        Else
            W_dr.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Cuts the text to longitudMaxima, keeping its left part, then pads alternately on the right
    ''' and then the left. An odd number of spaces leaves the extra one on the right: "AB" at width
    ''' 5 gives " AB  ".
    ''' </summary>
    Private Function AlinearCentro(ByVal cadena As String, ByVal longitudMaxima As Integer) As String
        Dim res As String = ""
        Dim lonOriginal = cadena.Length
        If lonOriginal > longitudMaxima Then
            Dim lonRemove = lonOriginal - longitudMaxima
            res = cadena.Remove(longitudMaxima, lonRemove)
        Else
            res = cadena
        End If

        lonOriginal = (longitudMaxima - res.Length) \ 2
        While res.Length < longitudMaxima
            res = res & " "
            If res.Length < longitudMaxima Then
                res = " " & res
            End If
        End While
        Return res
    End Function

    ''' <summary>
    ''' Cuts the text to longitudMaxima, keeping the leading characters, then left-pads it. For
    ''' example, "123" at width 6 gives "   123", and "1234567" at width 5 gives "12345".
    ''' </summary>
    Private Function AlinearDerecha(ByVal cadena As String, ByVal longitudMaxima As Integer) As String
        Dim res As String = ""
        Dim lonOriginal = cadena.Length
        If lonOriginal > longitudMaxima Then
            Dim lonRemove = lonOriginal - longitudMaxima
            res = cadena.Remove(longitudMaxima, lonRemove)
        Else
            res = cadena
        End If

        lonOriginal = longitudMaxima - res.Length
        For i As Integer = 1 To lonOriginal
            res = " " & res
        Next
        Return res
    End Function

    ''' <summary>
    ''' Builds one printable detail line. Depending on the flags, the text may first be rewritten
    ''' when it contains "||". It is then split on spaces: a run of words from one starting with "^"
    ''' to one ending with "^" goes, markers included, to TraerDetalle_Renglon, whose output is
    ''' appended without a separator. For example, "Total ^neto final^ ok" becomes "Total" +
    ''' TraerDetalle_Renglon("^neto final^") + " ok". A group still open at the end is dropped.
    ''' </summary>
    Private Function traerDetalleNegrita_ticket(ByVal xDetalle As String, ByVal xNumFactura As Long, ByVal xOpcion As Integer, ByVal xCambio As Boolean, ByVal xCondicionesEspeciales As Boolean, Optional ByVal xDevolucion As Boolean = False, Optional xExtra As Boolean = False) As String
        Dim W_Contador As Integer
        Dim W_Resultado As String = ""
        Dim W_Bandera As Boolean
        Dim W_Bandera1 As Boolean = False
        W_Bandera = False

        Dim W_RenglonImp As String = ""

        ' This rewrite discards the whole original text. Because the new text has no "||", the
        ' condiciones-especiales rewrite below cannot apply after it.
        If xCambio And InStr(xDetalle, "||") Then
            xDetalle = "CAMBIO EN LA FACTURA " & xNumFactura & " FECHA: " & DateTime.Now.ToShortDateString
        End If

        If xCondicionesEspeciales And InStr(xDetalle, "||") Then 'Cambio por modificación ley 1480: eliminación de la garantía legal
            ' Takes the text before the first "||". Replace then swaps every occurrence of that
            ' text, and when "||" is at the very start the heading is prepended instead.
            Dim res As String = Mid(xDetalle, 1, xDetalle.IndexOf("||"))
            If res.Length > 0 Then
                xDetalle = xDetalle.Replace(res, "CONDICIONES ESPECIALES: ")
            Else
                xDetalle = "CONDICIONES ESPECIALES: " & xDetalle
            End If

        End If

        ' The condiciones-especiales rewrite keeps the "||", so a devolución flag still overrides
        ' the whole text here.
        If xDevolucion And InStr(xDetalle, "||") Then
            xDetalle = "DEVOLUCION EN LA FACTURA " & xNumFactura & " FECHA: " & DateTime.Now.ToShortDateString
        End If
        ' Splitting on single spaces means consecutive spaces give empty words, and outside a
        ' group each one adds an extra space.
        Dim detalleDoc() As String = Split(xDetalle, " ")

        For W_Contador = 0 To UBound(detalleDoc)
            If F_BuscarComienzoNegrita(detalleDoc(W_Contador)) = True Then 'Encuentra el inicio del negrita
                W_Bandera = True
                W_RenglonImp = detalleDoc(W_Contador)
                ' A single word such as "^X^" both opens and closes a group, so it is rendered
                ' immediately.
                If F_BuscarFinal(detalleDoc(W_Contador)) Then
                    Dim W_res1 As String = TraerDetalle_Renglon(W_RenglonImp,
                                            xNumFactura, xOpcion, xCambio, xCondicionesEspeciales, xDevolucion, "", "", xExtra)
                    W_Resultado = W_Resultado & W_res1

                    ' When the group is exactly one of these heading texts and rendering it gives
                    ' only blanks, everything accumulated so far is cleared.
                    If (W_RenglonImp = "DEVOLUCION EN LA FACTURA " Or W_RenglonImp = "CAMBIO EN LA FACTURA ") And W_res1.Trim.Length = 0 Then
                        W_Resultado = ""
                    End If

                    W_Bandera = False
                End If
            Else
                If W_Bandera = True Then
                    W_RenglonImp = W_RenglonImp & " " & detalleDoc(W_Contador)
                    If F_BuscarFinal(detalleDoc(W_Contador)) Then
                        Dim W_res1 As String = TraerDetalle_Renglon(W_RenglonImp, xNumFactura, xOpcion, xCambio, xCondicionesEspeciales, xDevolucion, "", "", xExtra)
                        W_Resultado = W_Resultado & W_res1

                        If (W_RenglonImp = "DEVOLUCION EN LA FACTURA " Or W_RenglonImp = "CAMBIO EN LA FACTURA ") And W_res1.Trim.Length = 0 Then
                            W_Resultado = ""
                        End If

                        W_Bandera = False
                    End If
                Else
                    ' Plain words are prefixed with a space, which is why one leading space is
                    ' stripped after the loop.
                    W_Resultado = W_Resultado & " " & detalleDoc(W_Contador)
                    W_Bandera1 = True
                End If
            End If
        Next

        If Left(W_Resultado, 1) = " " Then
            W_Resultado = Mid(W_Resultado, 2)
        End If

        ' With the cambio flag, any result containing "FECHA" is cleared. This includes the
        ' heading written by the cambio rewrite above.
        If xCambio And W_Resultado.Contains("FECHA") Then

            W_Resultado = ""

        End If

        Return W_Resultado
    End Function

    ''' <summary>
    ''' Only the first character is checked, so a lone "^" counts as both a start and an end.
    ''' </summary>
    Private Function F_BuscarComienzoNegrita(ByVal xCadena As String) As Boolean
        If Left(xCadena, 1) = "^" Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function F_BuscarFinal(ByVal xCadena As String) As Boolean
        If Right(xCadena, 1) = "^" Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
