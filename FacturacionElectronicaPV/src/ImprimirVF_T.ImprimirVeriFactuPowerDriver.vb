' Prints a sales receipt on a named printer. ImprimirVeriFactuPOWERDRIVER3 is the entry point and
' picks a route from a model number it sets locally. On one route it assembles a text ticket from
' _textoDetalleLinea_PD and _textoDetallePB_PD and sends it raw through RawPrinterHelper. On the
' other it copies its arguments into the class-level _PD fields, and ImprimirTextoVeriFactuPD then
' prints a PrintDocument whose PrintPage handler reads those fields, so the fields must be set
' before that call. _cabeceras_PD reads one voucher from the database through
' _ObjetoConexionNet_VF and returns a single formatted header field.
Imports FacturacionElectronicaPV.PrinterHelper
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Text

Partial Public Class ImprimirVF_T

#Region "Variables Ámbito Módulo VeriFactu"

    ''' <summary>
    ''' The _PD fields carry the print arguments to ImprimirTextoVeriFactuPD and its PrintPage
    ''' handler, which cannot receive them as parameters; _Ida_Vuelta_PD holds the integer argument
    ''' converted with CStr.
    ''' </summary>
    Private _Ida_Vuelta_PD As String
    Private _NombrePrinterPD As String
    Private _Columns_PD As Integer
    Private _COMANDA_CORTO_PD As String
    Private _Observacion_PD As String
    Private _PREFACTURA_PD As String
    Private _ImagenPortada_PD As Image
    Private _ImagenCabecera_PD As Image

    ''' <summary>
    ''' Used by _cabeceras_PD both for the voucher query and for the fiscal prefix, so it must be
    ''' assigned before that function is called.
    ''' </summary>
    Private _ObjetoConexionNet_VF As ConexionNet

    'parametros para abrir cajon
    Private _AbrirCajon_VF As Integer
    ''' <summary>
    ''' Keeps the caller's drawer/cut parameter as text; a non-empty value is what triggers
    ''' CortarTicket after printing.
    ''' </summary>
    Private _AbrirCajon_PD As String
#End Region

#Region "VERIFACTU Imprimir Factura PD con los parámetros"
    ''' <summary>
    ''' An empty printer name skips printing and only assembles the text ticket. In every printing
    ''' case, a non-empty _AbrirCajon causes a CortarTicket call after the ticket is sent.
    ''' </summary>
    Friend Sub ImprimirVeriFactuPOWERDRIVER3(ByVal _NombredePrinter As String, ByVal _Columnas As Integer, ByVal _AbrirCajon As String, ByVal _Ida_Vuelta As Integer, ByVal _Comanda_Corto As String, ByVal _Observacion As String, ByVal _Prefactura As String, ByVal _ImagenPortada As Image)
        Dim abrircajon As Boolean = False
        Dim Modelo_printer As Integer = 3

        If _NombredePrinter.Length > 0 Then
            Select Case Modelo_printer
                Case 1
                    If Not IsNothing(_ImagenPortada) Then

                    Else

                    End If
                    ' Model 1 prints nothing itself and only cuts when a drawer/cut parameter is
                    ' given.
                    If _AbrirCajon.Length > 0 Then
                        CortarTicket(_NombredePrinter, _AbrirCajon, "")
                    End If


                Case 2
                    ' The ticket is the line detail followed by the totals block, both built for
                    ' _Columnas characters; the builders receive the integer field _AbrirCajon_VF,
                    ' not the string argument.
                    Dim textoimprimir As String = _textoDetalleLinea_PD(_Columnas, _Ida_Vuelta, _AbrirCajon_VF, _Comanda_Corto) + _textoDetallePB_PD(_Columnas, _Ida_Vuelta, _AbrirCajon_VF, _Comanda_Corto, _Observacion, _Prefactura)
                    ' abrircajon is set False at the start and never changed, so the fixed byte
                    ' sequence is appended on every pass through here.
                    If abrircajon = False Then

                        textoimprimir = textoimprimir + ASCIIEncoding.Default.GetString(New Byte() {27, 112, 0, 20, 255})
                        ' When _Comanda_Corto, lowercased, equals a fixed text, the same sequence
                        ' is appended a second time.
                        If LCase(_Comanda_Corto) = ASCIIEncoding.Default.GetString(New Byte() {99, 111, 114, 116, 111}) Then
                            textoimprimir = textoimprimir + ASCIIEncoding.Default.GetString(New Byte() {27, 112, 0, 20, 255})

                        End If
                    End If

                    If _NombredePrinter.Length > 0 Then
                        ' Clearing the image makes enviar_impresora_escpos_PD skip its image job,
                        ' so only raw text is sent.
                        _ImagenPortada = Nothing
                        enviar_impresora_escpos_PD(textoimprimir, _NombredePrinter, _AbrirCajon, abrircajon, _Ida_Vuelta, _ImagenPortada)
                    Else

                    End If


                Case 3

                    ' These assignments must precede ImprimirTextoVeriFactuPD, which reads only
                    ' the fields and not these arguments.
                    _Ida_Vuelta_PD = CStr(_Ida_Vuelta)
                    _NombrePrinterPD = _NombredePrinter
                    _Columns_PD = _Columnas
                    _COMANDA_CORTO_PD = _Comanda_Corto
                    _Observacion_PD = _Observacion
                    _PREFACTURA_PD = _Prefactura
                    _ImagenPortada_PD = _ImagenPortada
                    _AbrirCajon_PD = _AbrirCajon

                    ' PrintDocument.Print runs synchronously, so the cut command is issued after
                    ' the page has been handed to the spooler.
                    ImprimirTextoVeriFactuPD()
                    If _AbrirCajon.Length > 0 Then
                        CortarTicket(_NombredePrinter, _AbrirCajon, "")
                    End If
            End Select
        Else
            Dim textoimprimir As String = _textoDetalleLinea_PD(_Columnas, _Ida_Vuelta, _AbrirCajon_VF, _Comanda_Corto) + _textoDetallePB_PD(_Columnas, _Ida_Vuelta, _AbrirCajon_VF, _Comanda_Corto, _Observacion, _Prefactura)
            If abrircajon = False Then

                textoimprimir = textoimprimir + ASCIIEncoding.Default.GetString(New Byte() {27, 112, 0, 20, 255})
                If LCase(_Comanda_Corto) = ASCIIEncoding.Default.GetString(New Byte() {99, 111, 114, 116, 111}) Then
                    textoimprimir = textoimprimir + ASCIIEncoding.Default.GetString(New Byte() {27, 112, 0, 20, 255})

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the ticket as a drawn page on _NombrePrinterPD. An empty name shows a message
    ''' instead, and a name containing a fixed substring (case-insensitive) is silently skipped.
    ''' </summary>
    Public Sub ImprimirTextoVeriFactuPD()

        If _NombrePrinterPD.Length > 0 Then
            If LCase(_NombrePrinterPD).Contains(ASCIIEncoding.Default.GetString(New Byte() {97, 97, 97, 97})) = False Then

                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = _NombrePrinterPD
                ' StandardPrintController prints without showing the progress dialog.
                pd.PrintController = New StandardPrintController()
                Dim ps As New PaperSource()

                ' Selects a driver paper source by a fixed name and RawKind rather than using the
                ' printer default.
                ps.SourceName = ASCIIEncoding.Default.GetString(New Byte() {116, 101, 114, 109, 105, 99, 97})
                ps.RawKind = 276
                pd.DefaultPageSettings.PaperSource = ps


                ' A new PrintDocument is created per call, so the handler is attached only once
                ' per job; ImprimirPDPersonalizada does the drawing from the _PD fields.
                AddHandler pd.PrintPage, AddressOf ImprimirPDPersonalizada
                pd.Print()
            End If


        Else
            MsgBox(ASCIIEncoding.Default.GetString(New Byte() {69, 120, 105, 115, 116, 101, 32, 121, 32, 110, 111, 32, 105, 110, 105, 99, 105, 97, 108, 105, 122, 97, 100, 97, 32, 110, 105, 110, 103, 117, 110, 97, 32, 105, 109, 112, 114, 101, 115, 111, 114, 97}), MsgBoxStyle.Information)


        End If
    End Sub
#End Region


#Region "PRIVADOS_Proyecto VeriFactu"

    ''' <summary>
    ''' Runs in this order: an optional image job, then the raw string as its own job, then a cut
    ''' when _abrir_cajon_ab is non-empty.
    ''' </summary>
    Private Sub enviar_impresora_escpos_PD(ByVal cadena_impresion As String, ByVal name_impresora As String, ByVal _abrir_cajon_ab As String, ByVal _Abrircajon As Boolean, Optional ByVal _IDA_VUELTA As Long = -1, Optional ByVal sImage_portada As Drawing.Image = Nothing)
        If Not IsNothing(sImage_portada) Then ImprimirImagen(name_impresora, sImage_portada)
        RawPrinterHelper.SendStringToPrinter(name_impresora, cadena_impresion)
        If _abrir_cajon_ab.Length > 0 Then CortarTicket(name_impresora, _abrir_cajon_ab, "")
    End Sub

    ''' <summary>
    ''' True when the first character is a fixed marker character; an empty string gives False
    ''' because Left returns "".
    ''' </summary>
    Private Function Es_Negrita_PD(ByVal mensaje As String) As Boolean
        If Left(mensaje, 1) = ASCIIEncoding.Default.GetString(New Byte() {126}) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Mirror of Es_Negrita_PD for the last character; a single-character marker string satisfies
    ''' both.
    ''' </summary>
    Private Function Termina_Negrita_PD(ByVal mensaje As String) As Boolean
        If Right(mensaje, 1) = ASCIIEncoding.Default.GetString(New Byte() {126}) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns one header field chosen by _Campo, compared case-insensitively. _Resultado starts
    ''' empty, so a name matching no case yields "". BR_ and Base_Imp_Original are returned
    ''' unchanged when requested.
    ''' </summary>
    Private Function _cabeceras_PD(ByVal _Campo As String, ByVal _Comprobante As Long, ByVal _Decimales As Integer, ByVal _Ida As Boolean, ByVal _Comprobante_Anulado As Boolean, Optional BR_ As String = "0,00", Optional Base_Imp_Original As String = "0,00") As String

        ' Date and time default to now and remain in use when no row is read.
        Dim _Fecha As String = Format(Date.Now, ASCIIEncoding.Default.GetString(New Byte() {100, 97, 116, 101, 48, 48, 48, 48, 48, 48, 57, 57, 57, 57}))
        Dim _Hora As String = DateTime.Now.ToShortTimeString
        Dim _Vendedor As String = ""
        Dim _Cliente As String = ""
        Dim _ClienteDocumento As String = ""
        Dim _Total As String = ""
        Dim _BaseImponible As String = ""
        Dim _Observaciones As String = ""
        Dim _ComprobanteOriginal As Long = -1
        Dim _Resultado As String
        Dim _Tabla As String
        Dim lector As DataTableReader
        Dim _ImporteA As Double
        Dim _ImporteB As Double

        ' -1 means there is no stored voucher, so the database is not queried and the number shown
        ' is 99999.
        If _Comprobante = -1 Then
            _Comprobante = 99999
        Else
            _Tabla = ""
            If _Ida Then _Tabla = ""
            If _Comprobante_Anulado Then _Tabla = ""
            lector = _ObjetoConexionNet_VF.ConsultaBD_DataTableReader("" & _Tabla & "" & _Tabla & "" & _Tabla & "" & _Tabla & "" & _Tabla & "" & CStr(_Comprobante))
            ' Only the first row is used; if no row is returned, every field keeps its default.
            If lector.Read() Then
                If _Comprobante_Anulado Then
                    ' For an annulled voucher, the original voucher number is also read, and this
                    ' is the number reported.
                    _Fecha = Format(lector(""), ASCIIEncoding.Default.GetString(New Byte() {100, 97, 116, 101, 48, 48, 48, 48, 48, 48, 57, 57, 57, 57}))
                    _ComprobanteOriginal = CLng(lector(""))
                Else
                    _Fecha = Format(lector(""), ASCIIEncoding.Default.GetString(New Byte() {100, 97, 116, 101, 48, 48, 48, 48, 48, 48, 57, 57, 57, 57}))
                End If
                _Hora = Format(lector(""), "")
                _Vendedor = CStr(lector(""))
                _Cliente = CStr(lector("") & "" & lector(""))
                _ClienteDocumento = CStr(IIf(IsDBNull(lector("")), "", lector("")))
                ' Amounts are formatted to _Decimales places under the current culture, for
                ' example 12.5 with 2 gives "12,50" under a comma-decimal culture.
                _Total = FormatNumber(lector(""), _Decimales)
                _BaseImponible = FormatNumber(lector(""), _Decimales)
                _Observaciones = CStr(IIf(IsDBNull(lector("")), "", lector("")))
                If _Tabla = "" Then
                    ' Any conversion or read error here is swallowed, leaving the observations as
                    ' built so far.
                    Try
                        _ImporteA = 0
                        If Not IsDBNull(lector("")) Then _ImporteA = CDbl(lector(""))
                        If lector("") > -1 And _ImporteA > 0 Then _Observaciones = _Observaciones & ""
                        _ImporteB = 0
                        If Not IsDBNull(lector("")) Then
                            _ImporteB = CDbl(lector(""))
                            If lector("") > -1 And _ImporteB > 0 Then _Observaciones = _Observaciones & ""
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' This applies only to vouchers that are neither outbound nor annulled, and
                ' rectified ones get extra observation text.
                If Not _Ida And Not _Comprobante_Anulado Then
                    If EsComprobanteRectificado(_Comprobante) Then _Observaciones = CStr(IIf(_Observaciones.Length = 0, "", _Observaciones & ""))
                End If
                If _Ida And lector("") = -1 Then _Observaciones = ""
            End If
            ' The reader is closed only on the query branch, the only place it is opened.
            lector.Close()
        End If

        _Resultado = ""
        Select Case UCase(_Campo)
            Case UCase("")
                If _Comprobante_Anulado Then
                    _Resultado = CStr(_ComprobanteOriginal)
                Else
                    _Resultado = CStr(_Comprobante)
                End If
                Dim _ComprobanteFiscal As String = CStr(Principal.ObtenerComprobanteFiscal(_ObjetoConexionNet_VF))
                ' A non-empty fiscal prefix is prepended, and it is fetched again on every call
                ' for this field.
                If _ComprobanteFiscal.Length > 0 Then _Resultado = _ComprobanteFiscal & "" & _Resultado
            Case UCase("")
                _Resultado = "" & _Fecha & "" & _Hora
            Case UCase("")
                _Resultado = _Vendedor
            Case UCase("")
                _Resultado = _Cliente
            Case UCase("")
                _Resultado = "" & _Fecha & "" & _Hora
            Case UCase("")
                _Resultado = _Total
            Case UCase("")
                _Resultado = _BaseImponible
            Case UCase("")
                _Resultado = BR_
            Case UCase("")
                _Resultado = Base_Imp_Original
            Case UCase("")
                If _Ida Then
                    _Resultado = "" & _Observaciones
                Else
                    _Resultado = _Observaciones
                End If
            Case UCase("")
                _Resultado = _ClienteDocumento
        End Select
        Return _Resultado
    End Function

#End Region

End Class
