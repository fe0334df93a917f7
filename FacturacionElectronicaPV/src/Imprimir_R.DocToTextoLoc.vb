' Builds the plain-text closing block of a sales ticket, sized to a given character width, and
' returns it as one string. It reads the Ventas row whose nofactura equals numDestino and prints
' the discount, tax and total, plus cash and change for one payment type, each aligned to the
' right edge. It then adds the document and invoice lines, the MensajesTicket messages expanded
' through ProcesarTexto, and blank lines for paper feed. Conexion_SQL must be assigned before the
' call, since every query goes through it.
Imports ThoughtWorks.QRCode
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Partial Public Class Imprimir_R
    Dim Conexion_SQL As ConexionNet
    Dim Decimales As Integer
    ''' <summary>
    ''' Within this method the Decimales parameter hides the class field of the same name, so every
    ''' amount is formatted with the caller's value.
    ''' </summary>
    Private Function DocToTextoLoc(ByVal anchoCaracteres As Integer, ByVal numDestino As Integer, ByVal Decimales As Integer, ByVal totalvenalconiva As String, ByVal tienda As String, ByVal documento As String, ByVal nofactura As String) As String
        Dim Texto As String = ""
        Dim C_Tiendas As System.Data.DataTableReader
        Dim DC_Ldiezmil As Double = 0

        'linea separadora
        Texto = LineaSeparadora(anchoCaracteres) + vbLf

        Dim tabla As String = "Ventas"
        ' The sale is looked up by numDestino. The documento and nofactura arguments are only
        ' printed, never queried.
        Dim dr As System.Data.DataTableReader = Conexion_SQL.ConsultaBD_DataTableReader("SELECT * FROM " + tabla + " WHERE nofactura=" + CStr(numDestino))
        Dim Linea As String
        Dim nLineas As Integer
        Dim totalTxt, importe1, etiqueta1, importe2, etiqueta2, importe3, importe4 As String
        ' When no sale row exists, the amount lines are skipped, but the blank line, the document
        ' and invoice lines and the messages are still produced.
        If dr.Read Then
            DC_Ldiezmil = CDbl(dr("total"))
            If Not IsDBNull(dr("descuento")) Then
                If dr("descuento") > 0 Then
                    importe1 = FormatNumber(dr("descuento"), Decimales)
                    etiqueta1 = "DESCUENTO:"
                    ' Pads the label so label plus amount fill the width. With width 40 and
                    ' "12.50", the label grows to 35 characters, giving a 40-character line. An
                    ' amount wider than the line leaves the label unpadded.
                    While etiqueta1.Length < anchoCaracteres - importe1.Length
                        etiqueta1 += " "
                    End While
                    Texto = Texto + etiqueta1 + importe1 + vbLf
                End If
            End If
            If Not IsDBNull(dr("iva")) Then
                If dr("iva") > 0 Then
                    importe2 = FormatNumber(dr("iva"), Decimales)
                    etiqueta2 = "IVA:"
                    While etiqueta2.Length < anchoCaracteres - importe2.Length
                        etiqueta2 += " "
                    End While
                    Texto = Texto + etiqueta2 + importe2 + vbLf
                End If
            End If
            'total alineado a la derecha
            totalTxt = FormatNumber(dr("total"), Decimales)
            ' Two-stage alignment uses floating division. With width 40 and "125.00", the amount
            ' is left-padded to 14 characters. Adding "TOTAL:" makes 20, and the final loop
            ' left-pads to 40, so the label starts in the right half and the amount ends at the
            ' right edge. An odd width such as 41 pads the amount to 15.
            While totalTxt.Length < anchoCaracteres / 2 - "TOTAL:".Length
                totalTxt = " " + totalTxt
            End While
            totalTxt = "TOTAL:" + totalTxt
            While totalTxt.Length < anchoCaracteres
                totalTxt = " " + totalTxt
            End While
            Texto = Texto + totalTxt + vbLf
            ' Only when formapago equals 3 are the efectivo and cambio lines added, each using the
            ' same two-stage alignment as the total.
            If dr("formapago") = 3 Then
                importe3 = FormatNumber(dr("efectivo"), Decimales)
                While importe3.Length < anchoCaracteres / 2 - "EFECTIVO:".Length
                    importe3 = " " + importe3
                End While
                importe3 = "EFECTIVO:" + importe3
                While importe3.Length < anchoCaracteres
                    importe3 = " " + importe3
                End While
                Texto = Texto + importe3 + vbLf
                importe4 = FormatNumber(dr("cambio"), Decimales)
                While importe4.Length < anchoCaracteres / 2 - "CAMBIO:".Length
                    importe4 = " " + importe4
                End While
                importe4 = "CAMBIO:" + importe4
                While importe4.Length < anchoCaracteres
                    importe4 = " " + importe4
                End While
                Texto = Texto + importe4 + vbLf
            End If
        End If
        ' This blank line separates the amounts from the document and invoice lines.
        Texto += vbLf

        Linea = AjustarTexto("Documento: " + documento, anchoCaracteres)
        Texto = Texto + Linea + vbLf
        Linea = AjustarTexto("Factura: " + nofactura, anchoCaracteres)
        Texto = Texto + Linea + vbLf

        'mensajes del ticket
        Linea = ""
        C_Tiendas = Conexion_SQL.ConsultaBD_DataTableReader("SELECT texto FROM MensajesTicket WHERE linea=1")
        If C_Tiendas.Read Then
            If Not IsDBNull(C_Tiendas("texto")) Then
                Linea = ProcesarTexto(CStr(C_Tiendas("texto")), numDestino, Decimales, False, False, False, False)
            End If
        End If
        Linea = AjustarTexto(Linea, anchoCaracteres)
        Texto = Texto + Linea + vbLf

        Linea = ""
        C_Tiendas = Conexion_SQL.ConsultaBD_DataTableReader("SELECT texto FROM MensajesTicket WHERE linea=2")
        If C_Tiendas.Read Then
            If Not IsDBNull(C_Tiendas("texto")) Then
                Linea = ProcesarTexto(CStr(C_Tiendas("texto")), numDestino, Decimales, False, False, False, False)
            End If
        End If
        Linea = AjustarTexto(Linea, anchoCaracteres)
        Texto = Texto + Linea + vbLf

        Linea = ""
        C_Tiendas = Conexion_SQL.ConsultaBD_DataTableReader("SELECT texto FROM MensajesTicket WHERE linea=3")
        If C_Tiendas.Read Then
            If Not IsDBNull(C_Tiendas("texto")) Then
                Linea = ProcesarTexto(CStr(C_Tiendas("texto")), numDestino, Decimales, False, False, False, False)
            End If
        End If
        Linea = AjustarTexto(Linea, anchoCaracteres)
        Texto = Texto + Linea + vbLf

        Linea = ""
        C_Tiendas = Conexion_SQL.ConsultaBD_DataTableReader("SELECT texto FROM MensajesTicket WHERE linea=4")
        If C_Tiendas.Read Then
            If Not IsDBNull(C_Tiendas("texto")) Then
                Linea = ProcesarTexto(CStr(C_Tiendas("texto")), numDestino, Decimales, False, False, False, False)
            End If
        End If
        Linea = AjustarTexto(Linea, anchoCaracteres)
        Texto = Texto + Linea + vbLf

        Linea = ""
        C_Tiendas = Conexion_SQL.ConsultaBD_DataTableReader("SELECT texto FROM MensajesTicket WHERE linea=5")
        If C_Tiendas.Read Then
            If Not IsDBNull(C_Tiendas("texto")) Then
                Linea = ProcesarTexto(CStr(C_Tiendas("texto")), numDestino, Decimales, False, False, False, False)
            End If
        End If
        Linea = AjustarTexto(Linea, anchoCaracteres)
        Texto = Texto + Linea + vbLf

        Linea = ""
        C_Tiendas = Conexion_SQL.ConsultaBD_DataTableReader("SELECT texto FROM MensajesTicket WHERE linea>5 ORDER BY linea")
        While C_Tiendas.Read
            If Not IsDBNull(C_Tiendas("texto")) Then
                Linea += ProcesarTexto(CStr(C_Tiendas("texto")), numDestino, Decimales, False, False, False, False)
            End If
        End While
        Texto = Texto + Linea + vbLf

        'avance de papel
        nLineas = ObtenerLineasAvance()
        For a As Integer = 1 To nLineas
            Texto += vbLf
        Next

        Return Texto
    End Function
End Class
