' Formats receipt text for a sale. One helper pads a breakdown row into fixed columns, another
' reads an item's barcode from the database, and the public method joins a header and a
' details-and-totals section built by other methods of the class, choosing line width and builders
' by ticket kind.
Partial Public Class Imprimir

    ''' <summary>
    ''' Tipo fills numcaracteres minus 22 characters, then base is right-aligned in 10, then a
    ''' space, then Cuota right-aligned in 11. With 40, Tipo is padded or cut to 18, so the row is
    ''' 18+10+1+11 = 40. Only Tipo is cut, so a longer base or Cuota makes the row wider.
    ''' </summary>
    Private Function LineaDesglose(numcaracteres As Integer, Tipo As String, base As String, Cuota As String) As String
        Const numespaciotipo = 22
        Const NumEspacioBase = 10
        Const numespaciocuota = 11
        While Len(Cuota) < numespaciocuota
            Cuota = " " & Cuota
        End While
        While Len(base) < NumEspacioBase
            base = " " & base
        End While
        Dim numespBase = numcaracteres - numespaciotipo
        If Len(Tipo) < numespBase Then
            While Len(Tipo) < numespBase
                Tipo = Tipo + " "
            End While
        Else
            Tipo = Mid(Tipo, 1, numespBase)
        End If

        Return Tipo + base + " " + Cuota
    End Function

    ''' <summary>
    ''' Type "E" reads codbarrasmenu from menus, and any other type reads codbarras from articulos.
    ''' If no row is found or the column is null, the result is an empty string.
    ''' </summary>
    Private Function ObtenerCodBarras(codigo As Int64, tipoitem As String) As String
        Dim SQL As String
        Dim resultado As String = ""
        SQL = ""
        If tipoitem <> "E" = True Then
            SQL = "SELECT codbarras FROM articulos WHERE codarticulo=" & codigo
            Dim dtr As DataTableReader
            dtr = _database.ConsultaBD_DataTableReader(SQL)
            If dtr.Read Then
                resultado = IIf(IsDBNull(dtr("codbarras")), "", dtr("codbarras"))
            End If
        ElseIf tipoitem <> "T" = True Then
            SQL = "SELECT codbarrasmenu FROM menus WHERE codmenu=" & codigo
            Dim dtr As DataTableReader
            dtr = _database.ConsultaBD_DataTableReader(SQL)
            If dtr.Read Then
                resultado = IIf(IsDBNull(dtr("codbarrasmenu")), "", dtr("codbarrasmenu"))
            End If
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Prepara el texto del ticket de la venta indicada: el preticket o el ticket para enviar por correo.
    ''' </summary>
    Public Function ObtenerTextoPreTicket(numVenta As Integer, esPreticket As Boolean, Optional entrega As String = "0", Optional cambio As String = "0,00", Optional valSubtotal As Double = 0, Optional valImpuesto As Double = 0, Optional valrecargo As Double = 0, Optional valdescuento As Double = 0) As String
        Dim numCaracteresLinea As Integer = 40
        Dim ticket As String = ""
        Dim modo As String = "Normal"

        ' Pre-tickets use 40-character lines and the OnOff builders in "PreTicket" mode. Other
        ' tickets use 48-character lines and the email builders in "Normal" mode. Both use the
        ' class's numDecimales.
        If esPreticket Then
            modo = "PreTicket"
            ticket = Me.CrearCabeceraTicketOnOff(numCaracteresLinea, numVenta, numDecimales, modo) & CrearDetallesTotalesTicketOnOff(numCaracteresLinea, numVenta, numDecimales, modo, entrega, cambio)
        Else
            numCaracteresLinea = 48
            ticket = Me.CrearCabeceraTicketOnOffemail(numCaracteresLinea, numVenta, numDecimales, modo) & CrearDetallesTotalesTicketOnOffemail(numCaracteresLinea, numVenta, numDecimales, modo, entrega, cambio)
        End If
        Return ticket
    End Function

End Class
