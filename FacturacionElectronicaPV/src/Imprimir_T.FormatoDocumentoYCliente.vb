' Builds the two text blocks of a fixed-width printed document, each returned as one string for
' the caller to print. CuerpoDocumento reads a document's header row by number, then its detail
' rows and its payment rows in separate queries. It lays amounts out in columns with
' TresColumnasProporcionales and closes with a date-and-time line, optional observations and blank
' footer lines. BloqueCliente reads one record by id and prints its fields as width-clipped lines
' separated by LineaSubrayada rules. Every line is sized against the same ancho width, and both
' blocks end with the footer count from c6242f4d18b3e9bf8e52395e3919b39c9.
Partial Public Class Imprimir_T

    ''' <summary>
    ''' Returns the body text for document numDocumento, ancho characters wide, with amounts
    ''' formatted to decimales places. Everything up to the header reader's Close depends on the
    ''' header query returning a row. With no row, only the trailing date, observations and footer
    ''' sections are produced.
    ''' </summary>
    Private Function CuerpoDocumento(ancho As Integer, numDocumento As Integer, ByVal decimales As Integer) As String
        Dim texto As String = ""
        Dim lector As DataTableReader
        Dim total As Double = 0
        Dim cabecera As DataTableReader
        Dim fecha As String
        Dim hora As String
        Dim observaciones As String
        Dim lineasPie As Integer
        Dim importe As String
        Dim detalle As String
        Dim consulta As String
        Dim pagos As String
        Dim descuento As String
        Dim lineaDescuento As String
        Dim recargo As String
        Dim lineaRecargo As String
        Dim importeLinea As Double
        Dim importePago As Double
        Dim textoObservaciones As String

        'Pintar cabecera del detalle
        texto = LineaSubrayada(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        ' The header query joins the document number straight into the text. This reader stays
        ' open until after the detail and payment readers have been closed.
        cabecera = conexionDatos.ConsultaBD_DataTableReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(127891) & numDocumento)

        If cabecera.Read Then
            total = CDbl(cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10968)))
            If Not IsDBNull(cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(61697))) Then
                ' A discount line is printed only when the field is present and greater than zero,
                ' so a zero or negative value prints nothing.
                If cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(61697)) > 0 Then

                    descuento = FormatNumber(cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(61697)), decimales)
                    lineaDescuento = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(61712)
                    ' Pads the label on the right until label plus amount reach ancho, which
                    ' right-aligns the amount. Example: ancho 32 and an amount of 12,50 (5
                    ' characters) grow the label to at least 27 characters. If the label is
                    ' already that long, no padding is added.
                    Do Until lineaDescuento.Length >= ancho - descuento.Length
                        lineaDescuento += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                    Loop
                    texto += lineaDescuento & descuento & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                End If
            End If
            If Not IsDBNull(cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14081))) Then
                ' Follows the same rule as the discount, so a missing, zero or negative surcharge
                ' prints no line.
                If cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14081)) > 0 Then

                    recargo = FormatNumber(cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14081)), decimales)
                    lineaRecargo = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(60064)
                    ' Uses the same right-alignment as the discount line, measured against the
                    ' surcharge's formatted length.
                    Do Until lineaRecargo.Length >= ancho - recargo.Length
                        lineaRecargo += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                    Loop
                    texto += lineaRecargo & recargo & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                End If
            End If
            importe = FormatNumber(cabecera.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10968)), decimales)

            ' Right-aligns the total in two passes, and ancho / 2 is floating division, so an odd
            ' width such as 33 gives 16.5. Example: ancho 40 and a 6-character label (60089) pad
            ' the amount to at least 14 characters. The label is then prepended for 20, and the
            ' next loop pads on the left to 40, leaving label and amount in the right half of the
            ' line.
            Do While importe.Length < ancho / 2 - A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(60089).Length
                importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & importe
            Loop
            importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(60089) & importe

            Do Until importe.Length >= ancho
                importe = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & importe
            Loop

            texto += importe & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += LineaSubrayada(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

            'Si tiene lineas de detalle
            detalle = TresColumnasProporcionales(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58875) & ObtenerCancelarUltimo(), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58886), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58895), ancho)
            consulta = ""
            ' The detail query wraps the document number between the fixed pieces fetched with
            ' 127994 and 15425.
            consulta = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(127994) & numDocumento & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15425)
            lector = conexionDatos.ConsultaBD_DataTableReader(consulta)
            Do While lector.Read
                ' The first amount column is field 10968 minus field 14838, and the third column
                ' shows 14838 itself. Example: 121,00 and 21,00 print 100,00 and 21,00.
                importeLinea = CDbl(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10968)) - lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14838)))
                detalle += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067) & TresColumnasProporcionales(CStr(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14896)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(59882)), FormatNumber(importeLinea, decimales), FormatNumber(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14838)), decimales), ancho)
            Loop
            ' The reader is closed before the same variable is reused for the payment query.
            lector.Close()
            texto += detalle

            pagos = ""
            consulta = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(128278) & numDocumento & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(127765)
            lector = conexionDatos.ConsultaBD_DataTableReader(consulta)
            Do While lector.Read
                importePago = CDbl(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10968)) - lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14838)))
                ' A payment row is printed only when its name field is not null, not empty and not
                ' equal to the string fetched with 26591. Other rows still compute importePago but
                ' add nothing to the text.
                If Not IsDBNull(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(127862))) Then
                    If (lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(127862)).ToString.Length > 0) And (lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(127862)) <> A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(26591)) Then
                        pagos += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067) & TresColumnasProporcionales(CStr(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(127862)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(59882)), FormatNumber(importePago, decimales), FormatNumber(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14838)), decimales), ancho)
                    End If
                End If
            Loop
            lector.Close()
            ' The payment section is followed by a terminator and a rule even when no payment row
            ' qualified.
            texto += pagos & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += LineaSubrayada(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        End If
        ' The header reader is closed whether or not a row was read.
        cabecera.Close()

        ' From here on, text is added regardless of the header query result: three blank lines,
        ' the piece from 50888 and a rule.
        texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50888)
        texto += LineaSubrayada(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

        fecha = System.DateTime.Now.ToShortDateString
        hora = Format(System.DateTime.Now, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(62243))
        ' Puts the short date at the left and pads the time on its left so that it ends at column
        ' ancho. When the date and time together already reach the width, no padding is added.
        Do Until hora.Length >= ancho - fecha.Length
            hora = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & hora
        Loop
        texto += fecha & hora & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

        ' Observations are printed only when the returned text is non-empty, after three blank
        ' lines and a prefix fetched with 104026. The combined text is passed through AjustarTexto
        ' with the width before being appended.
        observaciones = Principal.ObtenerobservacionesAlbaran(conexionDatos, numDocumento)
        If observaciones.Length > 0 Then
            texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            textoObservaciones = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(104026) & observaciones
            textoObservaciones = AjustarTexto(ancho, textoObservaciones)
            texto += textoObservaciones
        End If

        'Introducimos las lineas blancas del footer
        lineasPie = c6242f4d18b3e9bf8e52395e3919b39c9()
        For contador As Integer = 1 To lineasPie
            texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        Next

        Return texto
    End Function

    ''' <summary>
    ''' Returns the block for the record idRegistro, ancho characters wide. If the query returns no
    ''' row, only the footer blank lines and two more terminators are returned.
    ''' </summary>
    Private Function BloqueCliente(ancho As Integer, ByVal idRegistro As Long) As String
        Dim texto As String = ""
        Dim consulta As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(128570) & idRegistro
        Dim lector As DataTableReader
        Dim contador As Integer

        Dim linea As String
        Dim posicion As Integer

        lector = conexionDatos.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then
            ' Each labelled line goes through RecortarTexto with ancho before its terminator. This
            ' first one joins a label with fields 53577 and 63188, separated by the padding piece.
            linea = CStr(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(57228) & lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(53577)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(63188)))
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            ' This line shows today's date at print time, while the next one shows the date read
            ' from field 10909, converted with CDate.
            linea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129704) & FormatDateTime(System.DateTime.Today, DateFormat.ShortDate)
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            linea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129741) & FormatDateTime(CDate(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10909))), DateFormat.ShortDate)
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            ' The following lines alternate fixed labels with values combined from several fields,
            ' and each group is closed by a LineaSubrayada rule.
            linea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129792)
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += LineaSubrayada(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            linea = CStr(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129857)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129868) & lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3664)))
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            linea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129909)
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += LineaSubrayada(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            linea = CStr(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129972)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(129981) & lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(130002)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(130013) & lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(130038)))
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            linea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37662)
            texto += RecortarTexto(linea, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            texto += LineaSubrayada(ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
            ' Field 58654 is printed only when present and non-empty. When it is longer than
            ' ancho, it is cut into ancho-sized pieces with the 1-based Mid. For example, 70
            ' characters at ancho 32 give pieces starting at 1, 33 and 65, of 32, 32 and 6
            ' characters. Otherwise it is appended whole, without RecortarTexto.
            If Not IsDBNull(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58654))) Then
                If lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58654)).ToString.Length > 0 Then
                    If lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58654)).ToString.Length > ancho Then
                        posicion = 1
                        Do While posicion <= lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58654)).ToString.Length
                            texto += Mid(lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58654)), posicion, ancho) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                            posicion += ancho
                        Loop
                    Else
                        texto = texto & lector.Item(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58654)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                    End If
                End If
            End If
        End If
        ' The reader is closed on both paths, whether or not a row was found.
        lector.Close()

        'Introducimos las lineas blancas del footer
        Dim lineasPie = c6242f4d18b3e9bf8e52395e3919b39c9()
        For contador = 1 To lineasPie
            texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        Next

        texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        texto += A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
        Return (texto)
    End Function

End Class
