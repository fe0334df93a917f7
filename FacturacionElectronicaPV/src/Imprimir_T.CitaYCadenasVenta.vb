' Builds fixed-width text tickets for a point of sale and sends them either to a receipt printer
' or to an on-screen preview. The Cadena functions assemble a whole ticket as one string: they
' read company data from the database through cBD, center or align each line to a given character
' width, append the shared header from CabeceraFacturaP and return the text. The Imprimir subs
' take such a string, add trailing line feeds, then route it to ComandoTicketera when a printer
' name is given or to a modal preview form otherwise. ImprimirMuchosToques is shared state that
' changes the separator line of sales tickets.
Partial Public Class Imprimir_T
    ''' <summary>
    ''' Every database query in these methods goes through this connection, so it must be assigned
    ''' before any Cadena function runs.
    ''' </summary>
    Dim cBD As ConexionNet
    ''' <summary>
    ''' Chooses which literal suffix closes the separator line built in CadenaVentaFactPDV.
    ''' </summary>
    Dim ImprimirMuchosToques As Boolean

    ''' <summary>
    ''' Left-pads with non-breaking spaces (ChrW(160)) rather than normal spaces, so the padding is
    ''' not lost to trimming.
    ''' </summary>
    Private Function RellenarIzquierda(texto As String) As String

        Dim sCad As String

        Dim i As Integer

        Dim t As Integer

        sCad = texto

        t = Len(texto)


        ' The loop counts up from the text length to 2, so it runs only for lengths 0 to 2 and
        ' brings them to three characters: "7" becomes two padding characters plus "7". Length 3
        ' or more is returned unchanged.
        For i = t To 2

            sCad = ChrW(160) & sCad

        Next

        Return sCad

    End Function
    Public Sub ImprimirCita(impresora As String, numCaracteres As Integer, numCita As Long, secuenciaCorte As String, puerto As String)

        Dim ticket As String = CadenaCita(numCaracteres, numCita)

        ' Four blank lines move the printed text past the cutter before the cut sequence is sent.
        ticket &= vbCrLf & vbCrLf & vbCrLf & vbCrLf

        ' The name check ignores case because of LCase, so any printer name containing that word
        ' gets one more line feed.
        If (LCase(impresora).Contains("bematech")) Then
            ticket &= vbCrLf
        End If

        ' An empty printer name means nothing is sent to hardware, and the ticket is shown in a
        ' modal preview window instead.
        If (impresora.Length > 0) Then

            ComandoTicketera(ticket, impresora, secuenciaCorte, False, -1L, Nothing)

        Else

            Dim frm As frmTicketPantalla = New frmTicketPantalla(ticket)
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Follows the same feed, printer-check and preview steps as ImprimirCita, but the text comes
    ''' from CadenaFichaTecnica.
    ''' </summary>
    Public Sub ImprimirFichaTecnica(impresora As String, numCaracteres As Integer, numCita As Long, secuenciaCorte As String, puerto As String)

        Dim ticket As String = CadenaFichaTecnica(numCaracteres, numCita)

        ticket &= vbCrLf & vbCrLf & vbCrLf & vbCrLf

        If (LCase(impresora).Contains("bematech")) Then
            ticket &= vbCrLf
        End If

        If (impresora.Length > 0) Then

            ComandoTicketera(ticket, impresora, secuenciaCorte, False, -1L, Nothing)

        Else

            Dim frm As frmTicketPantalla = New frmTicketPantalla(ticket)
            frm.ShowDialog()
        End If

    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        Dim printFont As System.Drawing.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 10)


        e.Graphics.DrawString("", printFont, System.Drawing.Brushes.Black, 0, 0)

    End Sub
    ''' <summary>
    ''' Assembles the top of a sales ticket in this order: centered company names, a blank line,
    ''' four optional contact fields, a separator line and the common header. With textoPlano set,
    ''' every em dash in the result, including those from the header, becomes a hyphen.
    ''' </summary>
    Private Function CadenaVentaFactPDV(ancho As Integer, numCaja As Long, numMesa As Integer, vendedor As Boolean, Optional textoPlano As Boolean = False) As String

        Dim cadena As String = ""

        Dim dt As DataTableReader

        dt = cBD.ConsultaBD_DataTableReader("SELECT nombre FROM Empresa")

        Dim sep As String

        ' Every row of Empresa is printed centered, and rows that are blank after centering are
        ' dropped.
        Do While dt.Read()
            Dim l As String = centrarEnCaracteres(dt("nombre"), ancho)
            If (Trim(l).Length > 0) Then
                cadena &= l & vbCrLf
            End If

        Loop
        dt.Close()

        cadena &= vbCrLf


        ' Each of the four fields is read in its own query and aliased as nombre, so the same
        ' steps work for all of them. Only the first row counts, null values are skipped, and text
        ' that is still blank after SustituirVariables adds no line.
        dt = cBD.ConsultaBD_DataTableReader("SELECT factura AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, numMesa, vendedor, textoPlano, False)
                If (l.Trim.Length > 0) Then
                    cadena &= l & vbCrLf
                End If
            End If

        End If
        dt.Close()


        dt = cBD.ConsultaBD_DataTableReader("SELECT telefono1 AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, numMesa, vendedor, textoPlano, False)
                If (l.Trim.Length > 0) Then
                    cadena &= l & vbCrLf
                End If
            End If
        End If
        dt.Close()

        dt = cBD.ConsultaBD_DataTableReader("SELECT facebook AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, numMesa, vendedor, textoPlano, False)
                If (l.Trim.Length > 0) Then
                    cadena &= l & vbCrLf
                End If
            End If
        End If
        dt.Close()

        dt = cBD.ConsultaBD_DataTableReader("SELECT web AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, numMesa, vendedor, textoPlano, False)
                If (l.Trim.Length > 0) Then
                    cadena &= l & vbCrLf
                End If
            End If
        End If
        dt.Close()


        cadena &= "prestashop.tienda.example"
        sep = "—"

        ' The dashes grow until they fill the width minus the suffix length. With ancho 40 and a
        ' 25-character suffix, the loop stops at 15 dashes, giving a 40-character line. When ancho
        ' is no wider than the suffix, the line keeps its single starting dash.
        If (ImprimirMuchosToques) Then

            While (sep.Length < ancho - "prestashop.tienda.example".Length)
                sep &= "—"
            End While
            sep &= "prestashop.tienda.example"

        Else

            While (sep.Length < ancho - "www.tienda.example".Length)
                sep &= "—"
            End While
            sep &= "www.tienda.example"

        End If
        cadena &= sep & vbCrLf


        cadena &= CabeceraFacturaP(ancho)

        cadena &= vbCrLf

        ' This replacement comes last, so it also reaches the text added by CabeceraFacturaP.
        If (textoPlano) Then
            cadena = cadena.Replace("—", "-")
        End If

        Return cadena

    End Function

    ''' <summary>
    ''' Builds a simplified invoice header: a centered title, the eight configurable lines of
    ''' CabeceraTicket, then the invoice number taken from numCaja and the current date in short
    ''' local format.
    ''' </summary>
    Private Function CadenaCabeceraFactura(ancho As Integer, numCaja As Long, numMesa As Integer) As String

        Dim cadena As String = centrarEnCaracteres("FACTURA SIMPLIFICADA", ancho) & vbCrLf

        Dim dt As DataTableReader

        dt = cBD.ConsultaBD_DataTableReader("SELECT negrita, linea1, linea2, linea3, linea4, linea5, linea6, linea7, linea8 FROM CabeceraTicket")

        If (dt.Read()) Then
            ' A single bold flag from the row applies to all eight lines, and null lines are
            ' passed on as empty strings.
            Dim negrita As Boolean = CBool(dt("negrita"))
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea1")), "", dt("linea1"))), ancho, negrita, HorizontalAlignment.Left)
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea2")), "", dt("linea2"))), ancho, negrita, HorizontalAlignment.Left)
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea3")), "", dt("linea3"))), ancho, negrita, HorizontalAlignment.Left)
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea4")), "", dt("linea4"))), ancho, negrita, HorizontalAlignment.Left)
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea5")), "", dt("linea5"))), ancho, negrita, HorizontalAlignment.Left)
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea6")), "", dt("linea6"))), ancho, negrita, HorizontalAlignment.Left)
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea7")), "", dt("linea7"))), ancho, negrita, HorizontalAlignment.Left)
            cadena &= AlinearTexto(CStr(IIf(IsDBNull(dt("linea8")), "", dt("linea8"))), ancho, negrita, HorizontalAlignment.Left)
        End If
        dt.Close()

        cadena &= "prestashop.tienda.example"

        cadena = cadena & AlinearTexto("Factura Nº " & CStr(numCaja), ancho, True, HorizontalAlignment.Left) & "Fecha: " & AlinearTexto(Now.ToShortDateString(), ancho, True, HorizontalAlignment.Left)

        cadena &= "prestashop.tienda.example"

        cadena &= "------------------------------------------------"

        cadena = cadena & CabeceraFacturaP(ancho) & vbCrLf

        Return cadena

    End Function

    ''' <summary>
    ''' Follows the company and contact layout of CadenaVentaFactPDV under a centered "TICKET"
    ''' title, then adds the reservation date, time and client before the common header.
    ''' </summary>
    Private Function CadenaTicketReserva(ancho As Integer, numCaja As Long, fecha As Date, hora As String, cliente As String) As String

        Dim cadena As String = centrarEnCaracteres("TICKET", ancho) & vbCrLf

        Dim dt As DataTableReader

        dt = cBD.ConsultaBD_DataTableReader("SELECT nombre FROM Empresa")

        While (dt.Read())
            Dim l As String = centrarEnCaracteres(dt("nombre"), ancho)
            If (Trim(l).Length > 0) Then
                cadena = cadena & l & vbCrLf
            End If
        End While
        dt.Close()

        cadena &= vbCrLf

        dt = cBD.ConsultaBD_DataTableReader("SELECT factura AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                ' The fields are expanded with a fixed table value of 2 and all flags off, so the
                ' result does not depend on any caller's settings.
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, 2, False, False, False)
                If (l.Trim.Length > 0) Then
                    cadena = cadena & l & vbCrLf
                End If
            End If
        End If
        dt.Close()

        dt = cBD.ConsultaBD_DataTableReader("SELECT telefono1 AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, 2, False, False, False)
                If (l.Trim.Length > 0) Then
                    cadena = cadena & l & vbCrLf
                End If
            End If
        End If
        dt.Close()

        dt = cBD.ConsultaBD_DataTableReader("SELECT facebook AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, 2, False, False, False)
                If (l.Trim.Length > 0) Then
                    cadena = cadena & l & vbCrLf
                End If
            End If
        End If
        dt.Close()

        dt = cBD.ConsultaBD_DataTableReader("SELECT web AS nombre FROM EmpresaExtendida")

        If (dt.Read()) Then
            If (Not IsDBNull(dt("nombre"))) Then
                Dim l As String = SustituirVariables(dt("nombre"), numCaja, 2, False, False, False)
                If (l.Trim.Length > 0) Then
                    cadena = cadena & l & vbCrLf
                End If
            End If
        End If
        dt.Close()

        ' The date follows the short date format of the current culture, while hora is printed
        ' exactly as passed in.
        cadena = cadena & "Fecha: " & fecha.ToShortDateString() & vbCrLf
        cadena = cadena & "Hora: " & hora & vbCrLf
        cadena = cadena & "Cliente: " & cliente & vbCrLf

        cadena &= "prestashop.tienda.example"

        cadena = cadena & CabeceraFacturaP(ancho) & vbCrLf

        Return cadena

    End Function

End Class
