' Prints garment check-in tickets, either as a raw command string sent straight to a ticket
' printer or as a page drawn through a PrintDocument. The public ImpresionRopero and
' ImpresionResguardo read the print mode and the cut sequence. They then either build the raw
' string, or copy their arguments into the shared e* fields and call a private method that starts
' a PrintDocument. That document's PrintPage handler draws the ticket only from those fields, so
' the fields must be assigned before Print runs. In both modes the cut sequence is sent on its own
' after the ticket.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_R
    ''' <summary>
    ''' Target printer for the PrintDocument path; when it is empty, the print methods show a
    ''' message instead of printing.
    ''' </summary>
    Private eNombreImpresora As String
    Private eConcepto As String
    Private ePrendas As String
    ''' <summary>
    ''' Line width in characters, used for the asterisk lines. Each PrintPage handler subtracts from
    ''' it, so the entry points reassign it before every print.
    ''' </summary>
    Private eNumCaract As Integer
    ''' <summary>
    ''' Cut sequence read at the start of each entry point; when it is empty, no cut is sent and no
    ''' trailing rows are drawn.
    ''' </summary>
    Private eSecuenciaCorte As String
    ''' <summary>
    ''' Source of the establishment name, read from the first row of the Ventas query on every
    ''' ticket.
    ''' </summary>
    Private eConexion As ConexionNet
    ''' <summary>
    ''' Holds the font family name returned by obtenerNombreFuente, not a size.
    ''' </summary>
    Private tamañoFuente As String
    Private fuenteTamañoLetra As Single
    Private fuenteTamañoTitulo As Single
    ''' <summary>
    ''' Reads eNombreImpresora, eConcepto, eNumCaract and eSecuenciaCorte without setting them, so
    ''' the caller must assign them first.
    ''' </summary>
    Public Sub ImprimirEntradaPD()

        If (eNombreImpresora.Length > 0) Then
            If Not LCase(eNombreImpresora).Contains("USB") Then
                Dim doc_PrintPayment As New Printing.PrintDocument()
                doc_PrintPayment.PrinterSettings.PrinterName = eNombreImpresora
                ' StandardPrintController prints without the progress dialog that PrintDocument
                ' shows by default.
                doc_PrintPayment.PrintController = New StandardPrintController

                Dim pkDefaultSize As New PaperSource
                pkDefaultSize.SourceName = "TamañoFacturaDefault"
                pkDefaultSize.RawKind = 276
                doc_PrintPayment.DefaultPageSettings.PaperSource = pkDefaultSize


                AddHandler doc_PrintPayment.PrintPage, AddressOf doc_PrintPayment_PrintPageDepo

                ' Print raises PrintPage synchronously, so the document can be disposed as soon as
                ' it returns.
                doc_PrintPayment.Print()
                doc_PrintPayment.Dispose()


            End If
        Else
            MsgBox("Por favor verifique ya que no a seleccionado una impresora disponible", MsgBoxStyle.Information)
            Exit Sub
        End If




    End Sub
    ''' <summary>
    ''' Draws the ticket headed by eConcepto, using the font settings and the establishment name,
    ''' each fetched fresh on every page.
    ''' </summary>
    Private Sub doc_PrintPayment_PrintPageDepo(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        'Declaramos una variable que almacenará la posición en la que se escribe 
        tamañoFuente = obtenerNombreFuente()
        ' Body text is fixed at 16 (160 / 10). The title size is the configured value divided by
        ' 10, so a stored 85 becomes 8.5.
        fuenteTamañoLetra = 160
        fuenteTamañoLetra /= 10
        fuenteTamañoLetra = Convert.ToSingle(fuenteTamañoLetra)
        fuenteTamañoTitulo = Convert.ToSingle(obtenerTamañoFuente())
        fuenteTamañoTitulo /= 10
        fuenteTamañoTitulo = Convert.ToSingle(fuenteTamañoTitulo)

        Dim alturaPos As Single = 0
        Dim altura As Single = 0
        'Declaramos e inicializamos nuestro tipo de letra a emplear 
        Dim fuente As New Font(tamañoFuente, fuenteTamañoLetra)
        Dim fuenteNormal As New Font(tamañoFuente, fuenteTamañoTitulo)
        Dim fuenteBold As New Font(tamañoFuente, fuenteTamañoLetra, FontStyle.Bold)
        Dim fuenteTitulo As New Font(tamañoFuente, fuenteTamañoTitulo, FontStyle.Bold)
        'Alineamos el texto centrado
        Dim formato As New StringFormat
        formato.Alignment = StringAlignment.Center

        Dim Separador As Integer = 10
        ' Line spacing grows with the title size. With a title size of 8.5 the spacing is 14, and
        ' with 7 or below it is 10.
        If fuenteTamañoTitulo <= 7 Then
            Separador = 10
        ElseIf fuenteTamañoTitulo > 7 And fuenteTamañoTitulo <= 8 Then
            Separador = 12
        ElseIf fuenteTamañoTitulo > 8 And fuenteTamañoTitulo <= 9 Then
            Separador = 14
        ElseIf fuenteTamañoTitulo > 9 Then
            Separador = 15
        End If

        ' The width is trimmed by 1 for Lucida Console and by 3 for other fonts. Because this
        ' changes the field, printing again without reassigning it trims it again.
        If tamañoFuente = "Lucida Console" Then
            eNumCaract -= 1
        Else
            eNumCaract -= 3
        End If


        Dim impTexto As String = ""
        Dim impTextoLib As String = ""
        Dim drr As DataTableReader
        Dim fnombre As String = ""
        ' Only the first row is read. A DBNull name, or no row at all, leaves the name empty.
        drr = eConexion.ConsultaBD_DataTableReader("select Nombre, Moneda from Ventas")
        If drr.Read Then
            fnombre = IIf(IsDBNull(drr.Item("Nombre")) = True, "", drr.Item("Nombre"))
        End If
        impTexto = eConcepto

        ' altura is the y coordinate and alturaPos the x coordinate, which stays 0. With spacing
        ' 14 the heading lands at y 30, the asterisks at 60, the name at 90 and the date at 132.
        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)

        impTexto = lineaAsteriscos(eNumCaract)
        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)
        impTexto = CentrarCadena(fnombre)
        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)
        altura += Separador
        altura += Separador
        impTexto = "Fecha:" & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString
        altura += Separador
        e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Black, alturaPos, altura)

        altura += Separador
        impTexto = "Cliente:" & eConcepto
        altura += Separador
        e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Black, alturaPos, altura)

        impTexto = "Prenda Arreglo"
        altura += Separador
        e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Black, alturaPos, altura)


        impTexto = lineaAsteriscos(eNumCaract)

        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)

        ' When a cut will follow, five more rows are added at spacing height, blanks with a final
        ' dash. This lengthens the page below the content before the cut is sent.
        If eSecuenciaCorte.Length > 0 Then
            For i As Integer = 1 To 5
                altura += Separador
                If i = 5 Then impTexto = "-" Else impTexto = " "
                e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Yellow, alturaPos, altura)

            Next

        End If
        alturaPos = 0
        ' Only the fonts and StringFormat created here are disposed; the Graphics belongs to the
        ' print system.
        fuente.Dispose()
        fuenteNormal.Dispose()
        fuenteBold.Dispose()
        fuenteTitulo.Dispose()
        formato.Dispose()

    End Sub
    ''' <summary>
    ''' Prints the "ROPERO" receipt. When the Ecuador design is enabled, neither branch runs and
    ''' nothing is printed.
    ''' </summary>
    Public Sub ImpresionRopero(ByVal numCaracteres As Integer, impticket As String, Concepto As String)
        Dim modoImpresion As Integer = ObtenerModoImpresion(impticket)
        Dim usarDisenioEcuador As Boolean = ObtenerDiseñoEcuador()
        Dim cadComandos As String
        '---------------------------------CONSULTA DISEÑO DE COMANDOS-------------------------------------------------
        eSecuenciaCorte = obtenerSecuenciaCorte(2)
        If usarDisenioEcuador = False Then
            If modoImpresion = 1 Then
                cadComandos = cadenaComandosR(numCaracteres, impticket, Concepto)
                ' These hex codes are appended after the body, before the string goes to the
                ' printer in one call.
                cadComandos &= "1B4064"
                RawPrinterHelper.SendStringToPrinter(impticket, cadComandos)
                If eSecuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, eSecuenciaCorte, "")
                End If
            Else

                ' These fields must be set before ImprimirEntradaR, since its PrintPage handler
                ' reads them rather than taking parameters.
                eConcepto = Concepto
                eNombreImpresora = impticket
                eNumCaract = numCaracteres
                ImprimirEntradaR()
                If eSecuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, eSecuenciaCorte, "")
                End If
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Same PrintDocument setup as ImprimirEntradaPD, but wired to doc_PrintPaymentR.
    ''' </summary>
    Private Sub ImprimirEntradaR()


        If (eNombreImpresora.Length > 0) Then
            If Not LCase(eNombreImpresora).Contains("USB") Then
                Dim doc_PrintPayment As New Printing.PrintDocument()
                doc_PrintPayment.PrinterSettings.PrinterName = eNombreImpresora
                doc_PrintPayment.PrintController = New StandardPrintController

                Dim pkDefaultSize As New PaperSource
                pkDefaultSize.SourceName = "TamañoFacturaDefault"
                pkDefaultSize.RawKind = 276
                doc_PrintPayment.DefaultPageSettings.PaperSource = pkDefaultSize


                AddHandler doc_PrintPayment.PrintPage, AddressOf doc_PrintPaymentR

                doc_PrintPayment.Print()
                doc_PrintPayment.Dispose()


            End If
        Else

            MsgBox("Por favor verifique ya que no a seleccionado una impresora disponible", MsgBoxStyle.Information)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same layout rules as doc_PrintPayment_PrintPageDepo, but with a fixed "ROPERO" heading and
    ''' an extra "RESGUARDO DE PRENDA" row before the client. With spacing 10 the rows fall at y 26,
    ''' 52, 78, 108 (date), 128, 138, 148 and 174.
    ''' </summary>
    Private Sub doc_PrintPaymentR(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        tamañoFuente = obtenerNombreFuente()
        fuenteTamañoLetra = 160
        fuenteTamañoLetra /= 10
        fuenteTamañoLetra = Convert.ToSingle(fuenteTamañoLetra)
        fuenteTamañoTitulo = Convert.ToSingle(obtenerTamañoFuente())
        fuenteTamañoTitulo /= 10
        fuenteTamañoTitulo = Convert.ToSingle(fuenteTamañoTitulo)

        Dim alturaPos As Single = 0
        Dim altura As Single = 0
        'Declaramos e inicializamos nuestro tipo de letra a emplear 
        Dim fuente As New Font(tamañoFuente, fuenteTamañoLetra)
        Dim fuenteNormal As New Font(tamañoFuente, fuenteTamañoTitulo)
        Dim fuenteBold As New Font(tamañoFuente, fuenteTamañoLetra, FontStyle.Bold)
        Dim fuenteTitulo As New Font(tamañoFuente, fuenteTamañoTitulo, FontStyle.Bold)
        'Alineamos el texto centrado
        Dim formato As New StringFormat
        formato.Alignment = StringAlignment.Center

        Dim Separador As Integer = 10
        If fuenteTamañoTitulo <= 7 Then
            Separador = 10
        ElseIf fuenteTamañoTitulo > 7 And fuenteTamañoTitulo <= 8 Then
            Separador = 12
        ElseIf fuenteTamañoTitulo > 8 And fuenteTamañoTitulo <= 9 Then
            Separador = 14
        ElseIf fuenteTamañoTitulo > 9 Then
            Separador = 15
        End If

        ' As in the other handler, the shared width field is reduced by 1 or 3 each time a page is
        ' drawn.
        If tamañoFuente = "Lucida Console" Then
            eNumCaract -= 1
        Else
            eNumCaract -= 3
        End If


        Dim impTexto As String = ""
        Dim impTextoLib As String = ""
        Dim drr As DataTableReader
        Dim fnombre As String = ""
        drr = eConexion.ConsultaBD_DataTableReader("select Nombre, Moneda from Ventas")
        If drr.Read Then
            fnombre = IIf(IsDBNull(drr.Item("Nombre")) = True, "", drr.Item("Nombre"))
        End If
        impTexto = "ROPERO"

        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)

        impTexto = lineaAsteriscos(eNumCaract)
        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)
        ' The name is centred here, whereas the raw-command version left-aligns it to
        ' numCaracteres.
        impTexto = CentrarCadena(fnombre)
        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)
        altura += Separador
        altura += Separador
        impTexto = "Fecha:" & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString
        altura += Separador
        e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Black, alturaPos, altura)
        altura += Separador
        impTexto = "RESGUARDO DE PRENDA"
        altura += Separador
        e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Black, alturaPos, altura)

        impTexto = "Cliente:" & eConcepto
        altura += Separador
        e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Black, alturaPos, altura)

        impTexto = "Prenda Arreglo"
        altura += Separador
        e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Black, alturaPos, altura)


        impTexto = lineaAsteriscos(eNumCaract)

        altura += fuenteTamañoLetra + Separador
        e.Graphics.DrawString(impTexto, fuenteBold, Brushes.Black, alturaPos, altura)

        If eSecuenciaCorte.Length > 0 Then
            For i As Integer = 1 To 5
                altura += Separador
                If i = 5 Then impTexto = "-" Else impTexto = " "
                e.Graphics.DrawString(impTexto, fuenteNormal, Brushes.Yellow, alturaPos, altura)

            Next

        End If
        alturaPos = 0
        fuente.Dispose()
        fuenteNormal.Dispose()
        fuenteBold.Dispose()
        fuenteTitulo.Dispose()
        formato.Dispose()


    End Sub
    ''' <summary>
    ''' Builds the raw-mode body as one string that mixes hex command codes with plain text. Its
    ''' width comes from numCaracteres, not from eNumCaract, so it is not affected by the handlers'
    ''' trimming.
    ''' </summary>
    Private Function cadenaComandosR(ByVal numCaracteres As Integer, impticket As String, Concepto As String) As String
        Dim comandos As String = ""
        Dim comandosAux As String = ""

        '---------------------------------CONSULTA NOMBRE ESTABLECIMIENTO---------------------------------------------
        Dim drr As DataTableReader
        Dim fnombre As String = ""
        drr = eConexion.ConsultaBD_DataTableReader("select Nombre, Moneda from Ventas")
        If drr.Read Then
            fnombre = IIf(IsDBNull(drr.Item("Nombre")) = True, "", drr.Item("Nombre"))
        End If
        ' Fixed command codes come before any text on the ticket.
        comandos = "1B216114000A1B216111"
        ' Only segments followed by "0A" end with that code. The single spaces, "RESGUARDO DE
        ' PRENDA" and "Prenda Arreglo" are concatenated without one.
        comandos &= lineaAsteriscos(numCaracteres) & "0A"
        comandos &= AlinearCadena(fnombre, numCaracteres, False, HorizontalAlignment.Left) & "0A"
        comandos &= " "
        comandos &= " "
        comandos &= "Fecha:" & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString & "0A"
        comandos &= " "
        comandos &= "RESGUARDO DE PRENDA"
        comandos &= " "
        comandos &= "Cliente:" & Concepto & "0A"
        comandos &= "Prenda Arreglo"
        comandos &= lineaAsteriscos(numCaracteres) & "0A"
        comandos &= " "
        comandos &= " "
        Return comandos
    End Function
    ''' <summary>
    ''' Same flow as ImpresionRopero, but the garment list goes either to cadenaComandosRopa or into
    ''' ePrendas for the PrintDocument path.
    ''' </summary>
    Public Sub ImpresionResguardo(numCaracteres As Integer, impticket As String, Concepto As String, prendas As String)
        Dim modoImpresion As Integer = ObtenerModoImpresion(impticket)
        Dim usarDisenioEcuador As Boolean = ObtenerDiseñoEcuador()
        Dim cadComandos As String
        '---------------------------------CONSULTA DISEÑO DE COMANDOS-------------------------------------------------
        eSecuenciaCorte = obtenerSecuenciaCorte(2)
        If usarDisenioEcuador = False Then
            If modoImpresion = 1 Then
                cadComandos = cadenaComandosRopa(numCaracteres, impticket, Concepto, prendas)
                cadComandos &= "1B4064"

                RawPrinterHelper.SendStringToPrinter(impticket, cadComandos)
                If eSecuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, eSecuenciaCorte, "")
                End If
            Else

                ' ePrendas is set here only, just before imprimiEntradaRopa, whose page handler is
                ' the one wired to it.
                ePrendas = prendas
                eConcepto = Concepto
                eNombreImpresora = impticket
                eNumCaract = numCaracteres
                imprimiEntradaRopa()
                If eSecuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, eSecuenciaCorte, "")
                End If
            End If
        Else
        End If

    End Sub
    ''' <summary>
    ''' Same PrintDocument setup as ImprimirEntradaR, but wired to doc_PrintPaymentRopaOK.
    ''' </summary>
    Private Sub imprimiEntradaRopa()


        If (eNombreImpresora.Length > 0) Then
            If Not LCase(eNombreImpresora).Contains("USB") Then
                Dim doc_PrintPayment As New Printing.PrintDocument()
                doc_PrintPayment.PrinterSettings.PrinterName = eNombreImpresora
                doc_PrintPayment.PrintController = New StandardPrintController

                Dim pkDefaultSize As New PaperSource
                pkDefaultSize.SourceName = "TamañoFacturaDefault"
                pkDefaultSize.RawKind = 276
                doc_PrintPayment.DefaultPageSettings.PaperSource = pkDefaultSize


                AddHandler doc_PrintPayment.PrintPage, AddressOf doc_PrintPaymentRopaOK

                doc_PrintPayment.Print()
                doc_PrintPayment.Dispose()


            End If
        Else
            MsgBox("Por favor verifique ya que no a seleccionado una impresora disponible", MsgBoxStyle.Information)
            Exit Sub
        End If


    End Sub

End Class
