' Prints a gift-card ticket on a receipt printer, either by drawing it page by page with GDI+ or
' by sending a text body to the ticket printer. The public ImprimirTarjetaRegalo picks the path
' from ObtenerModoImpresion. In mode 3 it copies the printer, line width, card number and cut
' sequence into the class fields. It then calls the parameterless overload, which builds a
' PrintDocument whose PrintPage handler is the (sender, e) overload. That handler lays out every
' row by moving posY down the page and drawing each string centred on posX. After the drawn ticket
' prints, a non-empty cut sequence is sent to the printer separately.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Card number as text; set by the public method and read by the page handler, both for the
    ''' price row and for the large encoded line near the bottom.
    ''' </summary>
    Private numTarjetaRegalo As String
    Private impresoraTicket As String
    ''' <summary>
    ''' Characters per ticket line, used to wrap the footer; the page handler also lowers it, and
    ''' because it is a field the lowered value stays until the public method assigns it again.
    ''' </summary>
    Private numCaracteresTicket As Integer
    Private saldoTarjeta As String
    Private usuario As String
    Private validezTarjeta As String
    Private textoFrontal As String
    Private simboloMoneda As String
    Private secuenciaCorte As String

    ''' <summary>
    ''' PrintPage handler: reads font settings and the business header from the database, then draws
    ''' each row top to bottom, so every block depends on the posY left by the block above it.
    ''' </summary>
    Private Sub ImprimirTarjetaRegalo(sender As Object, e As PrintPageEventArgs)
        Dim posX As Single = 0
        Dim posY As Single = 0

        'Default values

        Dim letra As String = "Enviatis"
        Dim tamañoLetra As Single = 9.2F
        Dim factor As Single = 7.2
        letra = ObtenerFuente()
        ' The configured size and factor are divided by ten, so a stored value of 92 gives a 9.2
        ' point font.
        tamañoLetra = CSng(ObtenerTamanoLetra())
        tamañoLetra /= 10
        tamañoLetra = CSng(tamañoLetra)

        factor = CSng(ObtenerFactorLetra())
        factor /= 10
        factor = CSng(factor)

        ' Only bajarLinea and LetraNegrita are drawn with below; all four fonts are disposed at
        ' the end of the method.
        Dim LetraNormal As New Font(letra, tamañoLetra)
        Dim bajarLinea As New Font(letra, factor)
        Dim LetraNegrita As New Font(letra, tamañoLetra, FontStyle.Bold)
        Dim bajarLineaNegrita As New Font(letra, factor, FontStyle.Bold)

        Dim objetoFormatoTexto As New StringFormat()
        objetoFormatoTexto.Alignment = StringAlignment.Center


        ' Alto is the line step used for most rows and grows with the small font's size: a factor
        ' of 8.5 falls in the (8, 9] band and gives 14.
        Dim Alto As Integer = 10
        If factor <= 7 Then
            Alto = 10
        ElseIf factor > 7 And factor <= 8 Then
            Alto = 12
        ElseIf factor > 8 And factor <= 9 Then
            Alto = 14
        ElseIf factor > 9 Then
            Alto = 15
        End If

        ' Courier New removes one character from the usable width and any other font removes
        ' three, as a margin for wider glyphs.
        If letra = "Courier New" Then
            numCaracteresTicket -= 1
        Else
            numCaracteresTicket -= 3
        End If


        Dim Texto As String = ""
        Dim AuxTexto As String = ""
        Dim readerAux As DataTableReader


        ' Only the first row of TBEMPRESAS is read, and a null alias becomes an empty string.
        readerAux = conn.ConsultaBD_DataTableReader("SELECT vc_alias from TBEMPRESAS")
        If readerAux.Read Then
            Texto = IIf(IsDBNull(readerAux("vc_alias")), "", readerAux("vc_alias"))
        End If
        readerAux.Close()

        ' Only the first localization row is used; each column maps DBNull to "", has its accents
        ' removed, and is skipped when empty, so missing fields leave no blank gap.
        readerAux = conn.ConsultaBD_DataTableReader("SELECT * FROM dbo.tbLocalizacionEmpresa")
        Dim valorNegrita As Boolean
        Dim AuxTotal As String
        Dim Aux2 As String
        Dim textoPie As String
        Dim i As Integer

        If readerAux.Read Then
            valorNegrita = readerAux("b_DireccionNegrita")
            ' posX is half the printable width, and with Center alignment each string is centred
            ' on that x position.
            posX = e.PageSettings.PrintableArea.Width / 2

            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_Nombre")), "", readerAux("vc_Nombre")))
            If AuxTexto <> "" Then
                ' Name and owner rows step by font size plus 10 rather than Alto, so the header's
                ' first lines are spaced more widely than the address lines.
                posY += tamañoLetra + 10.0
                e.Graphics.DrawString(AuxTexto, LetraNegrita, Brushes.Black, posX, posY, objetoFormatoTexto)
            End If

            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_Titular")), "", readerAux("vc_Titular")))
            If AuxTexto <> "" Then
                posY += tamañoLetra + 10.0
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
            End If

            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_Direccion")), "", readerAux("vc_Direccion")))
            If AuxTexto <> "" Then
                posY += Alto

                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
            End If
            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_Pais")), "", readerAux("vc_Pais")))
            If AuxTexto <> "" Then
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

            End If
            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_Idioma")), "", readerAux("vc_Idioma")))
            If AuxTexto <> "" Then
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

            End If

            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_CP")), "", readerAux("vc_CP")))
            If AuxTexto <> "" Then
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

            End If
            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_Tlf")), "", readerAux("vc_Tlf")))
            If AuxTexto <> "" Then
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

            End If
            AuxTexto = EliminarTildes(IIf(IsDBNull(readerAux("vc_Otros")), "", readerAux("vc_Otros")))
            If AuxTexto <> "" Then
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

            End If

        End If
        readerAux.Close()

        AuxTexto = ""
        ' Drawing an empty string here only advances posY, leaving a blank row between the header
        ' and the card details.
        posY += Alto
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)


        ' Numero de tarjeta regalo
        AuxTexto = EliminarTildes("Tarjeta regalo: ")
        posY += Alto
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

        ' ENVIADO POR
        AuxTotal = "ENVIADO POR"
        AuxTexto = EliminarTildes(AuxTotal)
        posY += Alto
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

        ' ENVIADO A
        AuxTexto = EliminarTildes("ENVIADO A")
        posY += Alto
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

        'determinar tamaño de subrayado
        Aux2 = usuario
        ' AuxTotal is "ENVIADO POR", 11 characters, so Cadena receives the user text and a length
        ' of 9.
        Aux2 = Cadena(Aux2, AuxTotal.Length - 2)

        ' The two strings below share the same posY, so they print over each other on one row.
        posY += Alto
        'Primera fila
        AuxTexto = EliminarTildes("ENVIADO A")
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
        'Segunda fila
        AuxTexto = EliminarTildes(Aux2)
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

        AuxTexto = EliminarTildes("ENVIADO A")
        posY += Alto
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

        AuxTexto = EliminarTildes(AuxTotal)
        posY += Alto
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

        ' The price row shows numTarjetaRegalo, the card number held in that field.
        AuxTexto = EliminarTildes("PRECIO: " & numTarjetaRegalo)
        posY += Alto
        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)

        'Texto del pie del ticket
        textoPie = ObtenerTextoPie()
        ' An empty configured footer makes the code fall back to tbConfiguracionTicket, and if
        ' that is empty too, to a fixed thank-you text.
        If textoPie.Length = 0 Then
            Dim textoConsulta As String = ""
            Dim readerPie As DataTableReader = conn.ConsultaBD_DataTableReader("SELECT vc_TextoPie FROM tbConfiguracionTicket")
            If readerPie.Read AndAlso Not IsDBNull(readerPie("vc_TextoPie")) Then
                textoConsulta = CStr(readerPie("vc_TextoPie"))
            End If
            readerPie.Close()
            Dim posicion As Integer = 1
            If textoConsulta = "" Then
                textoConsulta = "¡GRACIAS POR TU COMPRA!"
            End If
            'Recorremos el texto para mostrarlo en varias lineas
            If textoConsulta.Length > numCaracteresTicket Then
                AuxTexto = Mid(textoConsulta, posicion, numCaracteresTicket)
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
                posicion = numCaracteresTicket + 1
                ' The width check stops the loop when the width is zero or negative, which could
                ' otherwise keep posicion from moving forward.
                While posicion <= textoConsulta.Length AndAlso numCaracteresTicket > 0
                    If textoConsulta.Substring(posicion - 1).Length > numCaracteresTicket Then
                        AuxTexto = Mid(textoConsulta, posicion, numCaracteresTicket)
                        posY += Alto
                        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
                        posicion = posicion + numCaracteresTicket
                    Else
                        AuxTexto = textoConsulta.Substring(posicion - 1)
                        posY += Alto
                        e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
                        posicion = textoConsulta.Length + 1
                    End If
                End While
            Else
                AuxTexto = textoConsulta
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
            End If
        Else
            ' A configured footer is formatted to the line width and drawn as one block. posY then
            ' moves down once per carriage-return piece, so the rows after it clear the whole
            ' block.
            Dim textoFormateado As String = FormatearTextoTicket(numCaracteresTicket, textoPie)
            AuxTexto = EliminarTildes(textoFormateado)
            If AuxTexto.Length > 0 Then
                posX = e.PageSettings.PrintableArea.Width / 2
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
                Dim lineas() As String = textoFormateado.Split(CChar(vbCr))
                For Each linea As String In lineas
                    posY += Alto
                Next
            End If
        End If

        AuxTexto &= ""

        ' The validity block is printed only when validezTarjeta is not empty; the issue date is
        ' always today's date in short format.
        If validezTarjeta.Length > 0 Then
            AuxTexto = "TARJETA VALIDA"
            posY += Alto
            e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
            AuxTexto = "Emitida el " & DateTime.Now.ToShortDateString() & " - " & validezTarjeta & ""
            posY += Alto
            e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
        End If

        If saldoTarjeta.Length > 0 Then
            ' The balance rows appear only when the text converts to a number greater than zero; a
            ' balance of 0 prints nothing.
            If CDbl(saldoTarjeta) > 0 Then
                AuxTexto = "SALDO DE LA TARJETA"
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
                AuxTexto = "Saldo: " & saldoTarjeta & "" & simboloMoneda
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
                AuxTexto = ""
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY, objetoFormatoTexto)
            End If
        End If

        Dim privateFonts As New Drawing.Text.PrivateFontCollection()
        ' The stencil font is loaded from a file in the application's startup folder, and only the
        ' first family in the collection is used.
        privateFonts.AddFontFile(Application.StartupPath() & "/stencilly.ttf")
        Dim objFontFamilyFrontal As FontFamily = privateFonts.Families(0)
        Dim objPrintFontFrontal As New Font(objFontFamilyFrontal, 35)
        Dim objStringFormatFrontal As New StringFormat()
        objStringFormatFrontal.Alignment = StringAlignment.Center
        posX = e.PageSettings.PrintableArea.Width / 2
        posY += 30
        ' The card number is turned into text by CriptarTexto and drawn at 35 points with an "L"
        ' on each side, 30 units below the last row.
        textoFrontal = CriptarTexto(numTarjetaRegalo)
        e.Graphics.DrawString("L" & textoFrontal & "L", objPrintFontFrontal, Brushes.Black, posX, posY, objStringFormatFrontal)
        objPrintFontFrontal.Dispose()
        privateFonts.Dispose()

        ' Three blank steps and then a separator. These rows are drawn with no StringFormat, so
        ' the text starts at posX instead of being centred on it.
        For i = 1 To 4
            If i = 4 Then
                AuxTexto = "==============="
            Else
                AuxTexto = ""
            End If
            posY += Alto
            e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY)
        Next

        Dim n As Integer = NumLongitudLinea()
        For num As Integer = 1 To n
            AuxTexto &= ""
        Next

        'para los saltos que da el corta papel
        If secuenciaCorte.Length > 0 Then
            ' With a cut sequence, six blank steps and a separator add extra paper below the
            ' content before the separate cut command runs.
            For i = 1 To 7
                If i = 7 Then
                    AuxTexto = "==============="
                Else
                    AuxTexto = ""
                End If
                posY += Alto
                e.Graphics.DrawString(AuxTexto, bajarLinea, Brushes.Black, posX, posY)
            Next
        End If
        LetraNormal.Dispose()
        bajarLinea.Dispose()
        LetraNegrita.Dispose()
        bajarLineaNegrita.Dispose()
    End Sub

    ''' <summary>
    ''' Print mode 3 draws the ticket with GDI+; any other mode builds a plain-text body and hands
    ''' it to ImprimirTicket, or shows it in a window when no printer name is given.
    ''' </summary>
    Public Sub ImprimirTarjetaRegalo(impresora As String, numCaracteres As Integer, numTarjetaRegalo As Long, secuenciaCorte As String, puerto As String)
        Dim esWindows10 = Principal.WindowsVersionIgualWindows10(conn)
        Dim modoImpresion As Integer = ObtenerModoImpresion()

        If (modoImpresion = 3) Then
            impresoraTicket = impresora
            numCaracteresTicket = numCaracteres
            ' The fields must be set before the parameterless overload runs, because the page
            ' handler reads them rather than taking parameters.
            Me.numTarjetaRegalo = CStr(numTarjetaRegalo)
            'Pasar a variable global..
            Me.secuenciaCorte = secuenciaCorte
            ImprimirTarjetaRegalo()

            ' The cut is sent only after Print returns, so it follows the drawn page.
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        Else
            Dim textoTicket As String = GenerarCuerpoTicket(numCaracteres, numTarjetaRegalo)
            ' For the PDF printer or when a cut follows, an extra line break is added to the end
            ' of the text body.
            If LCase(impresora).Contains("microsoft print to pdf") Or secuenciaCorte.Length > 0 Then
                textoTicket &= vbNewLine
            End If
            If impresora.Length > 0 Then
                Me.ImprimirTicket(textoTicket, impresora, secuenciaCorte, False, numTarjetaRegalo, Nothing)
            Else
                Dim frmTicket As New frmTicketPantalla(textoTicket)
                frmTicket.ShowDialog()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs impresoraTicket to be set. A printer whose name contains "microsoft print to pdf" is
    ''' skipped with no message, while an empty name shows an information box.
    ''' </summary>
    Private Sub ImprimirTarjetaRegalo()
        If impresoraTicket.Length > 0 Then
            If Not LCase(impresoraTicket).Contains("microsoft print to pdf") Then
                Dim objPrintDoc As New PrintDocument()
                objPrintDoc.PrinterSettings.PrinterName = impresoraTicket

                ' StandardPrintController sends the pages straight to the printer without the
                ' status dialog that the default print controller shows.
                objPrintDoc.PrintController = New StandardPrintController()

                Dim pk As New PaperSource()
                pk.SourceName = "bandejas"

                pk.RawKind = 276
                objPrintDoc.DefaultPageSettings.PaperSource = pk

                ' AddressOf resolves to the (sender, e) overload because its signature matches
                ' PrintPageEventHandler; only one page is printed because HasMorePages is never
                ' set.
                AddHandler objPrintDoc.PrintPage, AddressOf ImprimirTarjetaRegalo

                objPrintDoc.Print()
            End If
        Else
            MsgBox("No hay impresora seleccionada.", MsgBoxStyle.Information)
        End If
    End Sub

End Class
