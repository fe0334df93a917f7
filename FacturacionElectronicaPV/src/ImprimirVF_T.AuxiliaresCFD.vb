' Builds the closing text block of an invoice ticket, and holds the fixed-width text helpers and
' the image printing that go with it. relleno drives the work: it queries the shared _Con
' connection, which must be assigned first, for the vendor code, extra invoice lines, the base
' amount and the due date. It then appends a centred pending-amount box, either the observations
' or a default footer, a due-date notice and blank filler lines. The padding helpers line text up
' in columns using resource filler strings. ImprimirImagen stores the image in the _imagen field
' before starting the print, because the imprimir PrintPage handler reads it from there.
Partial Public Class ImprimirVF_T
    Dim _imagen As Image
    Dim _Con As ConexionNet
    Dim _AnchoPapel As Integer
    ''' <summary>
    ''' Returns one string built by appending in order, where _LineaImprimir is the target line
    ''' width and cantidadEntera is the invoice number appended to queries. Each reader is closed
    ''' before the next query opens.
    ''' </summary>
    Private Function relleno(_LineaImprimir As Integer, cantidadEntera As Long) As String
        Dim cfdSeccionImpuestos As String = ""
        Dim resultadoConsulta As String = ""

        Dim _leerConsulta As System.Data.DataTableReader
        ' Only the first row is read, and a DBNull vendor code becomes an empty string. The value
        ' is printed only when there are no observations.
        _leerConsulta = _Con.ConsultaBD_DataTableReader(My.Resources.SQLCodigoVendedor)
        If (_leerConsulta.Read()) Then
            resultadoConsulta = IIf(IsDBNull(_leerConsulta.Item(My.Resources.CampoCodigoVendedor)), "", _leerConsulta.Item(My.Resources.CampoCodigoVendedor))
        End If
        _leerConsulta.Close()

        _leerConsulta = _Con.ConsultaBD_DataTableReader(My.Resources.SQLDatosDFacAdicional)
        If (_leerConsulta.Read()) Then

            ' The flag is read without a DBNull check and passed unchanged to every LineaImprimir
            ' call below.
            Dim multiplicar As Boolean = _leerConsulta.Item("cAFA_GENERICO_C")

            ' All eight columns follow the same pattern: DBNull becomes an empty string, and the
            ' text is left aligned at the line width.
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("MONEDA")), "", _leerConsulta.Item("MONEDA")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("ORDEN")), "", _leerConsulta.Item("ORDEN")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("ALMACEN")), "", _leerConsulta.Item("ALMACEN")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("FECHA_DISPONIBLE")), "", _leerConsulta.Item("FECHA_DISPONIBLE")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("CLIENTE_ALBARAN")), "", _leerConsulta.Item("CLIENTE_ALBARAN")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("NUM_PED_CLIENTE")), "", _leerConsulta.Item("NUM_PED_CLIENTE")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("NUM_PALES")), "", _leerConsulta.Item("NUM_PALES")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)
            cfdSeccionImpuestos += LineaImprimir(IIf(IsDBNull(_leerConsulta.Item("AGENTE_COMERCIAL")), "", _leerConsulta.Item("AGENTE_COMERCIAL")), _LineaImprimir, multiplicar, System.Windows.Forms.HorizontalAlignment.Left)

        End If
        _leerConsulta.Close()

        cfdSeccionImpuestos += My.Resources.CadenaSaltoLinea

        Dim subTotalNeto As Double = 0
        ' 1900-01-01 is a sentinel that stays in place when no row comes back. The notice further
        ' down prints only when the date is strictly later.
        Dim FechaVencimiento As DateTime = New DateTime(1900, 1, 1)

        Dim _leerConsultaVtos As System.Data.DataTableReader
        _leerConsultaVtos = _Con.ConsultaBD_DataTableReader(My.Resources.SQLDatosGeneralesFactura & CStr(cantidadEntera))
        If (_leerConsultaVtos.Read()) Then
            ' Base and FECHA_VENCIMIENTO are cast with no DBNull check, so a null in either column
            ' fails here.
            subTotalNeto = _leerConsultaVtos("Base")
            FechaVencimiento = _leerConsultaVtos.Item("FECHA_VENCIMIENTO")
        End If
        _leerConsultaVtos.Close()

        cfdSeccionImpuestos += cen(My.Resources.TextoLiteralImportePendienteCobro, _LineaImprimir) + My.Resources.CadenaSaltoLinea

        Dim _vto1 As String = My.Resources.LiteralPendCobro
        cfdSeccionImpuestos += cen(_vto1, _LineaImprimir) + My.Resources.CadenaSaltoLinea

        cfdSeccionImpuestos += cen(My.Resources.LiteralRuptura, _LineaImprimir) + My.Resources.CadenaSaltoLinea

        Dim _ResultadoFormateado As String
        _ResultadoFormateado = FormatNumber(subTotalNeto)
        ' The amount is given to cen with a width two less than the pending literal, then wrapped
        ' in separators on both sides. For example, a 20-character literal gives a width of 18 for
        ' the amount.
        _ResultadoFormateado = cen(_ResultadoFormateado, _vto1.Length - 2)
        _ResultadoFormateado = My.Resources.SeparadorImporte & _ResultadoFormateado & My.Resources.SeparadorImporte

        cfdSeccionImpuestos += cen(_ResultadoFormateado, _LineaImprimir) + My.Resources.CadenaSaltoLinea

        cfdSeccionImpuestos += cen(My.Resources.LiteralRuptura, _LineaImprimir) + My.Resources.CadenaSaltoLinea

        cfdSeccionImpuestos += cen(_vto1, _LineaImprimir) + My.Resources.CadenaSaltoLinea

        cfdSeccionImpuestos += cen(My.Resources.LiteralRecibiConforme & CStr(cantidadEntera), _LineaImprimir) + My.Resources.CadenaSaltoLinea

        ' If there are no observations, the fixed footer lines and the vendor line are added.
        ' Otherwise only the formatted observations are added, and the vendor code is left out.
        Dim _Observaciones As String = CFDObservaciones()
        If _Observaciones.Length = 0 Then
            cfdSeccionImpuestos += My.Resources.TextoLiteralObservacionesVacias1
            cfdSeccionImpuestos += My.Resources.TextoLiteralObservacionesVacias2
            cfdSeccionImpuestos += My.Resources.TextoLiteralVendedor & resultadoConsulta & My.Resources.CadenaSaltoLinea
            cfdSeccionImpuestos += My.Resources.CadenaSaltoLinea
            cfdSeccionImpuestos += My.Resources.TextoLiteralPiePaginaFactura1
        Else
            cfdSeccionImpuestos += CFDObservacionesTexto(_LineaImprimir, _Observaciones)
        End If

        cfdSeccionImpuestos += My.Resources.CadenaSaltoLinea

        If FechaVencimiento > New DateTime(1900, 1, 1) Then

            cfdSeccionImpuestos += My.Resources.TextoLiteralNoValidoFacturaPunteo

            cfdSeccionImpuestos += My.Resources.LiteralDiaImpresion & DateTime.Now.ToShortDateString & My.Resources.TextoConcatenacion2 & CStr(FechaVencimiento) & My.Resources.CadenaCierreVencimiento

        End If

        ' If the count is zero or negative, the For loop does not run and no padding lines are
        ' added.
        Dim _lineasRellenoPiePagina As Integer = LineasRellenoPiePagina()
        For _LineaRelleno As Integer = 1 To _lineasRellenoPiePagina
            cfdSeccionImpuestos += My.Resources.CadenaSaltoLinea
        Next

        Return cfdSeccionImpuestos
    End Function

    ''' <summary>
    ''' Appends the filler resource until the length reaches at least Longitud, so a Longitud of
    ''' zero or less returns an empty string.
    ''' </summary>
    Private Function LineaEnBlanco(Longitud As Integer) As String

        Dim _cadena As String = ""

        While (_cadena.Length < Longitud)
            _cadena &= My.Resources.CaracterRelleno
        End While

        Return _cadena
    End Function

    ''' <summary>
    ''' Cuts to the first _LineaImprimir characters. Shorter strings are returned unchanged, without
    ''' padding.
    ''' </summary>
    Private Function Truncar(Cadena As String, _LineaImprimir As Integer) As String
        If Cadena.Length > _LineaImprimir Then
            Return Cadena.Substring(0, _LineaImprimir)
        Else
            Return Cadena
        End If
    End Function

    ''' <summary>
    ''' Lays out three columns at 40%, 30% and 30% of the width: the concept is padded on the right,
    ''' the other two on the left. Width 40 gives 16+12+12=40. Width 42 rounds up to 17+13+13=43, so
    ''' one leading pad is removed from the middle column to reach 42 when EspacioRelleno is one
    ''' character. Inputs that are already longer are never cut.
    ''' </summary>
    Private Function LineaConcepto(Concepto As String, cadena As String, Importe As String, _lineaImpresion As Integer) As String

        While Len(Concepto) < _lineaImpresion * 0.4
            Concepto &= My.Resources.EspacioRelleno
        End While

        While Len(cadena) < _lineaImpresion * 0.3
            cadena = My.Resources.EspacioRelleno & cadena
        End While

        While Len(Importe) < _lineaImpresion * 0.3
            Importe = My.Resources.EspacioRelleno & Importe
        End While

        Dim r As String = Concepto & cadena & Importe

        If Len(r) > _lineaImpresion Then
            If Mid(cadena, 1, 1) = My.Resources.EspacioRelleno Then
                cadena = Mid(cadena, 2)
            End If
            r = Concepto & cadena & Importe
        End If

        Return r
    End Function

    ''' <summary>
    ''' If there is no row or the field is null, returns the TextoResultadoVacio resource text
    ''' instead of an empty string.
    ''' </summary>
    Private Function CFDTextoAdicional() As String
        Dim strObservacion As String = My.Resources.TextoResultadoVacio

        Dim _Leer As System.Data.DataTableReader
        _Leer = _Con.ConsultaBD_DataTableReader(My.Resources.SQLTextoAdicional)
        If _Leer.Read() Then
            If Not IsDBNull(_Leer.Item(My.Resources.CampoTextoAdicional)) Then
                strObservacion = _Leer.Item(My.Resources.CampoTextoAdicional)
            End If
        End If
        _Leer.Close()

        Return strObservacion
    End Function

    ''' <summary>
    ''' Returns True only when the first row's Partidas count is above zero. No row gives False.
    ''' </summary>
    Private Function EstadoCargoAnticipo(numeroFactura As Long) As Boolean
        Dim respuesta As Boolean = False

        Dim _Leer As System.Data.DataTableReader
        _Leer = _Con.ConsultaBD_DataTableReader(My.Resources.SQLCuentaPartidasNoLiquidadasCAE & CStr(numeroFactura))
        If _Leer.Read Then
            If (_Leer.Item("Partidas") > 0) Then
                respuesta = True
            End If
        End If
        _Leer.Close()

        Return respuesta

    End Function

    ''' <summary>
    ''' Returns the first row's observation field, or an empty string when there is no row or the
    ''' value is null. relleno uses that empty string to decide which footer to print.
    ''' </summary>
    Private Function CFDObservaciones() As String
        Dim strObservacion As String = ""
        Dim strConsulta As String = My.Resources.SQLObservaciones

        Dim _Leer As System.Data.DataTableReader
        _Leer = _Con.ConsultaBD_DataTableReader(strConsulta)
        If _Leer.Read() Then
            If Not IsDBNull(_Leer.Item(My.Resources.CampoObservaciones)) Then
                strObservacion = _Leer.Item(My.Resources.CampoObservaciones)
            End If
        End If
        _Leer.Close()

        Return strObservacion
    End Function

    ''' <summary>
    ''' Same as CFDObservaciones but runs the SQLObservaciones2 query, reading the same field name.
    ''' </summary>
    Private Function CFDObservaciones2() As String
        Dim strObservacion As String = ""
        Dim strConsulta As String = My.Resources.SQLObservaciones2

        Dim _Leer As System.Data.DataTableReader
        _Leer = _Con.ConsultaBD_DataTableReader(strConsulta)
        If _Leer.Read() Then
            If Not IsDBNull(_Leer.Item(My.Resources.CampoObservaciones)) Then
                strObservacion = _Leer.Item(My.Resources.CampoObservaciones)
            End If
        End If
        _Leer.Close()

        Return strObservacion
    End Function

    ''' <summary>
    ''' Centres the image horizontally within the printable width and draws it at the top edge.
    ''' HasMorePages stays False, so a single page is printed.
    ''' </summary>
    Private Sub imprimir(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Single = e.PageSettings.PrintableArea.Width / 2 - (_imagen.Width / 2)
        e.Graphics.DrawImage(_imagen, x, 0)
    End Sub

    ''' <summary>
    ''' An empty printer name shows a message. Names containing "pdf" in any case are skipped
    ''' silently. The parameter has the same name as the field, so Me._imagen is needed to store it
    ''' for imprimir.
    ''' </summary>
    Public Sub ImprimirImagen(impresora As String, _imagen As Image)
        Dim _prndoc As Printing.PrintDocument

        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("pdf") Then
                _prndoc = New Printing.PrintDocument()
                _prndoc.PrinterSettings.PrinterName = impresora
                _prndoc.PrintController = New System.Drawing.Printing.StandardPrintController() 'evita que salga cuadro de dialogo de impresion
                Me._imagen = _imagen
                Dim _bandeja As New Printing.PaperSource
                _bandeja.SourceName = My.Resources.PapelJSPA4B
                _bandeja.RawKind = 276
                _prndoc.DefaultPageSettings.PaperSource = _bandeja
                ' Each call creates a new PrintDocument and attaches the handler to that new
                ' document.
                AddHandler _prndoc.PrintPage, AddressOf imprimir
                _prndoc.Print()
            End If
        Else
            MsgBox(My.Resources.TextoIntroduzcaNombreImpresora, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Right-aligns text in a field of Longitud characters: longer text is cut, shorter text is
    ''' padded on the left. "ABCDE" with 3 gives "ABC", and "AB" with 5 gives three pads followed by
    ''' "AB".
    ''' </summary>
    Private Function SepDerIzq(cadena As String, Longitud As Integer) As String
        Dim resultado As String = ""
        Dim _longCadena As Integer = cadena.Length

        If (_longCadena > Longitud) Then
            Dim _cuanto As Integer = _longCadena - Longitud
            resultado = cadena.Remove(Longitud, _cuanto)
        Else
            resultado = cadena
        End If

        _longCadena = Longitud - resultado.Length
        For _a As Integer = 1 To _longCadena
            resultado = My.Resources.EspacioRelleno & resultado
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Left-pads valor3 so that valor2 followed by valor3 reaches valor1 characters. For 10,
    ''' "Total" and "12" the result is "Total" plus three pads plus "12". If valor2 already fills
    ''' the width, valor3 is not padded.
    ''' </summary>
    Private Function cen2(valor1 As Integer, valor2 As String, valor3 As String) As String

        While (Len(valor3) < (valor1 - Len(valor2)))
            valor3 = My.Resources.EspacioRelleno & valor3
        End While

        Return valor2 + valor3

    End Function

End Class
