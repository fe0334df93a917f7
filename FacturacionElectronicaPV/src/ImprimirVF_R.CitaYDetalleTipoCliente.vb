' Prints pieces of a sale or appointment ticket for the ImprimirVF_R class. Three PrintPage
' handlers draw onto the same page: a number centred between asterisks in a font loaded from a
' file, a centred logo, and the trade name placed just below that logo. ImprimirCita builds a text
' ticket for an appointment and sends it to a named printer. DetalleTipoCliente builds the header
' text of a sale by running a fixed series of queries and joining what each returns. The handlers
' read the fields SoftControlNumero, LogoIMG and NombreComercial, so these must be set before
' printing starts.
Imports FacturacionElectronicaPV.ComprobantesXML
Imports System.Management
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ServicioFE.Structs
Imports System.Data.SqlTypes

Partial Public Class ImprimirVF_R

#Region "Variables"
    ''' <summary>
    ''' Drawn between asterisks by imprimir_soft_control_numero.
    ''' </summary>
    Private SoftControlNumero As String
    ''' <summary>
    ''' Centred horizontally by imprimir_imagen_REGraphics; its height also sets how far down the
    ''' trade name is drawn.
    ''' </summary>
    Private LogoIMG As Image
    ''' <summary>
    ''' Runs every query issued by DetalleTipoCliente.
    ''' </summary>
    Private ConsultasFE As ConexionNet
    Private ListaPrecioIncluyeImpuesto As Boolean
    ''' <summary>
    ''' Put in place of the "CSNV:" marker when DetalleTipoCliente rewrites the note line.
    ''' </summary>
    Private SoftControlNumeroAnterior As String
    ''' <summary>
    ''' Drawn at the left edge, below the logo when there is one.
    ''' </summary>
    Private NombreComercial As String
#End Region

