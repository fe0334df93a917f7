' Builds the plain-text footer and centre blocks of a printed receipt, with each line sized to a
' paper width given in characters. Each block reads footer columns from reportes..Resoluciones_FE
' for a series and passes each non-null value through RegistroResolucion. It keeps only the
' results that are not blank, each ending in CRLF. GenerarPies chooses the row whose number range
' holds the document number and ends with a right-aligned IVA notice. The two centre builders add
' centred rows, footers E to G, and for referenced documents the reference date, type and number.
' All three methods query through the shared DBM field and finish with GenerarLineaSeparadora's
' line.
Imports FacturacionElectronicaPV.EmisorCFE
Imports FacturacionElectronicaPV.Funciones_DGI
Imports FacturacionElectronicaPV.Utiles_PV
Imports System.Data.SqlClient
Imports System.Web
Imports Newtonsoft.Json
Imports System.Data
Imports System.Security.Cryptography
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.Xml.Serialization
Imports System.Net.NetworkInformation
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging

Partial Public Class ImprimirVF_R

    ''' <summary>
    ''' Connection used by every lookup in these methods; it must be assigned before any of them
    ''' runs.
    ''' </summary>
    Private DBM As ConexionNet
    ''' <summary>
    ''' Chooses which of the two IVA notice texts GenerarPies prints, the one with three leading
    ''' asterisks or the one with four.
    ''' </summary>
    Private CotizacionRemito As Boolean

    ''' <summary>
    ''' Returns footers Pie_A to Pie_G of the resolution row for serie and numero, a right-aligned
    ''' IVA notice and a separator line, all joined with CRLF.
    ''' </summary>
    Private Function GenerarPies(anchoPapel As Integer, serie As Long, numero As Integer) As String
        Dim ret As String = ""
        Dim sqlPie As String

        ' serie and numero are concatenated straight into the SQL text, so the filter matches a
        ' row only when Numero_Desde <= numero <= Numero_Hasta for that series.
        sqlPie = "select TOP 1 RFE.Pie_A AS Valor From reportes..Resoluciones_FE AS RFE " _
                  & "WHERE(RFE.Serie = " & serie _
                  & " AnD(RFE.Numero_Desde <= " & numero & " And RFE.Numero_Hasta >= " & numero & "))"
        ' If no resolution row covers numero, Read returns False and this footer is left out
        ' without an error.
        Dim drrPie As DataTableReader = DBM.ConsultaBD_DataTableReader(sqlPie)
        If drrPie.Read Then
            If Not IsDBNull(drrPie.Item("Valor")) Then
                ' RegistroResolucion turns the stored footer text into the printed line. A result
                ' that is empty or only spaces adds nothing, not even a line break.
                Dim pieLinea As String = RegistroResolucion(drrPie.Item("Valor"), serie, numero, False, False, True, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        ' Each footer column has its own query with the same filter as Pie_A, so a null in one
        ' column drops only that footer.
        sqlPie = "select TOP 1 RFE.Pie_B AS Valor From reportes..Resoluciones_FE AS RFE " _
                  & "WHERE(RFE.Serie = " & serie _
                  & " AnD(RFE.Numero_Desde <= " & numero & " And RFE.Numero_Hasta >= " & numero & "))"
        drrPie = DBM.ConsultaBD_DataTableReader(sqlPie)
        If drrPie.Read Then
            If Not IsDBNull(drrPie.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(drrPie.Item("Valor"), serie, numero, False, False, True, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        sqlPie = "select TOP 1 RFE.Pie_C AS Valor From reportes..Resoluciones_FE AS RFE " _
                  & "WHERE(RFE.Serie = " & serie _
                  & " AnD(RFE.Numero_Desde <= " & numero & " And RFE.Numero_Hasta >= " & numero & "))"
        drrPie = DBM.ConsultaBD_DataTableReader(sqlPie)
        If drrPie.Read Then
            If Not IsDBNull(drrPie.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(drrPie.Item("Valor"), serie, numero, False, False, True, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        sqlPie = "select TOP 1 RFE.Pie_D AS Valor From reportes..Resoluciones_FE AS RFE " _
                  & "WHERE(RFE.Serie = " & serie _
                  & " AnD(RFE.Numero_Desde <= " & numero & " And RFE.Numero_Hasta >= " & numero & "))"
        drrPie = DBM.ConsultaBD_DataTableReader(sqlPie)
        If drrPie.Read Then
            If Not IsDBNull(drrPie.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(drrPie.Item("Valor"), serie, numero, False, False, True, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        ' This CRLF is added even when footers A to D were all empty, so A–D and E–G are always
        ' split by a blank line and the block may start with one.
        ret = ret & vbCrLf
        sqlPie = "select TOP 1 RFE.Pie_E AS Valor From reportes..Resoluciones_FE AS RFE " _
                  & "WHERE(RFE.Serie = " & serie _
                  & " AnD(RFE.Numero_Desde <= " & numero & " And RFE.Numero_Hasta >= " & numero & "))"
        drrPie = DBM.ConsultaBD_DataTableReader(sqlPie)
        If drrPie.Read Then
            If Not IsDBNull(drrPie.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(drrPie.Item("Valor"), serie, numero, False, False, True, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        sqlPie = "select TOP 1 RFE.Pie_F AS Valor From reportes..Resoluciones_FE AS RFE " _
                  & "WHERE(RFE.Serie = " & serie _
                  & " AnD(RFE.Numero_Desde <= " & numero & " And RFE.Numero_Hasta >= " & numero & "))"
        drrPie = DBM.ConsultaBD_DataTableReader(sqlPie)
        If drrPie.Read Then
            If Not IsDBNull(drrPie.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(drrPie.Item("Valor"), serie, numero, False, False, True, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        sqlPie = "select TOP 1 RFE.Pie_G AS Valor From reportes..Resoluciones_FE AS RFE " _
                  & "WHERE(RFE.Serie = " & serie _
                  & " AnD(RFE.Numero_Desde <= " & numero & " And RFE.Numero_Hasta >= " & numero & "))"
        drrPie = DBM.ConsultaBD_DataTableReader(sqlPie)
        If drrPie.Read Then
            If Not IsDBNull(drrPie.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(drrPie.Item("Valor"), serie, numero, False, False, True, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If
        ' Blank line between the last footer and the IVA notice.
        ret = ret & vbCrLf

        ' Padding starts empty and grows only as far as the paper width needs.
        Dim espacios As String = ""
        Dim esp As String
        ' Both notices end up right-aligned to the paper. For example, with anchoPapel 56 the
        ' three-asterisk text is 50 characters and gets 6 spaces, and the four-asterisk text is 51
        ' characters and gets 5 spaces, so both lines are 56 characters long.
        If CotizacionRemito Then
            ' When anchoPapel is no larger than the notice length, the loop never runs and the
            ' notice is printed with no padding, wider than the paper.
            While espacios.Length < anchoPapel - "***Usted está pagando IVA incluido en el precio***".Length
                espacios = espacios & " "
            End While
            esp = espacios & "***Usted está pagando IVA incluido en el precio***"
        Else
            While espacios.Length < anchoPapel - "****Usted está pagando IVA incluido en el precio***".Length
                espacios = espacios & " "
            End While
            esp = espacios & "****Usted está pagando IVA incluido en el precio***"
        End If
        ret = ret & esp & vbCrLf
        ' The separator line closes the footer block.
        ret = ret & GenerarLineaSeparadora(anchoPapel) & vbCrLf

        Return ret
    End Function

    ''' <summary>
    ''' Builds the central block for documents without a reference. serie and numero choose the
    ''' resolution row, as in GenerarPies, and are passed on to RegistroResolucion together with
    ''' cEmpresaSinReferencia.
    ''' </summary>
    Private Function GenerarCentroSinReferencia(anchoPapel As Integer, serie As Long, numero As Integer, cEmpresaSinReferencia As Boolean) As String
        ' The block always opens with a centred line followed by CRLF, before any row is read.
        Dim ret As String = GenerarTextoCentrado("", anchoPapel) & vbCrLf

        Dim drr As DataTableReader = DBM.ConsultaBD_DataTableReader("")
        ' Each row read is centred to the paper width. Rows whose centred text trims to nothing
        ' are dropped, so blank values add no empty lines.
        While drr.Read
            Dim linea As String = GenerarTextoCentrado(CStr(drr.Item("Valor")), anchoPapel)
            If Trim(linea).Length > 0 Then ret = ret & linea & vbCrLf
        End While
        ' Blank line between the centred rows and the resolution footers.
        ret = ret & vbCrLf

        ' As in GenerarPies, each footer comes from the row of this series whose number range
        ' holds numero.
        drr = DBM.ConsultaBD_DataTableReader("select TOP 1 RFE.Pie_E AS Valor From reportes..Resoluciones_FE AS RFE WHERE RFE.Serie = " & serie & " AND RFE.Numero_Desde <= " & numero & " AND RFE.Numero_Hasta >= " & numero)
        ' Only footers E, F and G are printed here; Pie_A to Pie_D are not used in this block.
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                ' Unlike GenerarPies, the third flag is False and the last argument carries
                ' cEmpresaSinReferencia, so RegistroResolucion can return different text for the
                ' same stored value.
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, numero, False, False, False, cEmpresaSinReferencia)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        drr = DBM.ConsultaBD_DataTableReader("select TOP 1 RFE.Pie_F AS Valor From reportes..Resoluciones_FE AS RFE WHERE RFE.Serie = " & serie & " AND RFE.Numero_Desde <= " & numero & " AND RFE.Numero_Hasta >= " & numero)
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, numero, False, False, False, cEmpresaSinReferencia)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        drr = DBM.ConsultaBD_DataTableReader("select TOP 1 RFE.Pie_G AS Valor From reportes..Resoluciones_FE AS RFE WHERE RFE.Serie = " & serie & " AND RFE.Numero_Desde <= " & numero & " AND RFE.Numero_Hasta >= " & numero)
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, numero, False, False, False, cEmpresaSinReferencia)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        drr = DBM.ConsultaBD_DataTableReader("")
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, numero, False, False, False, cEmpresaSinReferencia)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        ' A blank line and then the separator line close the block. The empty-string concatenation
        ' between them adds nothing.
        ret = ret & vbCrLf
        ret = ret & ""
        ret = ret & GenerarLineaSeparadora(anchoPapel) & vbCrLf

        Return ret
    End Function

    ''' <summary>
    ''' Builds the central block for documents that refer to an earlier one: centred rows, footers E
    ''' to G for the series, and then the reference date, type and number, each on its own line. The
    ''' resolution row is chosen by serie only. RegistroResolucion always receives 2 as the number
    ''' argument and False for all four flags.
    ''' </summary>
    Private Function GenerarCentroConReferencia(anchoPapel As Integer, serie As Long, fechaReferencia As Date, tipoReferencia As String, numeroReferencia As String) As String
        Dim ret As String = GenerarTextoCentrado("", anchoPapel) & vbCrLf

        Dim drr As DataTableReader = DBM.ConsultaBD_DataTableReader("")
        While drr.Read
            Dim linea As String = GenerarTextoCentrado(CStr(drr.Item("Valor")), anchoPapel)
            If Trim(linea).Length > 0 Then ret = ret & linea & vbCrLf
        End While
        ' Blank line between the centred rows and the footers, as in GenerarCentroSinReferencia.
        ret = ret & vbCrLf

        ' Only the series chooses the resolution row here, as no document number is given.
        drr = DBM.ConsultaBD_DataTableReader("select TOP 1 RFE.Pie_E AS Valor From reportes..Resoluciones_FE AS RFE WHERE RFE.Serie = " & serie)
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                ' The same fixed number and flags are passed for every footer in this method, so
                ' the output does not depend on any document number.
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, 2, False, False, False, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        drr = DBM.ConsultaBD_DataTableReader("select TOP 1 RFE.Pie_F AS Valor From reportes..Resoluciones_FE AS RFE WHERE RFE.Serie = " & serie)
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, 2, False, False, False, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        drr = DBM.ConsultaBD_DataTableReader("select TOP 1 RFE.Pie_G AS Valor From reportes..Resoluciones_FE AS RFE WHERE RFE.Serie = " & serie)
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, 2, False, False, False, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        drr = DBM.ConsultaBD_DataTableReader("")
        If drr.Read Then
            If Not IsDBNull(drr.Item("Valor")) Then
                Dim pieLinea As String = RegistroResolucion(CStr(drr.Item("Valor")), serie, 2, False, False, False, False)
                If pieLinea.Trim.Length > 0 Then ret = ret & pieLinea & vbCrLf
            End If
        End If

        ' ToShortDateString follows the current culture's short date pattern, so the printed date
        ' format depends on the regional settings of the machine that prints.
        ret = ret & "" & fechaReferencia.ToShortDateString() & vbCrLf
        ' tipoReferencia and numeroReferencia are written as given, with no centring or padding to
        ' anchoPapel.
        ret = ret & "" & tipoReferencia & vbCrLf
        ret = ret & "" & numeroReferencia & vbCrLf
        ' A blank line and the separator close the block, as in the other centre builder.
        ret = ret & vbCrLf
        ret = ret & GenerarLineaSeparadora(anchoPapel) & vbCrLf

        Return ret
    End Function

End Class
