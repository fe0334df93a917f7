' Builds the fixed-width text bodies of printed tickets from line templates stored in the
' database. Each builder runs a fixed sequence of stored queries through m_ConexionBD and takes
' column 1 of the first row as a template. It expands that template for the given sale and item
' with ObtenerLineaDesdeTexto and appends the result with a newline only when it is not blank.
' Header rows go through CP_CreaLinea at the requested width. Every ticket ends with the
' enterQRCode resource and a dash separator of that width, so the order of the queries fixes the
' order of the printed lines.
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports ThoughtWorks.QRCode.Codec

Partial Public Class ImprimirVF_F

#Region "Miembros"
    ''' <summary>
    ''' Shared connection that every builder uses to run its query resources; it must be assigned
    ''' before any builder runs, or the first ConsultaBD_DataTableReader call fails on Nothing.
    ''' </summary>
    Dim m_ConexionBD As ConexionNet
    ''' <summary>
    ''' Chooses the product-code label in GenerarCodigoProdHTML: lbl_CodigoProd when True,
    ''' lbl_CodigoProdWW otherwise.
    ''' </summary>
    Dim m_esPDFFacturaxProducto As Boolean
#End Region

#Region "Funciones/Procedimientos Privados"
    ''' <summary>
    ''' Returns the product-code block for one sale item: template queries 001 to 005, a blank line,
    ''' queries 006 to 010, then enterQRCode, the right-aligned code label and a dash separator of
    ''' aLargoMaxLinea. Each template is expanded with the third flag set to True, while the ticket
    ''' builders below pass False there.
    ''' </summary>
    Private Function GenerarCodigoProdHTML(ByVal aLargoMaxLinea As Integer, ByVal aIdVenta As Long, ByVal aNumeroItem As Integer) As String
        Dim str_HTML As String = ""

        Dim lDataTableReader As System.Data.DataTableReader
        Dim lCodigoProd As String = ""

        ' Only the first row of each query is read, and column 1 holds the template; a query with
        ' no rows or a NULL template adds nothing.
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_001)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                ' Templates that expand to whitespace only are dropped, so missing data leaves no
                ' empty row on the ticket.
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        ' The same read, expand and append step repeats for each query resource, and this order is
        ' the printed order.
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_002)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_003)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_004)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_005)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        ' This blank line separates the 001–005 group from the 006–010 group even when either
        ' group produced no lines.
        str_HTML = str_HTML + Environment.NewLine
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_006)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_007)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_008)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_009)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_010)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lCodigoProd = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItem, False, False, True, False)
                If lCodigoProd.Trim.Length > 0 Then
                    str_HTML = str_HTML + lCodigoProd + Environment.NewLine
                End If
            End If
        End If
        ' The QR marker comes after all data lines and before the code label, so the label and
        ' separator print below it.
        str_HTML = str_HTML + My.Resources.enterQRCode

        'CODIGO DE PRODUCTO:
        Dim lTextoCodigoProd As String = ""
        If m_esPDFFacturaxProducto Then
            ' Left-pads with spaces so the label ends exactly at the line width; e.g. width 40 and
            ' a 15-character label gives 25 spaces plus the label, 40 characters. If the label is
            ' as long as the width or longer, the loop never runs and the label is appended
            ' unpadded.
            While lTextoCodigoProd.Length < (aLargoMaxLinea - My.Resources.lbl_CodigoProd.Length)
                lTextoCodigoProd = lTextoCodigoProd + " "
            End While
            lTextoCodigoProd = lTextoCodigoProd + My.Resources.lbl_CodigoProd
        Else
            While lTextoCodigoProd.Length < (aLargoMaxLinea - My.Resources.lbl_CodigoProdWW.Length)
                lTextoCodigoProd = lTextoCodigoProd + " "
            End While
            lTextoCodigoProd = lTextoCodigoProd + My.Resources.lbl_CodigoProdWW
        End If

        str_HTML = str_HTML + lTextoCodigoProd + Environment.NewLine
        ' The separator is built for the same width, so it lines up with the padded label above
        ' it.
        str_HTML = str_HTML + GenerarSeparadorDashes(aLargoMaxLinea) + Environment.NewLine
        Return str_HTML
    End Function

    ''' <summary>
    ''' Builds a receipt ticket: title, every header line, a blank line, the expanded templates of
    ''' queries 006, 007, 008 and 012 for aNumeroItemOferta, then enterQRCode, the footer label and
    ''' a separator. aMostrarDatos is forwarded as the last flag of each expansion, and this ticket
    ''' and the dated one are the only builders that can set that flag.
    ''' </summary>
    Private Function GenerarTicketComprobante(ByVal aLargoMaxLinea As Integer, ByVal aIdVenta As Long, ByVal aNumeroItemOferta As Integer, ByVal aMostrarDatos As Boolean) As String
        Dim str_HTML As String

        ' The title goes through CP_CreaLinea at the same width as the header rows.
        str_HTML = CP_CreaLinea(My.Resources.lbl_TituloTicket, aLargoMaxLinea) + Environment.NewLine

        Dim lDataTableReader As System.Data.DataTableReader
        Dim lLinea As String = ""

        ' Unlike the template queries, every row of the header query is used, each with its column
        ' 1 passed through CP_CreaLinea; rows that come out blank are skipped.
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarLineasEncabezado)
        While lDataTableReader.Read
            lLinea = CP_CreaLinea(lDataTableReader.Item(1), aLargoMaxLinea)
            If Trim(lLinea).Length > 0 Then
                str_HTML = str_HTML + lLinea + Environment.NewLine
            End If
        End While
        ' The blank line after the header is added even when the header query returned no rows.
        str_HTML = str_HTML + Environment.NewLine

        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_006)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                ' The item number and the aMostrarDatos flag come from the caller here, while
                ' GenerarTicketConFecha fixes them at 2 and False.
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItemOferta, False, False, False, aMostrarDatos)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_007)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItemOferta, False, False, False, aMostrarDatos)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_008)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItemOferta, False, False, False, aMostrarDatos)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        ' Query 012 replaces the 009/010 queries used by the product-code block; it is the last
        ' data line before the QR marker.
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_012)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, aNumeroItemOferta, False, False, False, aMostrarDatos)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        str_HTML = str_HTML + My.Resources.enterQRCode
        ' No newline is added after lbl_PieTicket here, so the footer must carry its own line
        ' break or the separator prints on the same line.
        str_HTML = str_HTML + My.Resources.lbl_PieTicket
        str_HTML = str_HTML + GenerarSeparadorDashes(aLargoMaxLinea) + Environment.NewLine
        Return str_HTML
    End Function

    ''' <summary>
    ''' Builds a dated ticket with the same title-style header and the 006, 007, 008 and 012 block
    ''' as the receipt, but always for item number 2 with all expansion flags False. It then adds a
    ''' labelled date line and two labelled free-text lines before enterQRCode and the separator.
    ''' </summary>
    Private Function GenerarTicketConFecha(ByVal aLargoMaxLinea As Integer, ByVal aIdVenta As Long, ByVal aFecha As DateTime, ByVal aTexto1 As String, ByVal aTexto2 As String) As String
        Dim str_HTML As String

        ' Uses its own title resource, lbl_TituloTicketFecha, but the same width handling as the
        ' receipt title.
        str_HTML = CP_CreaLinea(My.Resources.lbl_TituloTicketFecha, aLargoMaxLinea) + Environment.NewLine

        Dim lDataTableReader As System.Data.DataTableReader
        Dim lLinea As String = ""

        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarLineasEncabezado)
        While lDataTableReader.Read
            lLinea = CP_CreaLinea(lDataTableReader.Item(1), aLargoMaxLinea)
            If Trim(lLinea).Length > 0 Then
                str_HTML = str_HTML + lLinea + Environment.NewLine
            End If
        End While
        str_HTML = str_HTML + Environment.NewLine

        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_006)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                ' The item number is fixed at 2 for every template in this ticket, whatever the
                ' caller is printing.
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, 2, False, False, False, False)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_007)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, 2, False, False, False, False)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_008)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, 2, False, False, False, False)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        lDataTableReader = m_ConexionBD.ConsultaBD_DataTableReader(My.Resources.BuscarParaFacturarPV_012)
        If lDataTableReader.Read Then
            If Not IsDBNull(lDataTableReader.Item(1)) Then
                lLinea = ObtenerLineaDesdeTexto(lDataTableReader.Item(1), aIdVenta, 2, False, False, False, False)
                If lLinea.Trim.Length > 0 Then
                    str_HTML = str_HTML + lLinea + Environment.NewLine
                End If
            End If
        End If
        ' ToShortDateString follows the current culture's short date pattern, so the printed date
        ' format changes with the machine's regional settings; the time part of aFecha is dropped.
        str_HTML = str_HTML + My.Resources.lbl_Fecha + aFecha.ToShortDateString + Environment.NewLine
        ' aTexto1 and aTexto2 are appended as given, without CP_CreaLinea, so text longer than
        ' aLargoMaxLinea is neither wrapped nor cut.
        str_HTML = str_HTML + My.Resources.lbl_Dato1 + aTexto1 + Environment.NewLine
        str_HTML = str_HTML + My.Resources.lbl_Dato2 + aTexto2 + Environment.NewLine
        str_HTML = str_HTML + My.Resources.enterQRCode
        str_HTML = str_HTML + GenerarSeparadorDashes(aLargoMaxLinea) + Environment.NewLine
        Return str_HTML
    End Function

#End Region


End Class
