' Prints tickets and appointment slips, and builds the ticket text from terminal settings stored
' in the database. ImprimirTexto_Imagen stores the text and image in class fields and then prints
' once. Its two PrintPage handlers read those fields, so the fields must be set before Print is
' called. ImprimirCita builds its text with CrearCadena_Cita and either prints it or shows it on
' screen. CrearCadena_Ticket reads one column at a time from MYOB_TERMINAL, formats each value
' through VisualizarTicket and ends with a padded persons line.
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports FacturacionElectronicaPV.Funciones_AT

Partial Public Class Imprimir_F
#Region "Variables Globales"
    ''' <summary>
    ''' Read only by the watermark handler, which puts it between the two control-element lines.
    ''' </summary>
    Private _CodigoDocumento As String
    Private _imagen As Image
    Private _PosImagen As Point
    Private ImprimirEspaniol As Boolean
    Private _texto As String
    ''' <summary>
    ''' Paper height in centimetres; zero keeps the printer's default paper size.
    ''' </summary>
    Private ImprimirTamañoPapel As Integer

#End Region

#Region "Imprimir Imagen y Texto"
    Public Sub ImprimirTexto_Imagen(impresora As String, _imagen As Image, _PosImagen As Integer, texto As String)
        ' An empty printer name only shows a message, while a Nothing name would throw on Length.
        If impresora.Length > 0 Then
            ' Any printer whose name contains "microsoft", in any casing, is skipped with no
            ' output and no message.
            If Not LCase(impresora).Contains("microsoft") Then
                Me._texto = texto
                Me._imagen = _imagen
                Me._PosImagen = New Point(_PosImagen, 0)
                Dim pd As New PrintDocument
                If Me.ImprimirTamañoPapel <> 0 Then
                    Dim tampapelAltura As Single
                    Dim tampapelAncho As Single
                    ' PaperSize takes hundredths of an inch and 1 cm is 39.3701 of them, so a
                    ' value of 20 gives about 787 units of height.
                    tampapelAltura = Me.ImprimirTamañoPapel * 39.3701 'Altura 
                    tampapelAncho = pd.DefaultPageSettings.PaperSize.Width  'Ancho
                    ' Only the height changes; the width comes from the printer's current default
                    ' paper.
                    pd.DefaultPageSettings.PaperSize = New PaperSize("", tampapelAncho, tampapelAltura)
                End If

                ' Handlers run in the order they were added, so the image is drawn first and the
                ' text second on the same page. Neither handler sets HasMorePages, so exactly one
                ' page prints.
                AddHandler pd.PrintPage, AddressOf Imprimir_PrintPageImagen
                AddHandler pd.PrintPage, AddressOf Me.Imprimir_PrintPage
                pd.PrinterSettings.PrinterName = impresora
                pd.PrintController = New StandardPrintController() 'No muestra el cuadro de dialogo
                pd.Print()
                ' Print runs synchronously here, so the document can be disposed as soon as it
                ' returns.
                pd.Dispose()
            End If
        Else
            MsgBox(Idioma.c21_msgNoImpresora, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Marca de agua
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub pd_PrintPagewater(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim fonts As New System.Drawing.Text.PrivateFontCollection
        ' The font is loaded from the application folder, and Families(0) throws if that file
        ' yields no family.
        fonts.AddFontFile(Application.StartupPath & "\CARBI____.TTF")
        Dim family As FontFamily = fonts.Families(0)
        Dim font1 As Font = New Font(family, 35)
        Dim format1 As StringFormat = New StringFormat()
        format1.Alignment = StringAlignment.Center
        ' With centre alignment the x coordinate is the midpoint, so half the printable width
        ' centres the text horizontally.
        Dim anchop As Single = e.PageSettings.PrintableArea.Width / 2
        e.Graphics.DrawString("



ELEMENTO DE CONTROL" & Me._CodigoDocumento & "



ELEMENTO DE CONTROL", font1, Brushes.Black, anchop, 0, format1)
    End Sub

    Private Sub Imprimir_PrintPageImagen(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Centres the image horizontally: a printable width of 280 and an image width of 200 give
        ' 140 - 100 = 40. _imagen must not be Nothing here.
        Dim _ancho As Single = e.PageSettings.PrintableArea.Width / 2 - _imagen.Width / 2
        e.Graphics.DrawImage(_imagen, _ancho, 0)
    End Sub

    Private Sub Imprimir_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim Con As New Font("Candara", 9, FontStyle.Regular) 'Calibri Candara Candara negrita
        Dim limit As Single = 0
        Try
            ' The text starts 10 units below the image's bottom edge, or at the top of the page
            ' when there is no image.
            If Not IsNothing(_imagen) Then
                limit = _imagen.Height + 10
            End If
        Catch ex As Exception

        End Try

        ' Drawn at a point with no layout rectangle, so lines are not wrapped and only the text's
        ' own line breaks apply.
        e.Graphics.DrawString(_texto, Con, Brushes.Black, 0, limit)
        Con.Dispose()
    End Sub

    Private Function rellenarZeros(ByVal numExped As String) As String
        Dim numExp = numExped
        ' Left-pads to three characters: "7" runs for i = 1 and 2 and becomes "007", while input
        ' of three or more characters is returned unchanged.
        For i = Len(numExped) To 2
            numExp = "0" & numExp
        Next
        Return numExp
    End Function

#End Region

#Region "Imprimir Cita"
    Public Sub ImprimirCita(ByVal impresora As String, ByVal numCaracteres As Integer, ByVal numCita As Long, ByVal secuenciaCorte As String, ByVal puerto As String)
        Dim cadenaImprimir As String = CrearCadena_Cita(numCaracteres, numCita)
        ' The centring code is appended after the text, so it comes after everything already
        ' printed.
        cadenaImprimir = cadenaImprimir & vbNewLine & Caracter_Centrar
        ' This runs before the empty-name check, so the highlight suffix is also added to the text
        ' shown on screen.
        If LCase(impresora).Contains("microsoft") Then
            cadenaImprimir = cadenaImprimir & Resaltar_Completo
        End If

        If impresora.Length > 0 Then
            ImprimirTexto(cadenaImprimir, impresora, secuenciaCorte, False, -1, Nothing, 0)
        Else
            ' With no printer name the ticket is shown in a modal window instead of being printed.
            Dim frm As New frmTicketPantalla(cadenaImprimir)
            frm.ShowDialog()
        End If
    End Sub

#End Region

#Region "Crear Cadena"

    ''' <summary>
    ''' CaracteresLinea is the width passed to VisualizarTicket. CantidadCaracteres only sets the
    ''' width of the persons line and the client-count line.
    ''' </summary>
    Private Function CrearCadena_Ticket(ByVal CantidadCaracteres As Integer, ByVal _numTicket As Long, ByVal CaracteresLinea As Integer, ByVal ImprimirVariasPersonas As Boolean, Optional ByVal UsarEspaniol As Boolean = False) As String
        Dim Resultado As String = ""
        Dim _valor As String = ""
        'CABECERA
        Dim _consulta As String = "SELECT CABECERA_CITA_ONLINE_L1 FROM MYOB_TERMINAL"
        ' Each setting is a separate query, and only the first row is read. A NULL value, or one
        ' that VisualizarTicket turns into blank text, adds no line.
        Dim _comando As System.Data.DataTableReader = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("CABECERA_CITA_ONLINE_L1")) Then
                _valor = VisualizarTicket(_comando.Item("CABECERA_CITA_ONLINE_L1"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If

        _consulta = "SELECT CABECERA_CITA_ONLINE_L2 FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("CABECERA_CITA_ONLINE_L2")) Then
                _valor = VisualizarTicket(_comando.Item("CABECERA_CITA_ONLINE_L2"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If

        _consulta = "SELECT CABECERA_CITA_ONLINE_L3 FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("CABECERA_CITA_ONLINE_L3")) Then
                _valor = VisualizarTicket(_comando.Item("CABECERA_CITA_ONLINE_L3"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If

        _consulta = "SELECT CABECERA_CITA_ONLINE_L4 FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("CABECERA_CITA_ONLINE_L4")) Then
                _valor = VisualizarTicket(_comando.Item("CABECERA_CITA_ONLINE_L4"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If

        _consulta = "SELECT CABECERA_CITA_ONLINE_L5 FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("CABECERA_CITA_ONLINE_L5")) Then
                _valor = VisualizarTicket(_comando.Item("CABECERA_CITA_ONLINE_L5"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If
        ' A blank line separates the five header lines from the title block.
        Resultado = Resultado & vbNewLine


        'titulo
        _consulta = "SELECT TITULO_CITA_ONLINE FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("TITULO_CITA_ONLINE")) Then
                _valor = _comando.Item("TITULO_CITA_ONLINE")
                ' InStr returns a position, and any nonzero position counts as true. And is not
                ' short-circuit, so every operand is evaluated.
                If Me.ImagenQR IsNot Nothing And Not ImprimirVariasPersonas And Not UsarEspaniol And InStr(_valor, vbNewLine) Then
                    ' Every line break in the title is replaced by the QR value followed by the
                    ' second-line message.
                    _valor = _valor.Replace(vbNewLine, Me.ImagenQR & Representante_Segunda_Linea_Mensaje_Two)
                    ' This is true only if the inserted text itself contains a line break. In that
                    ' case breaks are removed and a line with the secondary label and the current
                    ' date and time is added.
                    If _valor.Contains(vbNewLine) Then
                        _valor = _valor.Replace(vbNewLine, "")
                        Dim valortitulo As String = VisualizarTicket(_valor, _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)

                        If valortitulo.Trim.Length > 0 Then
                            Resultado = Resultado & valortitulo & vbNewLine
                        End If
                        Resultado = Resultado & IdiomaSegundario & ": " & Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString & vbNewLine
                    Else
                        Dim valortitulo As String = VisualizarTicket(_valor, _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                        If valortitulo.Trim.Length > 0 Then
                            Resultado = Resultado & valortitulo & vbNewLine
                        End If
                    End If
                Else
                    ' When the QR conditions fail, the raw title column is formatted directly.
                    Dim valortitulo As String = VisualizarTicket(_comando.Item("TITULO_CITA_ONLINE"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                    If valortitulo.Trim.Length > 0 Then
                        Resultado = Resultado & valortitulo & vbNewLine
                    End If
                End If
            End If
        End If


        'Tienda
        _consulta = "SELECT TIENDA_CITA_ONLINE FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("TIENDA_CITA_ONLINE")) Then
                _valor = VisualizarTicket(_comando.Item("TIENDA_CITA_ONLINE"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If

        'oficina
        _consulta = "SELECT OFICINA_CITA_ONLINE FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("OFICINA_CITA_ONLINE")) Then
                _valor = VisualizarTicket(_comando.Item("OFICINA_CITA_ONLINE"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If

        'fecha
        _consulta = "SELECT FECHA_CITA_ONLINE FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("FECHA_CITA_ONLINE")) Then
                _valor = VisualizarTicket(_comando.Item("FECHA_CITA_ONLINE"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If

        'num cita
        _consulta = "SELECT NUMERO_CITA_ONLINE FROM MYOB_TERMINAL"
        _comando = Con.ConsultaBD_DataTableReader(_consulta)
        If _comando.Read Then
            If Not IsDBNull(_comando.Item("NUMERO_CITA_ONLINE")) Then
                _valor = VisualizarTicket(_comando.Item("NUMERO_CITA_ONLINE"), _numTicket, CaracteresLinea, ImprimirVariasPersonas, UsarEspaniol, False, False)
                If _valor.Trim.Length > 0 Then
                    Resultado = Resultado & _valor & vbNewLine
                End If
            End If
        End If
        ' A blank line separates the appointment details from the persons section.
        Resultado = Resultado & vbNewLine

        'Personas
        Dim NumPersonas As String = "PERSONAS"
        ' This uses the class field ImprimirEspaniol, not the UsarEspaniol parameter, to choose
        ' the suffix.
        If ImprimirEspaniol Then
            ' Pads "PERSONAS" so the suffix ends at the width: with 32 characters and a
            ' 10-character suffix it pads to 22. If the suffix is longer than the width minus 8,
            ' no padding is added and the line runs past the width.
            While NumPersonas.Length < CantidadCaracteres - MENSAJE_ESPANIOL.Length
                NumPersonas = NumPersonas & " "
            End While
            NumPersonas = NumPersonas & MENSAJE_ESPANIOL
        Else
            While NumPersonas.Length < (CantidadCaracteres - MENSAJE_SEGUNDARIO.Length)
                NumPersonas = NumPersonas & " "
            End While
            NumPersonas = NumPersonas & MENSAJE_SEGUNDARIO
        End If
        Resultado = Resultado & NumPersonas & vbNewLine
        Resultado = Resultado & EscribirNumeroClientes(CantidadCaracteres) & vbNewLine

        'Remplazar la palabra Impe_NewLine por NewLine
        If UsarEspaniol Then
            ' This runs last, so placeholders from every section, including the client-count line,
            ' become real line breaks.
            Resultado = Resultado.Replace(REMPLAZAR_CARACTER_NEWLINE, vbNewLine)
        End If
        Return Resultado
    End Function
#End Region
End Class 'NO BORRAR, es el final de la clase (Lleva la cuenta las regiones)
