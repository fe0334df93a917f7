' Builds the text of point-of-sale tickets and sends them to a printer: a totals block, a
' debt-payment ticket and a gift ticket. GetCadenaTotales assembles its block from a series of
' queries run through cn. ImprimirTicketCobroDeuda joins a header, an order section and a debt
' section, then hands the result to EnviaAImpresora. ImprimirTicketRegalo either sends a text
' ticket the same way or, in print mode 3, stores its arguments in the pd fields and calls
' ImprimirTextoTicketRegaloPD. ImprimirTextoTicketRegaloPD takes no parameters, so those fields
' must be set before it runs.
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports Newtonsoft.Json
Imports System.Linq
Imports System.Net.Http
Imports System.Security.Cryptography.X509Certificates

Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Imports System.Math
Imports ThoughtWorks.QRCode

Partial Public Class Imprimir_T

    ''' <summary>
    ''' These pd fields carry the gift-ticket arguments from ImprimirTicketRegalo to the
    ''' parameterless ImprimirTextoTicketRegaloPD.
    ''' </summary>
    Dim pdVenta As String
    Dim pdImpresora As String
    Dim pdNumCaracteres As Integer
    Dim cn As ConexionNet

    ''' <summary>
    ''' Passed as the second argument of FormatNumber and the header builders, where FormatNumber
    ''' treats it as the count of decimal places. The parameter of the same name in GetCadenaTotales
    ''' shadows this field.
    ''' </summary>
    Dim LargoTotales As Integer

    ''' <summary>
    ''' Set from a settings row: a stored value of -1 gives False, and any other value gives True.
    ''' </summary>
    Dim txtPrintRAW As Boolean


    ''' <summary>
    ''' Returns the totals block as one string that starts with padding. For a sale it adds one line
    ''' per tax rate, an optional positive amount, a spacer and a labelled amount. It then adds five
    ''' single-row values, one multi-row value and GetNumSaltos extra L(298) separators.
    ''' </summary>
    Private Function GetCadenaTotales(ByVal numCaracteres As Integer, ByVal numVenta As Integer, ByVal LargoTotales As Integer, Optional facturacliente As String = "", Optional idventalinea As String = "") As String
        Dim cadena As String = ""
        Dim reader As DataTableReader
        Dim Total As Double = 0

        cadena = completaEspacios(numCaracteres) & L(298)


        ' A numVenta of -1 or lower skips every sale-specific section, but numVenta is still
        ' passed to DarFormatoDecimales below.
        If numVenta > -1 Then
            Dim Iva As String = ""


            Dim sql As String = L(336) & numVenta & L(337)
            reader = cn.ConsultaBD_DataTableReader(sql)
            While reader.Read

                Dim baseimponible As Double
                Dim valoriva As Double

                baseimponible = reader(L(338))
                ' Truncates to two decimals instead of rounding, going through Decimal. For
                ' example, 12.349 becomes 1234.9, then 1234, then 12.34.
                baseimponible = CDbl(Math.Truncate(100D * CDec(baseimponible)) / 100D)
                ' The tax amount is column L(303) minus the truncated base, so it absorbs what
                ' truncation dropped. For example, 15.00 - 12.34 gives 2.66, which is then
                ' truncated again.
                valoriva = reader(L(303)) - baseimponible
                valoriva = CDbl(Math.Truncate(100D * CDec(valoriva)) / 100D)

                Iva = Iva & insertaLinea(GetPrefijoIva() & L(316) & reader(L(340)) & L(339), "", FormatNumber(baseimponible, LargoTotales), numCaracteres) & L(298)
            End While
            reader.Close()
            cadena = cadena & Iva


            reader = cn.ConsultaBD_DataTableReader(L(341) & numVenta)
            If reader.Read Then
                Total = reader(L(303))
                If Not IsDBNull(reader(L(342))) Then
                    ' Only a positive value is printed; a null, zero or negative value adds no
                    ' line.
                    If reader(L(342)) > 0 Then
                        Dim totalconsigno As String = FormatNumber(reader(L(342)), LargoTotales)
                        Dim Separador As String = L(314)

                        ' Grows the separator until separator plus amount fill numCaracteres,
                        ' which right-aligns the amount. With a width of 40 and an 8-character
                        ' amount, the separator grows to 32 characters.
                        While Separador.Length < numCaracteres - totalconsigno.Length
                            Separador = Separador & L(316)
                        End While
                        cadena = cadena & Separador & totalconsigno & L(298)
                    End If
                End If

                cadena = cadena & centraTexto(completaEspacios(11), numCaracteres) & L(298)

                Dim sEntregaCash As String = FormatNumber(reader(L(303)), LargoTotales)
                ' Padding happens in two steps. First the amount is padded until label plus amount
                ' reach half the width, and then the whole text is left-padded to the full width.
                ' Because the division is floating-point, with a width of 41 and a 6-character
                ' label the amount is padded to 15 characters, not 14.
                While sEntregaCash.Length < numCaracteres / 2 - L(344).Length
                    sEntregaCash = L(316) & sEntregaCash
                End While
                sEntregaCash = L(344) & sEntregaCash
                While sEntregaCash.Length < numCaracteres
                    sEntregaCash = L(316) & sEntregaCash
                End While
                cadena = cadena & sEntregaCash & L(298)

            End If
            reader.Close()

        End If

        Dim sFacturar As String = ""

        ' Each of the five blocks below reads only the first row and formats column L(310) when it
        ' is not null. It passes the value, or an empty string, through BuscaValestaxt, so each
        ' block always appends its L(298) separator.
        reader = cn.ConsultaBD_DataTableReader(L(345))
        If reader.Read Then
            If Not IsDBNull(reader(L(310))) Then
                sFacturar = DarFormatoDecimales(reader(L(310)), numVenta, LargoTotales, False, False, False)
            End If
        End If
        sFacturar = BuscaValestaxt(sFacturar, numCaracteres)
        cadena = cadena & sFacturar & L(298)

        sFacturar = ""

        reader = cn.ConsultaBD_DataTableReader(L(346))
        If reader.Read Then
            If Not IsDBNull(reader(L(310))) Then
                sFacturar = DarFormatoDecimales(reader(L(310)), numVenta, LargoTotales, False, False, False)
            End If
        End If
        sFacturar = BuscaValestaxt(sFacturar, numCaracteres)
        cadena = cadena & sFacturar & L(298)

        sFacturar = ""

        reader = cn.ConsultaBD_DataTableReader(L(347))
        If reader.Read Then
            If Not IsDBNull(reader(L(310))) Then
                sFacturar = DarFormatoDecimales(reader(L(310)), numVenta, LargoTotales, False, False, False)
            End If
        End If
        sFacturar = BuscaValestaxt(sFacturar, numCaracteres)
        cadena = cadena & sFacturar & L(298)

        sFacturar = ""

        reader = cn.ConsultaBD_DataTableReader(L(348))
        If reader.Read Then
            If Not IsDBNull(reader(L(310))) Then
                sFacturar = DarFormatoDecimales(reader(L(310)), numVenta, LargoTotales, False, False, False)
            End If
        End If
        sFacturar = BuscaValestaxt(sFacturar, numCaracteres)
        cadena = cadena & sFacturar & L(298)

        sFacturar = ""

        reader = cn.ConsultaBD_DataTableReader(L(349))
        If reader.Read Then
            If Not IsDBNull(reader(L(310))) Then
                sFacturar = DarFormatoDecimales(reader(L(310)), numVenta, LargoTotales, False, False, False)
            End If
        End If
        sFacturar = BuscaValestaxt(sFacturar, numCaracteres)
        cadena = cadena & sFacturar & L(298)

        sFacturar = ""

        reader = cn.ConsultaBD_DataTableReader(L(350))
        ' Every row is read, and the non-null values are joined with no separator between them and
        ' without BuscaValestaxt.
        While reader.Read
            If Not IsDBNull(reader(L(310))) Then
                sFacturar = sFacturar & DarFormatoDecimales(reader(L(310)), numVenta, LargoTotales, False, False, False)
            End If
        End While
        cadena = cadena & sFacturar & L(298)

        ' A GetNumSaltos result of zero or less adds no extra separators.
        Dim salto As Integer = GetNumSaltos()
        For a As Integer = 1 To salto
            cadena = cadena & L(298)
        Next

        Return cadena

    End Function

    ''' <summary>
    ''' Refreshes txtPrintRAW, then builds the ticket as header, order section and debt section, in
    ''' that order. It appends L(356) when the image flag is False and sends the ticket only when a
    ''' printer name is given.
    ''' </summary>
    Public Sub ImprimirTicketCobroDeuda(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal deudainicial As String, ByVal deudapagada As String, ByVal pagadohoy As String, ByVal pendienteporpagar As String, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim reader As DataTableReader

        reader = cn.ConsultaBD_DataTableReader(L(351))
        If reader.Read Then
            ' If the query returns no row, txtPrintRAW keeps its previous value.
            txtPrintRAW = IIf(reader(L(352)) = -1, False, True)
        End If
        reader.Close()

        ' This flag is passed to EnviaAImpresora and decides whether L(356) is appended.
        Dim cambiarIMG As Boolean = Principal.getImagenFacturar(cn)


        Dim ticket As String

        ticket = GetCabeceraTicket(numCaracteres, numVenta, LargoTotales, False, False) & GetCadenaPedido(numCaracteres, numVenta, LargoTotales, False, False) &
            GetCadenaCobroDeuda(numCaracteres, numVenta, LargoTotales, deudainicial, deudapagada, pagadohoy, pendienteporpagar)
        If cambiarIMG = False Then ticket = ticket & L(356)

        If impresora.Length > 0 Then
            EnviaAImpresora(ticket, impresora, secuenciaCorte, cambiarIMG, numVenta, Nothing)
        Else

        End If


    End Sub


    ''' <summary>
    ''' Mode 3 prints through a PrintDocument and then sends the cut sequence separately, but only
    ''' when that sequence is non-empty. Every other mode builds the text ticket and sends it
    ''' through EnviaAImpresora, which receives the cut sequence.
    ''' </summary>
    Public Sub ImprimirTicketRegalo(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numVenta As Long, ListaProductosTicket As List(Of String), ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim cambiarIMG As Boolean = Principal.getImagenFacturar(cn)
        Dim modoImpresion As Integer = ObtenerModoImpresion()
        If modoImpresion = 3 Then
            pdImpresora = impresora
            pdNumCaracteres = numCaracteres
            pdVenta = numVenta
            pdListaProductos = ListaProductosTicket
            pdSecuenciaCorte = secuenciaCorte

            ImprimirTextoTicketRegaloPD()

            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If

        Else

            Dim ticket As String = GetCabeceraTicketRegalo(numCaracteres, numVenta, LargoTotales) & GetCadenaPedidoRegalo(numCaracteres, ListaProductosTicket) & GetCadenaPosPedido(numCaracteres)

            ' On the text path the flag is forced to False, so L(356) is always appended and
            ' EnviaAImpresora receives False whatever getImagenFacturar returned.
            cambiarIMG = False

            If cambiarIMG = False Then ticket = ticket & L(356)

            If impresora.Length > 0 Then
                EnviaAImpresora(ticket, impresora, secuenciaCorte, cambiarIMG, numVenta, Nothing)
            Else

            End If
        End If

    End Sub

    Dim pdListaProductos As List(Of String)
    Dim pdSecuenciaCorte As String

    ''' <summary>
    ''' Prints on pdImpresora unless its lowercased name contains L(353). An empty name shows a
    ''' message instead. StandardPrintController prints without the status dialog, and the
    ''' ImprimirFacturaRegalo handler draws the page.
    ''' </summary>
    Public Sub ImprimirTextoTicketRegaloPD()


        If pdImpresora.Length > 0 Then
            If Not LCase(pdImpresora).Contains(L(353)) Then
                Dim doc As New System.Drawing.Printing.PrintDocument
                doc.PrinterSettings.PrinterName = pdImpresora
                doc.PrintController = New System.Drawing.Printing.StandardPrintController
                Dim papersource As New System.Drawing.Printing.PaperSource
                papersource.SourceName = L(354)
                papersource.RawKind = 276
                doc.DefaultPageSettings.PaperSource = papersource
                ' Each call creates a new document, so the handler is attached only once per print
                ' job.
                AddHandler doc.PrintPage, AddressOf ImprimirFacturaRegalo
                doc.Print()
            End If
        Else
            MsgBox(L(355), MsgBoxStyle.Information, Nothing)
        End If

    End Sub


End Class
