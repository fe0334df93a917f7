' Builds the fixed-width text of payment slips: a card-payment voucher and a payment receipt, each
' made of lines tamano characters wide joined by retorneLinea. Both builders read their data
' through the shared cn connection and center most lines with fAlinearCentro. Each then appends
' either a database legend or a fallback name line, and ends with fObtenerLineasAvance blank
' lines. Small helpers pad, truncate and split text into columns of the same width. Lookup
' functions return the first row's value, or an empty string when no row or a null comes back.
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Drawing
Imports FacturacionElectronicaPV.ConstantesPV
Imports Microsoft.Reporting.WinForms
Imports System.Web

Partial Public Class Imprimir_F

    ''' <summary>
    ''' Connection used by every query in this class; it must be set before any of these functions
    ''' runs, since each one calls ConsultaBD_DataTableReader on it.
    ''' </summary>
    Private cn As ConexionNet


#Region "Imprimir por BD"

    ''' <summary>
    ''' Builds the card voucher in this order: one centered line per row of consultaPOSPagos, the
    ''' title and amount block, the authorization line, the legend or name fallback, an optional
    ''' date and card line, and the feed lines.
    ''' </summary>
    Private Function fHTMLTTC_BD(ByVal tamano As Integer, ByVal codigoTC As String, ByVal tarjeta As String, ByVal autorizacion As String, ByVal monto2 As String) As String
        Dim nombreTC As String = ""
        Dim html As String = ""

        Dim dr_aux As DataTableReader
        dr_aux = cn.ConsultaBD_DataTableReader(consultaEmpresas)


        ' Only the first row is read; with no row nombreTC stays empty, and the fallback block
        ' prints an empty name.
        If dr_aux.Read Then
            nombreTC = IIf(IsDBNull(dr_aux.Item(colNombre)), "", dr_aux.Item(colNombre))
        End If


        Dim dr As DataTableReader
        dr = cn.ConsultaBD_DataTableReader(consultaPOSPagos)

        Dim strTitulo As String
        Dim strTotalPagar As String
        Dim leyenda As String
        Dim lineasAvance As Integer
        Dim pagos As String

        While dr.Read

            pagos = fAlinearCentro(CStr(dr.Item(colCodigo)), tamano)
            ' Rows whose centered code is only blanks are skipped, so they add no empty line.
            If Trim(pagos).Length > 0 Then
                html = html & pagos & retorneLinea
            End If

        End While

        html &= retorneLinea

        html = html & fAlinearCentro("", tamano) & retorneLinea

        strTitulo = ""

        html = html & fAlinearCentro(strTitulo, tamano) & retorneLinea

        html = html & fAlinearCentro("", tamano) & retorneLinea

        ' codigoTC fills the amount slot; it is centered twice, first within the title width and
        ' then within the full width.
        strTotalPagar = codigoTC

        strTotalPagar = fAlinearCentro(strTotalPagar, strTitulo.Length - 2)

        strTotalPagar = "" & strTotalPagar & ""

        html = html & fAlinearCentro(strTotalPagar, tamano) & retorneLinea

        html = html & fAlinearCentro("", tamano) & retorneLinea

        html = html & fAlinearCentro(strTitulo, tamano) & retorneLinea

        html = html & fAlinearCentro("" & autorizacion, tamano) & retorneLinea

        leyenda = fObtenerLeyendaTarjeta()

        ' The name fallback is used only when no card legend is configured; otherwise the stored
        ' legend replaces it entirely.
        If leyenda.Length = 0 Then
            html &= ""
            html &= ""
            html = html & "" & nombreTC & retorneLinea
            html &= retorneLinea
            ' CDbl parses monto2 with the current culture and throws InvalidCastException on
            ' non-numeric text; a zero or negative amount leaves out the amount line.
            If CDbl(monto2) > 0 Then
                html &= ""
                html = html & "" & monto2 & retorneLinea
                html &= retorneLinea
            End If
            html &= ""
        Else
            html &= fFormatearLeyenda(tamano, leyenda)
        End If

        html &= retorneLinea

        ' The date and card line is written only when a card value was passed.
        If tarjeta.Length > 0 Then
            html &= ""
            html = html & "" & DateTime.Now.ToShortDateString() & "" & tarjeta & ""
        End If

        ' Extra blank lines at the end; a count of zero or less adds none, because the loop body
        ' never runs.
        lineasAvance = fObtenerLineasAvance()

        For s As Integer = 1 To lineasAvance
            html &= retorneLinea
        Next

        Return html
    End Function

    ''' <summary>
    ''' Builds the payment receipt: the company name, up to eight header lines from one
    ''' configuration row, then the amount and date of payment idPago laid out like the card
    ''' voucher.
    ''' </summary>
    Private Function fHTMLComprobantePago_BD(ByVal tamano As Integer, ByVal idPago As Long) As String
        Dim nombreEmpresa As String = ""
        Dim html As String = ""

        Dim dr As DataTableReader
        dr = cn.ConsultaBD_DataTableReader(consultaEmpresas)

        If dr.Read Then
            nombreEmpresa = IIf(IsDBNull(dr.Item(colNombre)), "", dr.Item(colNombre))
        End If

        dr.Close()

        dr = cn.ConsultaBD_DataTableReader("")

        Dim monto As Double
        Dim fecha As DateTime
        Dim drPago As DataTableReader
        Dim strTitulo As String
        Dim strMonto As String
        Dim leyenda As String
        Dim lineasAvance As Integer
        Dim negrita As Boolean

        If dr.Read Then
            ' One flag from the row sets bold for all eight header lines; if the query returns no
            ' row, no header is printed.
            negrita = CBool(dr.Item(""))
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
            html &= fFormatearLineaEncabezado(IIf(IsDBNull(dr.Item("")), "", dr.Item("")), tamano, negrita, HorizontalAlignment.Center)
        End If

        dr.Close()

        html &= retorneLinea

        monto = 0.0
        ' Sentinel values kept when the payment row is missing, so the amount prints as zero and
        ' the date line is left out.
        fecha = New DateTime(1900, 1, 1)

        ' idPago is appended to the query text as a string, not passed as a parameter.
        drPago = cn.ConsultaBD_DataTableReader("" & CStr(idPago))

        If drPago.Read Then
            monto = CDbl(drPago.Item(""))
            fecha = CDate(drPago.Item(""))
        End If

        html = html & fAlinearCentro("", tamano) & retorneLinea

        strTitulo = ""

        html = html & fAlinearCentro(strTitulo, tamano) & retorneLinea

        html = html & fAlinearCentro("", tamano) & retorneLinea

        ' FormatNumber uses decimales digits and the current culture; for example, 1234.5 with two
        ' decimals gives "1,234.50" under an en-US culture.
        strMonto = FormatNumber(monto, decimales)

        strMonto = fAlinearCentro(strMonto, strTitulo.Length - 2)

        strMonto = "" & strMonto & ""

        html = html & fAlinearCentro(strMonto, tamano) & retorneLinea

        html = html & fAlinearCentro("", tamano) & retorneLinea

        html = html & fAlinearCentro(strTitulo, tamano) & retorneLinea

        html = html & fAlinearCentro("" & CStr(idPago), tamano) & retorneLinea

        leyenda = fObtenerLeyendaRecibo()

        If leyenda.Length = 0 Then
            html &= ""
            html &= ""
            html = html & "" & nombreEmpresa & retorneLinea
            html &= retorneLinea
            html &= ""
        Else
            html &= fFormatearLeyenda(tamano, leyenda)
        End If

        html &= retorneLinea

        ' The date line appears only when a payment row was found and its date is later than the
        ' sentinel.
        If fecha > New DateTime(1900, 1, 1) Then
            html &= ""
            html = html & "" & DateTime.Now.ToShortDateString() & "" & CStr(fecha) & ""
        End If

        lineasAvance = fObtenerLineasAvance()

        For t As Integer = 1 To lineasAvance
            html &= retorneLinea
        Next

        Return html
    End Function

