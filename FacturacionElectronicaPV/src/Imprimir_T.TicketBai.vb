' Prints TicketBai receipts and resolves template fields for them, as part of the Imprimir_T
' class. GenerarTicketBaiPD picks the print path from a size mode: cut only, raw text with
' appended control bytes, or a Windows print job. The print-job path shares state through the
' TicketBaiPD fields, which must be filled before ImprimirTextoTicketBaiPD runs, and CortarTicket
' sends the cut commands after the content. ExtraerValor turns a template field name into text
' taken from the invoice, delivery note or refund row and its joined order, company and client.
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports ThoughtWorks.QRCode.Codec
Imports System.Management
Imports Newtonsoft.Json
Imports ThoughtWorks.QRCode.Codec.Util

Partial Public Class Imprimir_T

#Region "TICKET BAI"
    'Propiedades para la impresion de copia desde el detalle BaiPD
    Private NumFacturaTicketBaiPD As String
    Private ImpresoraTicketBaiPD As String
    Private CopiasTicketBaiPD As Integer
    Private CodigoPaisTicketBaiPD As String
    Private ValorImporteTicketBaiPD As String
    Private ValorAdicionalTicketBaiPD As String
    Private ImagenMarcaTicketBaiPD As Image
    ''' <summary>
    ''' The parameters named ImagenMarca in GenerarTicketBaiPD and ImprimirTextoTicketBai shadow
    ''' this field, so assignments inside those methods leave it unchanged.
    ''' </summary>
    Private ImagenMarca As Image
    Private FormatoTicketBaiPD As Integer
    Private Cabecera_ComandosTicketBaiPD As String

    ''' <summary>
    ''' Tamaño_Estandar selects the path: 1 only sends the cut commands, 2 builds template text and
    ''' sends it raw, and 3 stores the job in fields and prints through a PrintDocument. With the
    ''' value 3 set here, the PrintDocument path runs.
    ''' </summary>
    Friend Sub GenerarTicketBaiPD(ByVal ImpresoraTicket As String, ByVal CopiasTicket As Integer, ByVal Cabecera_Comandos As String, ByVal NumFactura As Integer, ByVal CodigoPais As String, ByVal ValorImporte As String, ByVal ValorAdicional As String, ByVal ImagenMarca As Image)
        Dim bNuevaPlantilla As Boolean = False
        Dim Tamaño_Estandar As Integer = 3

        If ImpresoraTicket.Length > 0 Then
            If Tamaño_Estandar = 1 Then
                If Cabecera_Comandos.Length > 0 Then
                    CortarTicket(ImpresoraTicket, Cabecera_Comandos, "")
                End If
            ElseIf Tamaño_Estandar = 2 Then
                Dim Texto As String
                ' The text is the template output followed by the TicketBai body, both built from
                ' the same copies, number, format and country arguments.
                Texto = Plantilla_PD_es(CopiasTicket, NumFactura, FormatoTicketBaiPD, CodigoPais) & Texto_BaiPD_es(CopiasTicket, NumFactura, FormatoTicketBaiPD, CodigoPais, ValorImporte, ValorAdicional)
                If Not bNuevaPlantilla Then
                    ' An ESC-prefixed sequence goes after the text, and a second one follows when
                    ' the country code is "es" in any letter case, since LCase is applied first.
                    Texto &= Chr(27) & Chr(120) & Chr(0)
                    If LCase(CodigoPais) = "es" Then
                        Texto &= Chr(27) & Chr(120) & Chr(0)
                    End If
                End If
                If ImpresoraTicket.Length > 0 Then
                    ' This clears only the local parameter, so ImprimirTextoTicketBai sends no
                    ' logo on this path.
                    ImagenMarca = Nothing
                    ImprimirTextoTicketBai(Texto, ImpresoraTicket, Cabecera_Comandos, bNuevaPlantilla, NumFactura, ImagenMarca)
                End If
            ElseIf Tamaño_Estandar = 3 Then
                ' The arguments are copied into fields because ImprimirTextoTicketBaiPD takes no
                ' parameters. NumFactura is converted to a string here, so 1520 is stored as
                ' "1520".
                NumFacturaTicketBaiPD = NumFactura
                ImpresoraTicketBaiPD = ImpresoraTicket
                CopiasTicketBaiPD = CopiasTicket
                CodigoPaisTicketBaiPD = CodigoPais
                ValorImporteTicketBaiPD = ValorImporte
                ValorAdicionalTicketBaiPD = ValorAdicional
                ImagenMarcaTicketBaiPD = ImagenMarca
                Cabecera_ComandosTicketBaiPD = Cabecera_Comandos
                ImprimirTextoTicketBaiPD()
                ' The cut commands are sent after Print returns, so the cut follows the page
                ' content.
                If Cabecera_Comandos.Length > 0 Then
                    CortarTicket(ImpresoraTicket, Cabecera_Comandos, "")
                End If
            End If
        Else
            ' Without a printer name, the same text as in mode 2 is built, including the appended
            ' sequences, but nothing is sent.
            Dim TextoSinImpresora As String
            TextoSinImpresora = Plantilla_PD_es(CopiasTicket, NumFactura, FormatoTicketBaiPD, CodigoPais) & Texto_BaiPD_es(CopiasTicket, NumFactura, FormatoTicketBaiPD, CodigoPais, ValorImporte, ValorAdicional)
            If Not bNuevaPlantilla Then
                TextoSinImpresora &= Chr(27) & Chr(120) & Chr(0)
                If LCase(CodigoPais) = "es" Then
                    TextoSinImpresora &= Chr(27) & Chr(120) & Chr(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the first character is "@". An empty string gives "" from Left and so
    ''' returns False.
    ''' </summary>
    Private Function ExisteIdioma(ByVal Campo As String) As Boolean
        If Left(Campo, 1) = "@" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the last character is "$".
    ''' </summary>
    Private Function ExisteDivisa(ByVal Campo As String) As Boolean
        If Right(Campo, 1) = "$" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads the document row on every call, whatever field is asked for, then maps the field name
    ''' to one value. An id of -1 skips the query and uses 99999, the current date and time, and
    ''' empty company values.
    ''' </summary>
    Private Function ExtraerValor(ByVal Campo As String, ByVal IdDocumento As Long, ByVal Decimales As Integer, ByVal EsAlbaran As Boolean, ByVal EsAbono As Boolean, Optional ByVal ValorImporte As String = "0,00", Optional ByVal ValorDecimales As String = "0,00") As String
        Dim Fecha As String = Format(Now, Constantes.CONSTANTE_FORMATO_FECHA)
        Dim Hora As String = Now.ToShortTimeString()
        Dim NombreEmpresa As String = ""
        Dim DireccionEmpresa As String = ""
        Dim CifEmpresa As String = ""
        Dim ImporteFactura As String = ""
        Dim ImpuestoFactura As String = ""
        Dim NombrePedido As String = ""
        Dim IdAbono As Long = -1
        If IdDocumento = -1 Then
            IdDocumento = 99999
        Else
            Dim Tabla As String
            Tabla = "facturas"
            ' When both flags are set, the refunds table wins because its check comes last.
            If EsAlbaran Then
                Tabla = "albaranes"
            End If
            If EsAbono Then
                Tabla = "abonos"
            End If
            Dim Lector As System.Data.DataTableReader = ConexionBD.ConsultaBD_DataTableReader("SELECT * From " & Tabla & " Left Join pedidos ON " & Tabla & ".pedido=pedidos.Id Left Join empresas ON " & Tabla & ".empresa=empresas.Id Left Join clientes ON " & Tabla & ".cliente=clientes.Id WHERE " & Tabla & ".id=" & IdDocumento)
            If Lector.Read Then
                If EsAbono Then
                    ' Refunds keep their date in fechaa, and IdAbono takes the row's Id, so it
                    ' stays -1 when no row is found.
                    Fecha = Format(Lector("fechaa"), Constantes.CONSTANTE_FORMATO_FECHA)
                    IdAbono = Lector("Id")
                Else
                    Fecha = Format(Lector("fecha"), Constantes.CONSTANTE_FORMATO_FECHA)
                End If
                Hora = Format(Lector("hora"), "HH:mm")
                NombreEmpresa = Lector("empresas.nombre")
                DireccionEmpresa = Lector("empresas.direccion") & Space(1) & Lector("empresas.localidad")
                CifEmpresa = IIf(IsDBNull(Lector("empresas.cif")), "", Lector("empresas.cif"))
                ImporteFactura = FormatNumber(Lector("importe"), Decimales)
                ImpuestoFactura = FormatNumber(Lector("impuesto"), Decimales)
                NombrePedido = IIf(IsDBNull(Lector("pedidos.nombre")), "", Lector("pedidos.nombre"))
                ' Invoices get suffixes on the order name: "+RE" for equivalence surcharge and
                ' "+RC" for retecanarias, each only when estado is above -1. Any exception while
                ' reading these columns is swallowed, so the suffixes added up to that point
                ' remain.
                If Tabla = "facturas" Then
                    Try
                        Dim RecargoEquivalencia As Double = 0
                        If Not IsDBNull(Lector("recargoequivalencia")) Then RecargoEquivalencia = Lector("recargoequivalencia")
                        If Lector("estado") > -1 And RecargoEquivalencia > 0 Then NombrePedido += "+RE"
                        Dim ReteCanarias As Double = 0
                        If Not IsDBNull(Lector("retecanarias")) Then
                            ReteCanarias = Lector("retecanarias")
                            If Lector("estado") > -1 And ReteCanarias > 0 Then NombrePedido += "+RC"
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If Not EsAlbaran And Not EsAbono Then
                    ' When ExisteFactura is true the name gets "NC", or "+NC" after existing text.
                    ' For example, "Mesa 4" with a surcharge becomes "Mesa 4+RE+NC".
                    If ExisteFactura(IdDocumento) Then
                        NombrePedido = IIf(NombrePedido.Length = 0, "NC", NombrePedido & "+NC")
                    End If
                End If
                ' A delivery note with estado -1 has the whole reference replaced by "ANULADO".
                If EsAlbaran And Lector("estado") = -1 Then
                    NombrePedido = "ANULADO"
                End If
            End If
            Lector.Close()
        End If
        Dim Resultado As String = ""
        ' Matching is case-insensitive, and unknown names return "". "fecha" and "pedido" both
        ' give a leading space, the date, a space and the time. "cif" and "base" both give the
        ' company tax id.
        Select Case UCase(Campo)
            Case UCase("numfactura")
                If EsAbono Then
                    Resultado = IdAbono
                Else
                    Resultado = IdDocumento
                End If
                Dim Comprobante As String = Principal.ObtenerComprobanteFiscal(ConexionBD)
                ' A fiscal voucher prefix is joined with a hyphen, so voucher "A" and id 125 give
                ' "A-125".
                If Comprobante.Length > 0 Then Resultado = Comprobante & "-" & Resultado
            Case UCase("fecha") : Resultado = Space(1) & Fecha & Space(1) & Hora
            Case UCase("hoy") : Resultado = NombreEmpresa
            Case UCase("ahora") : Resultado = DireccionEmpresa
            Case UCase("pedido") : Resultado = Space(1) & Fecha & Space(1) & Hora
            Case UCase("cif") : Resultado = CifEmpresa
            Case UCase("direccion") : Resultado = DireccionEmpresa
            Case UCase("imp") : Resultado = ValorImporte
            Case UCase("decimales") : Resultado = ValorDecimales
            Case UCase("referencia") : If EsAlbaran Then Resultado = "Ref. " & NombrePedido Else Resultado = NombrePedido
            Case UCase("base") : Resultado = CifEmpresa
        End Select
        Return Resultado
    End Function

    ''' <summary>
    ''' Prints the logo first when one is given, then the raw text, then the cut commands if any are
    ''' set.
    ''' </summary>
    Private Sub ImprimirTextoTicketBai(ByVal Texto As String, ByVal Impresora As String, ByVal Cabecera_Comandos As String, ByVal NuevaPlantilla As Boolean, Optional ByVal NumFactura As Long = -1, Optional ByVal ImagenMarca As Image = Nothing)
        If Not IsNothing(ImagenMarca) Then
            ImprimirImagen(Impresora, ImagenMarca)
        End If
        RawPrinterHelper.SendStringToPrinter(Impresora, Texto)
        If Cabecera_Comandos.Length > 0 Then
            CortarTicket(Impresora, Cabecera_Comandos, "")
        End If
    End Sub

    ''' <summary>
    ''' Depends on ImpresoraTicketBaiPD being set first, as GenerarTicketBaiPD does. An empty name
    ''' shows a message, and a name containing "ima" in any case skips printing without notice.
    ''' </summary>
    Public Sub ImprimirTextoTicketBaiPD()
        If ImpresoraTicketBaiPD.Length > 0 Then
            If Not (LCase(ImpresoraTicketBaiPD).Contains("ima")) Then
                Dim printDoc As New System.Drawing.Printing.PrintDocument
                printDoc.PrinterSettings.PrinterName = ImpresoraTicketBaiPD

                ' StandardPrintController prints without the status dialog that PrintDocument
                ' shows by default.
                printDoc.PrintController = New StandardPrintController()
                Dim myPaper As New Printing.PaperSource
                myPaper.SourceName = ("Bandeja Automática")
                ' The paper source is given by its name and raw kind value as set here.
                myPaper.RawKind = 276
                printDoc.DefaultPageSettings.PaperSource = myPaper
                ' A new PrintDocument is created on each call, so pd_PrintPage is attached only
                ' once per job.
                AddHandler printDoc.PrintPage, AddressOf pd_PrintPage
                printDoc.Print()
            End If
        Else
            MsgBox("No ha configurado la impresora.", MsgBoxStyle.Information)
        End If
    End Sub
#End Region

End Class
