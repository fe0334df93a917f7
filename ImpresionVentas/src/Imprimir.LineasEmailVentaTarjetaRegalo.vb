' Formats fixed-width ticket lines and prints a gift-card sale receipt. Two helpers pad, truncate
' or wrap text into columns whose widths derive from the ticket's character count. The print
' routine either hands the sale to a document-print path through shared class fields, or builds
' the ticket text and sends it to a printer or shows it on screen.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports ConexionBD
Imports Utilidades
Imports Configuracion
Imports System.Runtime.InteropServices
Imports Redimensionar
Imports ThoughtWorks.QRCode.Codec
Imports FacturacionWS.FacturacionElectronicaSERVICIO
Imports FacturacionElectronicaPV.FacturacionElectronicaDESARROLLO

Partial Public Class Imprimir

#Region "Internal Data"

    ''' <summary>
    ''' Builds a breakdown row: cuota is right-aligned to 26 chars, base to 15, and Tipo is
    ''' left-aligned in numcaracteres minus 12, truncated if longer. With numcaracteres 40, Tipo
    ''' gets 28 columns and the row is 1+28+1+15+1+26+1 = 73 chars when base and cuota fit their
    ''' widths.
    ''' </summary>
    Private Function LineaDesgloseEmail(numcaracteres As Integer, Tipo As String, base As String, cuota As String) As String

        While Len(cuota) < 26
            cuota = " " + cuota
        End While

        While Len(base) < 15
            base = " " + base
        End While

        Dim numCaracteresTipo As Integer = numcaracteres - 12

        If Len(Tipo) < numCaracteresTipo Then
            While Len(Tipo) < numCaracteresTipo
                Tipo = Tipo + " "
            End While
        Else
            Tipo = Mid(Tipo, 1, numCaracteresTipo)
        End If

        Return " " + Tipo + " " + base + " " + cuota + " "

    End Function

    Private Function LineaDetallesEmail(variasLineas As Boolean, numcaracteres As Integer, unidades As String, nombre As String, precioUnit As String, total As String, mostrarPunit As Boolean, Optional cabecera As Boolean = False) As String

        Dim linea As String = ""
        ' The total column is right-aligned to 11 chars, or 8 when numDecimales is 0; units are
        ' left-aligned in 5.
        Dim numCaracteresImporte As Integer = 11
        If numDecimales = 0 Then numCaracteresImporte = 8

        While Len(total) < numCaracteresImporte
            total = " " + total
        End While

        While Len(unidades) < 5
            unidades = unidades + " "
        End While

        If mostrarPunit = False Then
            precioUnit = ""
        Else
            While Len(precioUnit) < 8
                precioUnit = " " + precioUnit + "*"
            End While
        End If

        ' The name column gets whatever width remains. For example, numcaracteres 40, total 11,
        ' units 5 and no unit price leave 24.
        Dim numCaracteresNombre As Integer = numcaracteres - (Len(total) + Len(unidades) + Len(precioUnit))

        variasLineas = True

        ' A name too long for its column is wrapped by CortarTextoLargo to numcaracteres minus the
        ' units width, then split on Chr(13) with "|" removed from each piece. The first piece
        ' follows the units; later pieces start with "|". Price and total close the line after the
        ' last piece.
        If Len(nombre) > numCaracteresNombre Then
            If variasLineas Then
                Dim numCaracteresPrimera As Integer = numcaracteres - Len(unidades)
                Dim resultCortar As String = CortarTextoLargo(numCaracteresPrimera, nombre)
                Dim lineas() As String = resultCortar.Split(Chr(13))
                For i = 0 To lineas.Length - 1

                    Dim desglose As String = lineas(i).Replace("|", "")

                    If i = 0 Then
                        linea = linea & unidades & desglose & vbCrLf

                        ' With a single wrapped piece, price and total go on a following row
                        ' behind a blank, padded name column.
                        If i = lineas.Length - 1 Then
                            desglose = ""
                            While desglose.Length < numCaracteresNombre
                                desglose = desglose + " "
                            End While
                            linea = " " + linea + "|" + desglose + " " + precioUnit + " " + total
                        End If
                    Else
                        ' A later piece still wider than the name column gets its own row, and a
                        ' blank padded column carries price and total if it is the last piece. A
                        ' narrower piece is padded and takes price and total on the same row.
                        If desglose.Length > numCaracteresNombre Then
                            linea = linea + "|" + desglose + vbCrLf

                            If i = lineas.Length - 1 Then
                                desglose = ""
                                While desglose.Length < numCaracteresNombre
                                    desglose = desglose + " "
                                End While
                                linea = " " + linea + "|" + desglose + " " + precioUnit + " " + total
                            End If
                        Else
                            While desglose.Length < numCaracteresNombre
                                desglose = desglose + " "
                            End While
                            linea = " " + linea + "|" + desglose + " " + precioUnit + " " + total
                        End If
                    End If
                Next
            Else
                nombre = Mid(nombre, 1, numCaracteresNombre)
                If cabecera Then
                    'Cabecera de la tabla de desgloses de la cola
                    linea = " I" + Chr(240) + " " + unidades + " I" + Chr(240) + " " + nombre + " I" + Chr(240) +
                        " " + precioUnit + " I" + Chr(240) + " " + total + " I" + Chr(240)
                Else
                    linea = " " + Chr(179) + unidades + Chr(179) + nombre + Chr(179) +
                        " " + precioUnit + " " + Chr(179) + total + " " + Chr(179)
                End If
            End If

        Else
            ' A name that fits is padded to the column width so the separators after it line up.
            While nombre.Length < numCaracteresNombre
                nombre = nombre + " "
            End While

            ' Header rows use "I" plus Chr(240) as column separators, while body rows use
            ' Chr(179).
            If cabecera Then
                'Cabecera de la tabla de desgloses de la cola
                linea = " I" + Chr(240) + " " + unidades + " I" + Chr(240) + " " + nombre + " I" + Chr(240) +
                                " " + precioUnit + " " + " I" + Chr(240) + " " + total + " I" + Chr(240)
            Else
                linea = " " + Chr(179) + unidades + Chr(179) + nombre + Chr(179) +
                    " " + precioUnit + " " + Chr(179) + total + " " + Chr(179)
            End If
        End If

        Return linea

    End Function

    Public Sub ImprimirVentaTarjetaRegalo(impresora As String, numCaracteres As Integer, numTarjetaRegalo As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String)

        Dim tipoImpresion As Integer = ObtenerModoImpresion()
        ' In mode 4, ImprimirTextoVentaTarjetaRegaloPD takes no arguments, so the PD fields are
        ' set first. Entrega and cambio only reach this path.
        If tipoImpresion = 4 Then
            ImpresoraPD = impresora
            numCaracteresPD = numCaracteres
            NumVentaPD = numTarjetaRegalo
            SecuenciaCortePD = secuenciaCorte
            entregaPD = entrega
            cambioPD = cambio
            tablaPD = "TarjetasRegalo"
            ImprimirTextoVentaTarjetaRegaloPD()
            ' The ticket is cut only when a cut sequence was supplied.
            If secuenciaCorte.Length > 0 Then CortarTicket(impresora, secuenciaCorte, "")
        Else

            Dim ticket As String = CrearVentaTarjetaRegalo(numCaracteres, numTarjetaRegalo)

            ' A trailing line feed is added when the printer name contains "epson" in any letter
            ' case, or when a cut sequence will follow.
            If LCase(impresora).Contains("epson") Or secuenciaCorte.Length > 0 Then ticket = ticket & Chr(10)

            ' An empty printer name shows the ticket in a modal on-screen window instead of
            ' printing it.
            If impresora.Length > 0 Then
                imprimirTexto(ticket, impresora, secuenciaCorte, ImpCodBarras(), numTarjetaRegalo)
            Else
                Dim frm As New frmTicketPantalla(ticket)
                frm.ShowDialog()
            End If
        End If

    End Sub


#End Region

End Class