#End Region

#Region "Copia factura "

    ''' <summary>
    ''' Appends caracterEspacio until the length reaches tamano; a tamano of zero or less returns an
    ''' empty string.
    ''' </summary>
    Private Function fLlenarEspacios(ByVal tamano As Integer) As String
        ' esta funcion llena esapacio en blanco

        Dim subTotal As String = ""

        While subTotal.Length < tamano
            subTotal = subTotal & caracterEspacio
        End While

        Return subTotal
    End Function

    ''' <summary>
    ''' Cuts text to its first tamano characters; shorter text comes back unchanged, and a negative
    ''' tamano with non-empty text makes Substring throw ArgumentOutOfRangeException.
    ''' </summary>
    Private Function fRecortarTexto(ByVal texto As String, ByVal tamano As Integer) As String
        If texto.Length > tamano Then
            Return texto.Substring(0, tamano)
        Else
            Return texto
        End If
    End Function

#End Region

#Region "Comprobante de Reimpresion"

    ''' <summary>
    ''' Pads the first column on the right to 40% of tamano and the other two on the left to 30%,
    ''' rounding each share up. For example, with tamano 42 the columns become 17, 13 and 13
    ''' characters (43 in all), and one leading space is then taken from the middle column to give
    ''' 42.
    ''' </summary>
    Private Function fAlinearTresColumnas(ByVal columna1 As String, ByVal columna2 As String, ByVal columna3 As String, ByVal tamano As Integer) As String
        While Len(columna1) < tamano * 0.4
            columna1 &= caracterEspacio
        End While

        While Len(columna2) < tamano * 0.3
            columna2 = caracterEspacio & columna2
        End While

        While Len(columna3) < tamano * 0.3
            columna3 = caracterEspacio & columna3
        End While

        Dim subTotal As String
        subTotal = columna1 & columna2 & columna3

        ' Overflow is taken only from leading spaces of the middle column; anything that column
        ' cannot absorb stays in the result.
        If subTotal.Length > tamano Then
            Dim letrasQueSobran As Integer = subTotal.Length - tamano

            For i As Integer = 1 To letrasQueSobran
                If Mid(columna2, 1, 1) = caracterEspacio Then
                    columna2 = Mid(columna2, 2)
                End If
            Next

            subTotal = columna1 & columna2 & columna3

        End If

        Return subTotal
    End Function

