' Draws the printed header pieces of a ticket and builds its text body. Three PrintPage handlers
' share the class fields. One draws cod_usuario centered in a font loaded from a file beside the
' executable, one centers imgEncabezado at the top, and one writes reporte below that image.
' ImprimirCita gets its text from CitaTirilla and hands it to ImpresionNormalPreview. ArmarTirilla
' assembles a ticket from a series of queries through objConexionImp, passes each stored template
' through ReemplazarVariables, and closes with a separator line and LineaFinal.
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class Imprimir_R
    ''' <summary>
    ''' Text drawn by ImprimirEncabezado, wrapped in asterisks.
    ''' </summary>
    Dim cod_usuario As String
    ''' <summary>
    ''' Header picture. ImprimirImagenEncabezado draws it and needs it set, while ImprimirCopia uses
    ''' its height as the top offset for the body text.
    ''' </summary>
    Dim imgEncabezado As Image
    Dim objConexionImp As ConexionNet
    ''' <summary>
    ''' Chooses which of the two fill branches ArmarTirilla uses for its closing separator line.
    ''' </summary>
    Dim Para80 As Boolean
    ''' <summary>
    ''' Value spliced into one template in ArmarTirilla; it must hold a string there, since its
    ''' Length is read.
    ''' </summary>
    Dim cufe As String
    ''' <summary>
    ''' Text body drawn by ImprimirCopia.
    ''' </summary>
    Dim reporte As String

    Private Sub ImprimirEncabezado(ByVal o As Object, ByVal e As PrintPageEventArgs)
        ' The font file is loaded again on every page into a private collection, and its first
        ' family is used, so the file must exist in the startup folder.
        Dim privateFonts As New Drawing.Text.PrivateFontCollection()
        privateFonts.AddFontFile(Application.StartupPath & "\c39.TTF")
        Dim fontfamily = privateFonts.Families(0)

        Dim fnt As Font
        fnt = New Font(fontfamily, 35)


        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        ' Half the printable width is the x position, and center alignment centres the string on
        ' it at the top of the page.
        Dim Ancho As Single = e.PageSettings.PrintableArea.Width / 2

        e.Graphics.DrawString(Chr(42) & cod_usuario & Chr(42), fnt, Brushes.Black, Ancho, 0, sf)
        ' The font is disposed before the collection that owns its family.
        fnt.Dispose()
        privateFonts.Dispose()

    End Sub

    Private Sub ImprimirImagenEncabezado(ByVal o As Object, ByVal e As PrintPageEventArgs)

        ' Centres the image: a printable width of 280 and an image width of 200 give X = 140 - 100
        ' = 40.
        Dim X As Single = (e.PageSettings.PrintableArea.Width / 2) - (imgEncabezado.Width / 2)

        e.Graphics.DrawImage(imgEncabezado, X, 0)

    End Sub

    Private Sub ImprimirCopia(ByVal o As Object, ByVal e As PrintPageEventArgs)


        Dim fnt As Font = New Font("Arial Narrow", 9, FontStyle.Regular)

        ' Stays 0 when there is no image, so the text starts at the page top. An image 120 high
        ' puts the text at 130, leaving a 10-unit gap. Any exception while reading the image also
        ' leaves 0.
        Dim TamanoImg As Single = 0
        Try
            If Not IsNothing(imgEncabezado) Then
                TamanoImg = imgEncabezado.Height + 10
            End If
        Catch ex As Exception

        End Try

        e.Graphics.DrawString(reporte, fnt, Brushes.Black, 0, TamanoImg)

    End Sub

    ''' <summary>
    ''' Left-pads with zeros to three characters: "5" becomes "005" and "12" becomes "012". For
    ''' "123" or anything longer the loop has no iterations, so the input is returned unchanged.
    ''' </summary>
    Private Function ImprimirCualDecimal(ByVal s As String) As String
        Dim Sal As String = s
        For x = Len(s) To 2
            Sal = "0" & Sal
        Next
        Return Sal
    End Function

    Public Sub ImprimirCita(impresora As String, numCaracteres As Integer, numCita As Long, secuenciaCorte As String, puerto As String)

        Dim impr As String
        ' Ticket text comes from CitaTirilla, and a carriage return is added after it.
        impr = CitaTirilla(numCaracteres, numCita)
        impr = impr + Chr(13)
        If LCase(impresora).Contains("citizen") Then
            impr = impr + ""
        End If
        ' Nothing is sent to the printer when the printer name is empty.
        If impresora.Length > 0 Then
            ImpresionNormalPreview(impr, impresora, secuenciaCorte, False, -1L, Nothing, 0)
        Else

        End If

    End Sub

    ''' <summary>
    ''' Each block reads only the first row of its query. A null value adds nothing, and a
    ''' substituted result that is blank or whitespace is skipped, so missing sections simply drop
    ''' out of the ticket. Sections appear in the result in the same order as the blocks.
    ''' </summary>
    Private Function ArmarTirilla(ByVal numCaracteres As Integer, ByVal numCita As Long, ByVal consecutivo As Integer, ByVal reimpresion As Boolean, Optional ByVal vistaPrevia As Boolean = False) As String
        Dim texto As String = ""
        Dim dr As DataTableReader = objConexionImp.ConsultaBD_DataTableReader("")
        Dim linea As String
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        texto += ""
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim plantilla As String = CStr(dr(""))
                ' cufe is inserted only on a first print that is not a preview and only for a
                ' template that passes the check. Reprints and previews fall through to the plain
                ' substitution below. VB's And evaluates every operand here.
                If cufe.Length > 0 And Not reimpresion And Not vistaPrevia And InStr(plantilla, "") Then
                    plantilla = plantilla.Replace("", cufe & "")
                    ' A second check on the rewritten template decides whether the current short
                    ' date and time are appended after its substituted text.
                    If plantilla.Contains("") Then
                        plantilla = plantilla.Replace("", "")
                        Dim valor As String = ReemplazarVariables(plantilla, numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                        If valor.Trim().Length > 0 Then texto = texto & valor & ""
                        texto = texto & "" & DateTime.Now.ToShortDateString() & "" & DateTime.Now.ToShortTimeString() & ""
                    Else
                        Dim valor As String = ReemplazarVariables(plantilla, numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                        If valor.Trim().Length > 0 Then texto = texto & valor & ""
                    End If
                Else
                    Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                    If valor.Trim().Length > 0 Then texto = texto & valor & ""
                End If
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        dr = objConexionImp.ConsultaBD_DataTableReader("")
        If dr.Read() Then
            If Not IsDBNull(dr("")) Then
                Dim valor As String = ReemplazarVariables(CStr(dr("")), numCita, consecutivo, reimpresion, vistaPrevia, False, False)
                If valor.Trim().Length > 0 Then texto = texto & valor & ""
            End If
        End If
        texto += ""
        linea = ""
        If Para80 Then
            ' Filling repeats until linea is at least numCaracteres minus the closing piece's
            ' length. The closing piece is then appended, so the line ends near the ticket width.
            While linea.Length < numCaracteres - "".Length
                linea += ""
            End While
            linea += ""
        Else
            While linea.Length < numCaracteres - "".Length
                linea += ""
            End While
            linea += ""
        End If
        texto = texto & linea & ""
        ' LineaFinal closes the ticket using the same width.
        texto = texto & LineaFinal(numCaracteres) & ""
        ' Previews get one more replacement across the whole assembled text.
        If vistaPrevia Then texto = texto.Replace("", "")
        Return texto
    End Function

End Class
