' Builds three kinds of printable header text as plain strings, each put together line by line
' from database rows read through the shared ConexionNet connection. Every section runs a query
' whose text comes from CadenasProtegidas.Leer and takes the column named by key 55819. It appends
' that value only when the formatted result is not blank, so empty or null rows drop out. The full
' header routes its rows through MontaLineaImprimiblePrint and closes with a padded label chosen
' by limpiarSuministros. The summary and date variants start with centered rows from a multi-row
' query and then reuse three of the same single-row queries plus one more, and all three end with
' a LineaSeparadora line of the requested width.
Partial Public Class Imprimir_F

    ''' <summary>
    ''' Connection used for every header query in this part of the class. None of these methods
    ''' assigns it, so a Nothing value makes the first query call throw NullReferenceException.
    ''' </summary>
    Private conConnectionString_ As ConexionNet

    ''' <summary>
    ''' Selects which of two fixed suffixes ends the padded label in ImprimeCabecera: key 56750 when
    ''' True, 56787 when False. It changes only that label, not the queried rows.
    ''' </summary>
    Private limpiarSuministros As Boolean


    ''' <summary>
    ''' Returns the full header: ten single-row query sections in two blocks of five, split by one
    ''' extra 50067 string, then the 49211 string, the padded label and a separator line.
    ''' lngTamanioLinea sets the width of the label and separator. lngLocturno and intCuenta are
    ''' passed unchanged to MontaLineaImprimiblePrint for every section.
    ''' </summary>
    Private Function ImprimeCabecera(ByVal lngTamanioLinea As Int32, ByVal lngLocturno As Long, ByVal intCuenta As Integer) As String
        Dim strCabecera As String = ""
        Dim lePt_leer As System.Data.DataTableReader
        Dim strCadLeida As String
        Dim strEtiqueta As String

        ' Each section reads only the first row. If the query returns no rows, Read is False and
        ' the section adds nothing, and a DBNull in the 55819 column is skipped the same way.
        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(55724))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                ' A line that is only whitespace after formatting is dropped together with its
                ' trailing string, so a blank stored value leaves no empty line.
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(55838))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(55933))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56028))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56123))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        ' Extra string placed between the first five sections and the last five. It is appended
        ' even when every section above was skipped.
        strCabecera = strCabecera & CadenasProtegidas.Leer(50067)

        ' Queries 56218, 56370 and 56465 are also used by the summary and date headers. Here they
        ' are formatted with the flag pattern False, False, True, False, whereas those headers
        ' pass False in the third position.
        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56218))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56370))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56465))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56560))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56655))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, True, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        ' Appended once after all ten sections and before the label line, however many sections
        ' produced output.
        strCabecera = strCabecera & CadenasProtegidas.Leer(49211)

        ' The label starts as the 16226 string and is padded with the 12931 string while it is
        ' shorter than lngTamanioLinea minus the suffix length; the suffix is then appended so the
        ' label ends at the right edge. For example, with width 40, a 10-character suffix, a
        ' 6-character start and a 1-character pad, padding stops at 30 characters and the label is
        ' 40 long. A start already at or past the target gets no padding, and the line can then
        ' exceed the width.
        strEtiqueta = CadenasProtegidas.Leer(16226)
        ' Both branches pad the same way; only the suffix, and so the padding target, differs.
        If limpiarSuministros Then
            While strEtiqueta.Length < lngTamanioLinea - CadenasProtegidas.Leer(56750).Length
                strEtiqueta = strEtiqueta & CadenasProtegidas.Leer(12931)
            End While
            strEtiqueta = strEtiqueta & CadenasProtegidas.Leer(56750)
        Else
            While strEtiqueta.Length < lngTamanioLinea - CadenasProtegidas.Leer(56787).Length
                strEtiqueta = strEtiqueta & CadenasProtegidas.Leer(12931)
            End While
            strEtiqueta = strEtiqueta & CadenasProtegidas.Leer(56787)
        End If

        strCabecera = strCabecera & strEtiqueta & CadenasProtegidas.Leer(50067)
        ' The separator line uses the same width as the label and follows it.
        strCabecera = strCabecera & LineaSeparadora(lngTamanioLinea) & CadenasProtegidas.Leer(50067)

        Return strCabecera
    End Function

    ''' <summary>
    ''' Returns the summary header: a centered title, centered rows from query 56884, an extra 50067
    ''' string, four single-row sections, then the 49211 and 57121 strings and a separator line.
    ''' blnMarca is passed only as the last MontaLineaImprimiblePrint flag.
    ''' </summary>
    Private Function ImprimeCabeceraResumen(ByVal lngTamanioLinea As Int32, ByVal lngLocturno As Long, ByVal intCuenta As Integer, ByVal blnMarca As Boolean) As String
        Dim strCabecera As String
        Dim lePt_leer As System.Data.DataTableReader
        Dim strCadLeida As String

        strCabecera = CentraTexto(CadenasProtegidas.Leer(56837), lngTamanioLinea) & CadenasProtegidas.Leer(50067)

        ' Unlike the single-row sections, this loop appends every row the query returns. Each row
        ' is centered with CentraTexto rather than formatted by MontaLineaImprimiblePrint, so
        ' lngLocturno and intCuenta do not affect these lines.
        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56884))
        While lePt_leer.Read
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = CentraTexto(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngTamanioLinea)
                ' A value that centers to nothing but spaces is dropped along with its trailing
                ' string.
                If Trim(strCadLeida).Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End While

        strCabecera = strCabecera & CadenasProtegidas.Leer(50067)

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56218))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                ' The third flag is False here, unlike in ImprimeCabecera, and the fourth carries
                ' the caller's blnMarca.
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, False, blnMarca)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56370))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, False, blnMarca)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56465))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, False, blnMarca)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        ' Query 57024 appears only in the summary and date headers; the full header has different
        ' sections in its place.
        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(57024))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, intCuenta, False, False, False, blnMarca)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        strCabecera = strCabecera & CadenasProtegidas.Leer(49211)
        ' Both fixed strings are appended unconditionally, before the separator line.
        strCabecera = strCabecera & CadenasProtegidas.Leer(57121)
        strCabecera = strCabecera & LineaSeparadora(lngTamanioLinea) & CadenasProtegidas.Leer(50067)

        Return strCabecera
    End Function

    ''' <summary>
    ''' Returns a dated header: a centered title and centered rows as in the summary header, the
    ''' same four single-row sections, then three labelled lines with the date and two references.
    ''' It ends with the 49211 string and a separator line.
    ''' </summary>
    Private Function ImprimeCabeceraFecha(ByVal lngTamanioLinea As Int32, ByVal lngLocturno As Long, ByVal dtFecha As DateTime, ByVal strReferencia1 As String, ByVal strReferencia2 As String) As String
        Dim strCabecera As String
        Dim lePt_leer As System.Data.DataTableReader
        Dim strCadLeida As String

        ' The title from key 57142 is centered to lngTamanioLinea, and the centered rows from
        ' query 56884 follow directly after it.
        strCabecera = CentraTexto(CadenasProtegidas.Leer(57142), lngTamanioLinea)

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56884))
        While lePt_leer.Read
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = CentraTexto(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngTamanioLinea)
                If Trim(strCadLeida).Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End While

        strCabecera = strCabecera & CadenasProtegidas.Leer(50067)

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56218))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                ' The account argument is fixed at 2 and every flag is False in these four
                ' sections, so lngLocturno is the only caller value that reaches
                ' MontaLineaImprimiblePrint.
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, 2, False, False, False, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56370))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, 2, False, False, False, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(56465))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, 2, False, False, False, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        lePt_leer = conConnectionString_.ConsultaBD_DataTableReader(CadenasProtegidas.Leer(57024))
        If lePt_leer.Read Then
            If Not IsDBNull(lePt_leer.Item(CadenasProtegidas.Leer(55819))) Then
                strCadLeida = MontaLineaImprimiblePrint(CStr(lePt_leer.Item(CadenasProtegidas.Leer(55819))), lngLocturno, 2, False, False, False, False)
                If strCadLeida.Trim.Length > 0 Then strCabecera = strCabecera & strCadLeida & CadenasProtegidas.Leer(50067)
            End If
        End If

        ' ToShortDateString uses the current culture's short date pattern, so the printed date
        ' order depends on the machine's regional settings.
        strCabecera = strCabecera & CadenasProtegidas.Leer(57195) & dtFecha.ToShortDateString & CadenasProtegidas.Leer(50067)
        ' Each reference is inserted as given, with no padding, trimming or width check. With &, a
        ' Nothing reference becomes an empty string, leaving only its label on the line.
        strCabecera = strCabecera & CadenasProtegidas.Leer(57228) & strReferencia1 & CadenasProtegidas.Leer(50067)
        strCabecera = strCabecera & CadenasProtegidas.Leer(57247) & strReferencia2 & CadenasProtegidas.Leer(50067)
        strCabecera = strCabecera & CadenasProtegidas.Leer(49211)
        strCabecera = strCabecera & LineaSeparadora(lngTamanioLinea) & CadenasProtegidas.Leer(50067)

        Return strCabecera
    End Function

End Class