#Region "imprimir Cita"


    ''' <summary>
    ''' Loads the font file again on each page call and frees it afterwards, so nothing font-related
    ''' is kept between pages.
    ''' </summary>
    Private Sub imprimir_soft_control_numero(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        '' creating new PrivateFontCollection object. 
        Dim fontCollection As New Drawing.Text.PrivateFontCollection()

        '' adding our custom font into this font collection. 
        fontCollection.AddFontFile(Application.StartupPath & ConstantesFE.rutaFuente)

        '' catching font family. 
        Dim fontFamily As FontFamily = fontCollection.Families(0)

        '' initializing font with our custom font instance. 
        Dim fontFont As New Font(fontFamily, 35, FontStyle.Regular)


        ''Print order number
        Dim printFormat As New StringFormat
        printFormat.Alignment = StringAlignment.Center
        ' With Center alignment, the x passed to DrawString is the middle of the text.
        ' PrintableArea is in hundredths of an inch, so a width of 280 centres the text at 140 on
        ' the first line (y = 0).
        Dim pageSize As Single = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString("*" & SoftControlNumero & "*", fontFont, Brushes.Black, pageSize, 0, printFormat)
        ' The font is freed before the collection it was built from, and both are freed after
        ' drawing because each call creates them anew.
        fontFont.Dispose()
        fontCollection.Dispose()
    End Sub

    Private Sub imprimir_imagen_REGraphics(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Left edge = half the page minus half the logo; e.g. page 280 and logo 200 wide gives 140
        ' − 100 = 40. LogoIMG must be set before this handler runs.
        Dim tamano As Single = e.PageSettings.PrintableArea.Width / 2 - LogoIMG.Width / 2
        e.Graphics.DrawImage(LogoIMG, tamano, 0)

    End Sub

    Private Sub imprimir_elementos_desde_la_posicion_de_la_imagen(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim fontNombreComercial As New Font("Courier New", 9, FontStyle.Regular)
        Dim heightImagen As Single = 0

        ' Any error while reading the logo is swallowed, so the name is still printed, starting at
        ' the top (y = 0).
        Try
            If IsNothing(LogoIMG) = False Then
                ' Leaves a 10-unit gap under the logo; e.g. a logo 120 high puts the name at y =
                ' 130.
                heightImagen = LogoIMG.Height + 10
            End If
        Catch ex As Exception

        End Try

        ''Imprimir NombreComercial
        e.Graphics.DrawString(NombreComercial, fontNombreComercial, Brushes.Black, 0, heightImagen)

    End Sub

    ''' <summary>
    ''' Each pass prepends two zeros, and the loop runs 3 − length times for strings up to 2
    ''' characters: "5" → "00005", "12" → "0012", "" → "000000"; strings of 3 or more come back
    ''' unchanged.
    ''' </summary>
    Private Function LlenaCero(ByVal numero As String) As String
        Dim nuevoNum As String = numero
        Dim valido As Integer = Len(numero)
        For i As Integer = valido To 2
            nuevoNum = "00" + nuevoNum
        Next

        Return nuevoNum
    End Function
#End Region

#Region "imprimir Cita"
    ''' <summary>
    ''' Only numCaracteres and numCita shape the ticket text; the ticket goes to the printer named
    ''' by impresora, with secuenciaCorte passed along.
    ''' </summary>
    Sub ImprimirCita(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numCita As Long, ByVal secuenciaCorte As String, ByVal puerto As String)

        Dim strTicket As String
        strTicket = ConsCitaClinica(numCaracteres, numCita)

        ' This command is appended to every ticket. "^XA" is added after it only when the printer
        ' name contains "termica"; LCase makes that match ignore case.
        strTicket = strTicket & "^PR5,5"

        If LCase(impresora).Contains("termica") Then
            strTicket = strTicket & "^XA"
        End If

        ' With an empty printer name the ticket is still built but nothing is sent.
        If impresora.Length > 0 Then
            Call Imprimir(strTicket, impresora, secuenciaCorte, False, -1L, Nothing, 0)
        Else
            Exit Sub
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds the header block one section at a time. Each section comes from a query that must
    ''' return a "DatosCliente" column in its first row; that text is filled in by
    ''' RellenaDescripcion and kept only if it is not blank. A section whose query returns no row or
    ''' a null value is left out. The order of the queries below is the order of the lines on the
    ''' ticket.
    ''' </summary>
    Private Function DetalleTipoCliente(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal numCliente As Integer, ByVal IncluyImp As Boolean, Optional soloVF_P As Boolean = False) As String
        Dim sql As String
        Dim DsDatos As DataTableReader
        Dim strDatosCte As String = ""

        sql = SQLInfoEncabezadoVenta()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaCliente()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaEmpresa()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaDireccion()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaTelefono()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        ' Blank line separating the contact sections above from the document sections below.
        strDatosCte = strDatosCte & vbCrLf

        ''buscamos que si maneja cambio de serie
        sql = SQLInfoEncabezadoVentaNota()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strNumVentas As String = DsDatos("DatosCliente")

                ' Uses VB's And, not AndAlso, so every operand is evaluated. The note is rewritten
                ' only when number searches are enabled, the text holds "CSNV:", and the call is
                ' neither soloVF_P nor for a new document; otherwise the raw text is used.
                If HabilitarBusquedasNumVenta.Length > 0 And InStr(strNumVentas, "CSNV:") > 0 And Not soloVF_P And Not NuevoDocumento Then

                    ' The marker is replaced by the previous control number and a "Factura
                    ' Original:" label.
                    strNumVentas = strNumVentas.Replace("CSNV:", SoftControlNumeroAnterior & " Factura Original:")
                    ' When the credit-note control text is present, it is removed and a print
                    ' timestamp line from the local clock is added after the note.
                    If strNumVentas.Contains(numeroControlNotaCreditoStr) Then
                        strNumVentas = strNumVentas.Replace(numeroControlNotaCreditoStr, "")

                        Dim strDatos As String = RellenaDescripcion(strNumVentas, numVenta, numCliente, IncluyImp, soloVF_P, False, False)

                        If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
                        strDatosCte = strDatosCte & "Impreso el: " & Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString & vbCrLf
                    Else
                        Dim strDatos As String = RellenaDescripcion(strNumVentas, numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                        If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
                    End If

                Else
                    Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                    If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
                End If
            End If
        End If

        sql = SQLInfoEncabezadoVentaTicket()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaFolio()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaComprobante()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaFechaHora()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoVentaVisita()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        sql = SQLInfoEncabezadoEmpleado()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(sql)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        ''*********************************LINEA ABAJO ENCABEZADO********************************
        Dim strComp As String = SQLInfoEncabezadoFinal()
        DsDatos = ConsultasFE.ConsultaBD_DataTableReader(strComp)
        If DsDatos.Read Then
            If Not IsDBNull(DsDatos("DatosCliente")) Then
                Dim strDatos As String = RellenaDescripcion(DsDatos("DatosCliente"), numVenta, numCliente, IncluyImp, soloVF_P, False, False)
                If strDatos.Trim.Length > 0 Then strDatosCte = strDatosCte & strDatos & vbCrLf
            End If
        End If

        strDatosCte = strDatosCte & vbCrLf

        Dim cc As String = ""
        ' Pads with spaces so LineaPuntos ends at column numCaracteres; e.g. width 40 and a
        ' 15-character LineaPuntos gives 25 spaces. If LineaPuntos is as long as the width or
        ' longer, no padding is added.
        While cc.Length < numCaracteres - LineaPuntos.Length
            cc = cc & " "
        End While
        cc = cc & LineaPuntos
        strDatosCte = strDatosCte & cc & vbCrLf

        ' The text from ConsCantCreditos follows the dotted line, sized to the same width.
        strDatosCte = strDatosCte & ConsCantCreditos(numCaracteres)
        strDatosCte = strDatosCte & vbCrLf

        ' Only in soloVF_P mode is every occurrence of CteVIP in the finished block replaced by
        ' ClienteTitulo.
        If soloVF_P Then
            strDatosCte = strDatosCte.Replace(CteVIP, ClienteTitulo)
        End If

        Return strDatosCte
    End Function

End Class