#End Region

    ''' <summary>
    ''' Returns the first row's value, or an empty string when there is no row or the value is null.
    ''' </summary>
    Private Function fObtenerValorConfiguracion() As String
        Dim valor As String = ""
        Dim dr As DataTableReader = cn.ConsultaBD_DataTableReader("")

        If dr.Read Then
            If Not IsDBNull(dr.Item("")) Then
                valor = dr.Item("")
            End If
        End If

        Return valor
    End Function

    Private Function fValidarComprobante(ByVal idComprobante As Long) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The id is concatenated into the query text; a missing row or a null name gives an empty
    ''' string.
    ''' </summary>
    Private Function fObtenerNombreByID(ByVal id As Long) As String
        Dim nombre As String = ""
        Dim consulta As String = "" & CStr(id) & ""
        Dim dr As DataTableReader = cn.ConsultaBD_DataTableReader(consulta)

        If dr.Read Then
            nombre = IIf(IsDBNull(dr.Item(colNombre)), "", dr.Item(colNombre))
        End If

        Return nombre
    End Function

    ''' <summary>
    ''' An empty result here makes fHTMLTTC_BD print its name and amount fallback instead of a
    ''' legend.
    ''' </summary>
    Private Function fObtenerLeyendaTarjeta() As String
        Dim leyenda As String = ""
        Dim consulta As String = ""
        Dim dr As DataTableReader = cn.ConsultaBD_DataTableReader(consulta)

        If dr.Read Then
            If Not IsDBNull(dr.Item("")) Then
                leyenda = dr.Item("")
            End If
        End If

        Return leyenda
    End Function

    ''' <summary>
    ''' Formats the legend line by line when it contains retorneLinea, splitting on carriage
    ''' returns; otherwise it formats the whole text as one line.
    ''' </summary>
    Private Function fFormatearLeyenda(ByVal tamano As Integer, ByVal texto As String) As String
        Dim resultado As String = ""

        If texto.Contains(retorneLinea) Then
            Dim lineas As String() = texto.Split(ControlChars.Cr)
            For Each linea As String In lineas
                resultado &= fFormatearLineaLeyenda(tamano, linea)
            Next
        Else
            resultado &= fFormatearLineaLeyenda(tamano, texto)
        End If

        ' Drops the last two characters of the formatted result; a result of two characters or
        ' fewer is returned as is.
        If resultado.Length > 2 Then
            resultado = resultado.Substring(0, resultado.Length - 2)
        End If

        Return resultado
    End Function

End Class
