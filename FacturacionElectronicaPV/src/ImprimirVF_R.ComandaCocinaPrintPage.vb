Partial Public Class ImprimirVF_R

    ''' <summary>
    ''' PrintPage handler that draws the whole kitchen ticket and writes to the database in the same
    ''' pass. It marks lines and comments as sent, inserts history and writes a log entry. Any
    ''' rendering that raises this event runs those writes too, a print preview included.
    ''' HasMorePages is never set, so the output is always a single page, however many lines the
    ''' order has.
    ''' </summary>
    Private Sub ComandaCocina_PrintPage(ByVal sender As Object,
                                                  ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' cadena is the one scratch string for every row drawn on this page. Each drawing step
        ' assigns it just before drawing, so no row's text carries over into the next row.
        Dim cadena As String = ""
        ' The order query splices c04afefdc47bb9e6b124b77c86c7f3850 and
        ' c51df7c9a2079c88fbb27f1f45cefcd7b into fixed text as they are, so their string forms
        ' must fit the statement. The same two fields are spliced again into the line, comment,
        ' history and update statements further down.
        Dim consulta As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107610) &
                                 Me.c04afefdc47bb9e6b124b77c86c7f3850 &
                                 A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107810) &
                                 Me.c51df7c9a2079c88fbb27f1f45cefcd7b
        ' This reader stays open for the whole drawing pass and is closed only after the outer If.
        ' The line, configuration and comment readers below are all opened while it is still open.
        Dim lectorPedido As System.Data.DataTableReader = Me.conexionDatos.
            ConsultaBD_DataTableReader(consulta)
        ' Nothing is drawn when the order query returns no row, or when its id is null (read as
        ' -1) or not above zero.
        If lectorPedido.Read Then
            ' IIf evaluates both of its arguments, so the id column is read twice whatever it
            ' holds. Only the choice between -1 and the column value depends on the null test, and
            ' the chosen value is then converted to Long.
            Dim idPedido As Long = IIf(IsDBNull(
                lectorPedido(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107853))), -1,
                lectorPedido(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107853)))
            ' Every row drawn and every database write in this method sits inside this check. An
            ' order without a valid id produces an empty page and leaves the log, lines and
            ' comments untouched.
            If idPedido > 0 Then
                ' posX is never moved in this method, so every row starts at the left edge of the
                ' printable area.
                Dim posX As Single = 0
                ' posY is the running top of the next row. Each row adds altoLinea to it before
                ' drawing, so it always points at the row just drawn.
                Dim posY As Single = 0
                ' modoImpresion gets its only value here. That value is the one compared in the
                ' last branch of the table selection below.
                Dim modoImpresion As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(65939)
                ' The font name is kept in a field and feeds all four fonts. It is also compared
                ' with one fixed name further down to decide whether caracteresPorLinea loses 1 or
                ' 3.
                Me.nombreFuente = Me.c47adc03c5a741a925b441418b47b952c()
                ' The large size sets both the bold heading rows and the first vertical step after
                ' the send-number row.
                Me.tamanoFuenteGrande = 16.0F
                ' The medium size is read in tenths of a point, so a returned value of 85 becomes
                ' 8.5 points. The large size is fixed at 16 points.
                Me.tamanoFuenteMedia = Convert.ToSingle(Me.ca67b90ba78000054be9294f4201bd9a8())
                Me.tamanoFuenteMedia = Me.tamanoFuenteMedia / 10.0F
                ' All four fonts share nombreFuente and differ only in size and weight. Each is
                ' disposed at the end of this block, and they exist only while the id check holds.
                Dim fuente As New Font(Me.nombreFuente,
                                       Me.tamanoFuenteGrande)
                Dim fuenteMedia As New Font(Me.nombreFuente,
                                            Me.tamanoFuenteMedia) ' font mediano
                ' The bold large font draws the optional heading and the send-number row. No other
                ' row uses it.
                Dim fuenteNegrita As New Font(Me.nombreFuente,
                                              Me.tamanoFuenteGrande,
                                              System.Drawing.FontStyle.Bold)
                ' The medium bold font draws nearly every row. fuenteMedia is used only for the
                ' reservation date, the customer row and the yellow trailing rows.
                Dim fuenteMediaNegrita As New Font(Me.nombreFuente,
                                                   Me.tamanoFuenteMedia,
                                                   System.Drawing.FontStyle.Bold)
                Dim centrado As New System.Drawing.StringFormat()
                centrado.Alignment = System.Drawing.StringAlignment.Center
                ' Row height steps with the medium size: up to 7 gives 10, above 7 to 8 gives 12,
                ' above 8 to 9 gives 14, and above 9 gives 15. A size of 8.5 advances each row by
                ' 14.
                Dim altoLinea As Integer = 10
                If Me.tamanoFuenteMedia <= 7 Then
                    altoLinea = 10
                ElseIf Me.tamanoFuenteMedia > 7 And Me.tamanoFuenteMedia <= 8 Then
                    altoLinea = 12
                ElseIf Me.tamanoFuenteMedia > 8 And Me.tamanoFuenteMedia <= 9 Then
                    altoLinea = 14
                ElseIf Me.tamanoFuenteMedia > 9 Then
                    altoLinea = 15
                End If
                ' caracteresPorLinea is a field, so this subtraction stacks on
                ' whatever value it already holds. Every call removes another 1 or 3 unless the
                ' value is set again before printing. The value is the number of characters per
                ' row used when long comments are cut below.
                If Me.nombreFuente = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47618) Then
                    Me.caracteresPorLinea -= 1
                Else
                    Me.caracteresPorLinea -= 3
                End If
                ' A medium size of 11 or more overrides the subtraction above and fixes the row
                ' width at 28 characters.
                If Me.tamanoFuenteMedia >= 11 Then Me.caracteresPorLinea = 28
                ' textoLinea holds one comment or comment piece wrapped in its fixed texts, before
                ' it is drawn whole or cut into rows. Both comment layouts share it, and each use
                ' assigns it first.
                Dim textoLinea As String = ""
                ' The starting value 1 is replaced in both branches below, so it never reaches the
                ' ticket, the log or the history insert.
                Dim idEnvioCocina As Integer = 1
                ' lectorLineas is opened only when the line section runs, and it is closed at the
                ' end of that section.
                Dim lectorLineas As System.Data.DataTableReader
                ' When c41ee3b7a12b06dee3539336cbe7a8f98 is False, the send number comes from
                ' obtenerIdEnvioCocina for the order. Otherwise a bold heading is drawn at the
                ' top, the number is taken from c95cdf29b18215fc99ecad53e52e32157, and posY moves
                ' below that heading.
                If Not Me.c41ee3b7a12b06dee3539336cbe7a8f98 Then
                    ' CLng raises an error if c04afefdc47bb9e6b124b77c86c7f3850 cannot be read as
                    ' a number. The same conversion is repeated for the observations, the log
                    ' index and nombreEnvio, so a non-numeric value fails at the first of them
                    ' reached.
                    idEnvioCocina = Me.obtenerIdEnvioCocina(
                        CLng(Me.c04afefdc47bb9e6b124b77c86c7f3850))
                Else
                    ' The heading text is drawn at posY 0 in bold large type, above the
                    ' send-number row.
                    cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109504)
                    e.Graphics.DrawString(cadena, fuenteNegrita, System.Drawing.Brushes.Black, posX, posY)
                    ' This branch never calls obtenerIdEnvioCocina. The number printed in the row
                    ' below and written to the log and the history is whatever
                    ' c95cdf29b18215fc99ecad53e52e32157 holds when the page is drawn.
                    idEnvioCocina = Me.c95cdf29b18215fc99ecad53e52e32157
                    ' posY is assigned rather than incremented, which gives the right result only
                    ' because it is still 0 here. At a medium size of 8.5 it becomes 16 + 14 = 30,
                    ' so the send-number row starts 30 below the heading.
                    posY = Me.tamanoFuenteGrande + altoLinea
                End If
                ' The send-number row joins fixed text, idEnvioCocina and
                ' c67549401bae699e488cdc3696b7c29f5. The same two values are repeated in the log
                ' entry and in every history insert below.
                cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107895) &
                         idEnvioCocina &
                         A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(104057) & Me.c67549401bae699e488cdc3696b7c29f5
                ' At a medium size of 8.5 this row is drawn at posY 0 when there is no heading, or
                ' at 30 when the heading was drawn.
                e.Graphics.DrawString(cadena, fuenteNegrita, System.Drawing.Brushes.Black, posX, posY)
                ' Date and time are taken when the page is drawn. The log entry reads the clock
                ' again, so the two values can differ by the time spent querying.
                Dim fechaHora As String = System.DateTime.Now.ToString(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12645))
                ' etiqueta is joined with the order field and passed through
                ' c257f0848397b5422b97f3c383fa7914d. The date, the observations and the customer
                ' row go through the same call before drawing.
                Dim etiqueta As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107908)
                cadena = Me.c257f0848397b5422b97f3c383fa7914d(etiqueta & Me.c04afefdc47bb9e6b124b77c86c7f3850)
                ' posY is advanced here by one large-font height plus one row height, e.g.
                ' 16 + 14 = 30 at a medium size of 8.5.
                posY += Me.tamanoFuenteGrande + altoLinea
                ' From here on the header rows use the medium bold font. At size 8.5 with no
                ' heading, the send number sits at 0, this row at 30, the date at 44, and the next
                ' two rows at 58 and 72.
                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                cadena = Me.c257f0848397b5422b97f3c383fa7914d(fechaHora)
                ' From here on each header row adds one row height and no large-font height,
                ' because the rows below all use the medium size.
                posY += altoLinea
                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)

                ' This row shows cc544c9419009f854645d4e111855f984 after a fixed label. The log
                ' entry writes the same field twice, under two labels.
                cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107933) & Me.cc544c9419009f854645d4e111855f984
                posY += altoLinea
                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                ' c93960e7be17fa48c854f5c3beaea418d and c608eefc0dcfd66ef02107a44805938ef share
                ' one row, joined by a fixed text. c608eefc0dcfd66ef02107a44805938ef is read again
                ' for the reservation test and may be replaced in the customer row.
                cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107952) & Me.c93960e7be17fa48c854f5c3beaea418d &
                         A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58645) & Me.c608eefc0dcfd66ef02107a44805938ef
                posY += altoLinea
                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                ' The empty start is overwritten by the ObtenerObservacionesEntrega call just
                ' below, before the length test reads it.
                Dim observaciones As String = ""
                ' Observations add a row only when the returned text is non-empty.
                observaciones = Me.ObtenerObservacionesEntrega(Me.conexionDatos, CLng(Me.c04afefdc47bb9e6b124b77c86c7f3850))
                If observaciones.Length > 0 Then
                    cadena = Me.c257f0848397b5422b97f3c383fa7914d(observaciones)
                    posY += altoLinea
                    e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                End If
                ' The reservation date row is added only when c608eefc0dcfd66ef02107a44805938ef
                ' contains the tested text and ObtenerFechaPedidosReserva returns non-empty text.
                If Me.c608eefc0dcfd66ef02107a44805938ef.Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107963)) Then
                    ' The reservation lookup takes c83a9cf42330a27a4c17c57f758a365c4. The same
                    ' field is also written into the log entry.
                    cadena = Me.ObtenerFechaPedidosReserva(Me.c83a9cf42330a27a4c17c57f758a365c4)
                    If cadena.Length > 0 Then
                        ' One fixed text is replaced by another before drawing. Unlike the header
                        ' rows above, this row uses the non-bold medium font and does not pass
                        ' through c257f0848397b5422b97f3c383fa7914d.
                        cadena = cadena.Replace(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067),
                                                A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931))
                        posY += altoLinea
                        e.Graphics.DrawString(cadena, fuenteMedia, System.Drawing.Brushes.Black, posX, posY)
                    End If
                End If
                ' These three defaults stay in place when modoImpresion matches none of the four
                ' branches. All three are spliced into the line query, so they decide which table
                ' is read.
                Dim nombreTabla As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10649)
                Dim aliasTabla As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13545)
                Dim tablaRelacion As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14243)
                ' esTipoBase becomes True only in the first branch. The other branches and the
                ' no-match case leave it False.
                Dim esTipoBase As Boolean = False
                ' modoImpresion is assigned once, at its declaration, from the same value compared
                ' in the last branch. That last branch is taken unless the value also matches an
                ' earlier one. The names chosen here are spliced into the line query below.
                If modoImpresion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11540) Then
                    ' In the first branch the table name is the compared text itself, and the
                    ' relation table differs from the one the other three branches set.
                    nombreTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11540)
                    aliasTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15250)
                    tablaRelacion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14819)
                    esTipoBase = True
                ElseIf modoImpresion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37925) Then
                    ' The second, third and fourth branches set the same relation table. They
                    ' differ only in the table name and alias spliced into the line query.
                    nombreTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37925)
                    aliasTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49180)
                    tablaRelacion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15227)
                ElseIf modoImpresion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10682) Then
                    nombreTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10682)
                    aliasTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(13576)
                    tablaRelacion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15227)
                ElseIf modoImpresion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(65939) Then
                    nombreTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(65939)
                    aliasTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(66399)
                    tablaRelacion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15227)
                End If
                ' This is the same text drawn in every yellow trailing row except the last. Every
                ' drawing step below assigns cadena again before drawing.
                cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)
                ' These settings hold defaults until the configuration row, if any, overwrites
                ' them. Without that row they keep exactly these values.
                Dim opcionTerminal1 As Boolean = False
                Dim opcionTerminal2 As Boolean = False
                Dim textoTerminal1 As String = ""
                Dim textoTerminal2 As String = ""
                Dim textoTerminal3 As String = ""
                Dim textoTerminal4 As String = ""
                Dim opcionTerminal3 As Boolean = False
                Dim opcionTerminal4 As Boolean = False
                Dim textoTerminal5 As String = ""
                Dim textoTerminal6 As String = ""
                Dim textoTerminal7 As String = ""
                Dim textoTerminal8 As String = ""
                Dim textoTerminal9 As String = ""
                Dim textoTerminal10 As String = ""
                ' lineasFinales counts the yellow trailing rows after the closing separator. At 0,
                ' or any value below 1, the For loop below draws none.
                Dim lineasFinales As Integer = 0
                ' usaPieAlternativo matters only when the line section is skipped. It then selects
                ' the second footer text instead of the first.
                Dim usaPieAlternativo As Boolean = False
                Dim formatoCompleto As Boolean = False
                ' Cleared before the configuration is read, so the flag is True only when this
                ' read finds -1 and the row width is at least 32.
                Me.cf15eccb9baf6fb144e72e1b1eabf63d8 = False
                Dim columnasTabulacion As Integer = 2
                ' Only the first row of the configuration query is read. Any further rows are
                ' ignored.
                Dim lectorConfiguracion As System.Data.DataTableReader =
                    Me.conexionDatos.ConsultaBD_DataTableReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37830))
                ' Without a configuration row every setting keeps its default. No separator row is
                ' drawn here, lineasFinales stays 0 so no trailing rows are added, and the first
                ' footer text is used.
                If lectorConfiguracion.Read Then
                    ' None of these column reads has a null check. Each column must hold a value
                    ' convertible to its variable's type, because a NULL raises a cast error on
                    ' assignment to a Boolean, String or Integer.
                    opcionTerminal1 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49218))
                    opcionTerminal2 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49237))
                    textoTerminal1 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49268))
                    textoTerminal2 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49279))
                    textoTerminal3 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49300))
                    textoTerminal4 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49315))
                    opcionTerminal3 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49328))
                    ' Only -1 in this column sets the flag. Any other value, 1 included, leaves it
                    ' False.
                    If lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49365)) = -1 And
                       Me.caracteresPorLinea >= 32 Then
                        Me.cf15eccb9baf6fb144e72e1b1eabf63d8 = True
                    End If
                    opcionTerminal4 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49390))
                    textoTerminal5 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49425))
                    textoTerminal6 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49448))
                    textoTerminal7 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49457))
                    textoTerminal9 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49476))
                    textoTerminal8 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49491))
                    textoTerminal10 = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37879))
                    ' lineasFinales comes from configuration as an Integer. A value of 2 adds one
                    ' filler row and then the closing row.
                    lineasFinales = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49528))
                    ' This value affects only the footer drawn when the order field is not above
                    ' -1. With line rows printed, it has no visible effect.
                    usaPieAlternativo = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49559))
                    formatoCompleto = lectorConfiguracion(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49604))
                    ' The opening separator uses caracteresPorLinea after the adjustment above,
                    ' the same width the closing separator uses. It is drawn only when a
                    ' configuration row exists.
                    cadena = Me.LineaSubrayada(Me.caracteresPorLinea)
                    posY += altoLinea
                    e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)

                    ' The reader is closed here after every setting has been read, still inside
                    ' the branch that found the row.
                    lectorConfiguracion.Close()
                End If
                ' This overrides the value read from configuration. Every line is formatted with
                ' True, whatever the setting holds.
                formatoCompleto = True
                ' The log text is a chain of ten label-and-value pairs. A fixed separator follows
                ' each value, so the last pair also ends with it.
                Dim registroLog As String = ""
                ' The log entry is written before any line is processed. It is recorded even when
                ' no line turns out to be pending, or when a later write fails. It repeats the
                ' idEnvioCocina printed in the heading.
                registroLog =
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107978) & idEnvioCocina & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                ' The order field is written into the log as text, exactly as it is held, with no
                ' conversion.
                registroLog &=
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107995) & Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                registroLog &=
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108016) & Me.cc544c9419009f854645d4e111855f984 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                ' This time and the date two pairs below are separate reads of the clock. They are
                ' also separate from the date and time already printed in the header.
                registroLog &=
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108031) & System.DateTime.Now.ToShortTimeString() & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                ' cc544c9419009f854645d4e111855f984 is written a second time here under a
                ' different label. Both pairs therefore always carry the same value.
                registroLog &=
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108042) & Me.cc544c9419009f854645d4e111855f984 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                registroLog &=
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108061) & System.DateTime.Now.ToShortDateString() & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                registroLog &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108074) & Me.c83a9cf42330a27a4c17c57f758a365c4 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                registroLog &=
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108085) & Me.c67549401bae699e488cdc3696b7c29f5 &
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                registroLog &= A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108096) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                ' obtenerIndiceEnvioCocina is called here only for the log. Its result is not
                ' drawn on the ticket.
                registroLog &=
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108113) & Me.obtenerIndiceEnvioCocina(CLng(Me.c04afefdc47bb9e6b124b77c86c7f3850)) &
                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307)
                ' The log row is written through Insert_BD_Local with a fixed table text and the
                ' assembled value text. It is written before the first line update or history
                ' insert.
                Me.conexionDatos.Insert_BD_Local(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108128), registroLog, "", False, "")

                ' textoAuxiliar1 and textoAuxiliar4 start from the same fixed text. That text is
                ' also the sixth argument of the footer call below.
                Dim textoAuxiliar1 As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49674)
                Dim textoAuxiliar2 As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49693)
                Dim textoAuxiliar3 As String = ""
                Dim textoAuxiliar4 As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49674)
                ' nombreEnvio starts as a fixed text and is replaced by the
                ' c8bc20b31c599cc45b04d6e85c7cfbf9f6 result only when the line section runs.
                Dim nombreEnvio As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49706)
                ' tipoLinea starts as the same text used as the separator in the prefixed
                ' description and in the customer row. That start value is what the customer-row
                ' branches compare when no line is read.
                Dim tipoLinea As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931)
                Dim textoAuxiliar5 As String = ""

                ' Lines are listed only when the order field is above -1. Otherwise a single
                ' footer row is printed and no line is marked.
                If Me.c04afefdc47bb9e6b124b77c86c7f3850 > -1 Then
                    ' cbc20b31c599cc45b04d6e85c7cfbf9f6 is called with the order value converted
                    ' to Long before the line query runs. An error there stops the page before any
                    ' line is updated.
                    nombreEnvio = Me.cbc20b31c599cc45b04d6e85c7cfbf9f6(CLng(Me.c04afefdc47bb9e6b124b77c86c7f3850))
                    ' The line query splices the alias four times and the table and relation twice
                    ' each, all taken from the mode branches above. It also splices the order
                    ' field and c51df7c9a2079c88fbb27f1f45cefcd7b, so changing a branch changes
                    ' every one of these spots at once.
                    Dim consultaLineas As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49721) & aliasTabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108173) &
                                                   aliasTabla &
                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49750) & aliasTabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108194) &
                                                   aliasTabla &
                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14537) &
                                                   nombreTabla &
                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(15352) & aliasTabla &
                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2222) & tablaRelacion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14603) &
                                                   nombreTabla &
                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49983) &
                                                   tablaRelacion & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14603) &
                                                   Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(21886) &
                                                   aliasTabla & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108468) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b &
                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102910)
                    ' Rows are handled in the order the query returns them. Each row is fully
                    ' drawn and written, its updates, history and comment marks included, before
                    ' the next is read.
                    lectorLineas = Me.conexionDatos.ConsultaBD_DataTableReader(consultaLineas)
                    ' These three hold the current row's values and are reassigned on every pass
                    ' of the loop.
                    Dim cantidadPendiente As Double
                    Dim descripcion As String
                    Dim numeroLinea As Long
                    While lectorLineas.Read
                        ' Pending quantity is the difference of two quantity columns. Values 3 and
                        ' 1 give 2 units to send. Values 1 and 2 give -1, which is printed as a
                        ' negative amount and followed by the notice row below. Zero skips the
                        ' line entirely.
                        cantidadPendiente = lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3664)) - lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108503))
                        ' The description column has no null check, so a NULL raises a cast error
                        ' on assignment to String.
                        descripcion = lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14100))
                        ' A null line number falls back to 1, and a null type to a fixed default.
                        ' A line with a null number is therefore matched as number 1 in the
                        ' comment query and in the updates.
                        numeroLinea = IIf(IsDBNull(lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3220))), 1, lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3220)))
                        tipoLinea = IIf(IsDBNull(lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(101802))), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2254), lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(101802)))
                        ' The prefix is added only when the column is non-null and above zero. The
                        ' prefixed description is also what goes into the history insert.
                        If Not IsDBNull(lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108518))) Then
                            If lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108518)) > 0 Then
                                ' The trim applies only to descriptions that get the prefix.
                                ' Others keep any surrounding spaces, in print and in the history
                                ' insert.
                                descripcion = descripcion.Trim
                                ' The prefixed form is a fixed opening, the column value and the
                                ' separator text, followed by the trimmed description.
                                descripcion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108529) & lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108518)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & descripcion
                            End If
                        End If
                        If cantidadPendiente <> 0 Then
                            ' There are two layouts. When c7102ad21f291778c9b65d160e047bfbb
                            ' returns True for this article and line, and more than one unit is
                            ' pending, each unit gets its own row with one comment. Otherwise one
                            ' row carries the whole quantity, followed by every comment.
                            If Me.c7102ad21f291778c9b65d160e047bfbb(lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)), numeroLinea) And Math.Abs(cantidadPendiente) > 1 Then
                                ' The list is rebuilt for each line that takes the per-unit path,
                                ' so comments never carry over from one line to the next.
                                Dim listaComentarios As List(Of String) = New List(Of String)
                                Dim indiceLista As Integer = 0

                                ' The comment query matches on the order field, the line's article
                                ' column, c51df7c9a2079c88fbb27f1f45cefcd7b and numeroLinea. The
                                ' single-row path builds the same query, so both layouts see the
                                ' same comments.
                                Dim consultaComentarios As String =
                                        A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108865) & Me.c04afefdc47bb9e6b124b77c86c7f3850 &
                                        A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108966) & lectorLineas(
                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b &
                                        A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & numeroLinea &
                                        A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109065)

                                Dim lectorComentarios As System.Data.DataTableReader =
                                        Me.conexionDatos.
                                            ConsultaBD_DataTableReader(consultaComentarios)
                                ' All comments for the line are loaded before anything is drawn,
                                ' so the n-th comment can be paired with the n-th unit below. Only
                                ' the comment text is kept in the list.
                                While lectorComentarios.Read
                                    ' A NULL comment becomes an empty string. The unit loop treats
                                    ' an empty entry as no comment for that unit, but the entry
                                    ' still takes a position in the list.
                                    Dim comentario As String =
                                            IIf(IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128))), "",
                                                lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128)))
                                    Dim textoHistorico As String =
                                            IIf(IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151))), "",
                                                lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151)))
                                    Dim idComentario As Integer =
                                            IIf(IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109166))) OrElse IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183))), 1,
                                                lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183)))
                                    ' The list position follows the order the query returns
                                    ' comments in, so that order decides which unit gets which
                                    ' comment.
                                    listaComentarios.Add(comentario)
                                End While
                                ' The reader is closed once the list is filled. The unit loop
                                ' below reads only from the list.
                                lectorComentarios.Close()
                                ' Single quotes in the description and in
                                ' c67549401bae699e488cdc3696b7c29f5 are doubled before going into
                                ' the statement text, so O'Neil becomes O''Neil and the quoted
                                ' literal is not cut short. This insert runs once per line with
                                ' the full pending quantity, not once per unit.
                                Me.conexionDatos.GrabacionBD(
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108607) & idEnvioCocina &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4022) & descripcion.Replace("'", "''") & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108853) & CStr(Me.c67549401bae699e488cdc3696b7c29f5).Replace("'", "''") &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108860) & cantidadPendiente & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) &
                                    Me.c04afefdc47bb9e6b124b77c86c7f3850 &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) &
                                    numeroLinea & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4391))

                                ' Runs CInt(|pending| - 1) + 1 times, so 3 pending gives indices 0
                                ' to 2 and three rows. CInt rounds half to even: 2.5 pending gives
                                ' CInt(1.5) = 2 and three rows, and 3.5 gives CInt(2.5) = 2 and
                                ' also three rows.
                                For indiceUnidad As Integer = 0 To CInt(Math.Abs(cantidadPendiente) - 1)
                                    ' signo depends only on cantidadPendiente, so every pass of
                                    ' this loop computes the same value.
                                    Dim signo As Integer = 1
                                    If cantidadPendiente < 0 Then
                                        signo = -1
                                    End If

                                    ' Each pass updates the line with signo (1, or -1 for a removed
                                    ' unit), where the single-row path passes the whole pending
                                    ' amount once. After the loop the line has received one update
                                    ' per printed unit.
                                    Me.conexionDatos.Update_BD_Local(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(66399),
                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109527) & signo & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "", False,
                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108551) &
                                            Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108580) &
                                            lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) &
                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109564) & numeroLinea, False, "", "", "", -1L)
                                    ' signo is passed as the quantity, so each row shows 1 or -1
                                    ' rather than the total.
                                    cadena = Me.LineaCantidadDescripcion(formatoCompleto,
                                                                                   Me.caracteresPorLinea,
                                                                                   signo,
                                                                                   descripcion)
                                    ' Each unit row adds one row height. Three units at size 8.5
                                    ' take 3 x 14 = 42 before any comment or gap rows between
                                    ' them.
                                    posY += altoLinea
                                    e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                    ' When descripcionPartida is set, one blank row
                                    ' is left and the flag is cleared. The gap therefore follows
                                    ' only one printed line.
                                    If Me.descripcionPartida Then
                                        posY += altoLinea
                                        Me.descripcionPartida = False
                                    End If
                                    ' Reset for each unit, so a unit past the end of the list
                                    ' cannot reuse the previous unit's comment.
                                    Dim comentarioUnidad As String = ""
                                    ' Units beyond the number of comments print without one.
                                    ' Comments beyond the number of units are never printed in
                                    ' this path.
                                    If indiceUnidad < listaComentarios.Count Then
                                        ' With 3 units and 2 comments, units 0 and 1 get comments
                                        ' and unit 2 prints without one.
                                        comentarioUnidad = listaComentarios(indiceUnidad)
                                    End If
                                    ' Comments are printed only for positive units. Removed units
                                    ' get none.
                                    If comentarioUnidad.Length > 0 And signo > 0 Then
                                        ' Only a comment that contains the tested text is split
                                        ' into pieces. Any other comment is drawn whole in the
                                        ' Else branch below.
                                        If comentarioUnidad.Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109591)) Then  ' se ha encontrado la barra
                                            ' Each non-empty piece between slashes goes on its own
                                            ' row. Empty pieces from doubled or trailing slashes
                                            ' are skipped and trigger no update.
                                            Dim partes() As String = comentarioUnidad.Split("/"c)
                                            ' Each piece is wrapped in the same fixed opening and
                                            ' closing texts as a whole comment would be.
                                            For Each parte As String In partes
                                                If parte.Length > 0 Then
                                                    ' textoLinea joins a fixed opening, the piece and a
                                                    ' fixed closing, so the wrapped length is what gets
                                                    ' compared with caracteresPorLinea.
                                                    textoLinea =
                                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) & parte &
                                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                                                    If textoLinea.Length > 0 Then
                                                        ' Long text is cut into rows of
                                                        ' caracteresPorLinea characters with
                                                        ' Mid, which counts from 1. A 60-character text with
                                                        ' width 28 prints rows starting at 1, 29 and 57,
                                                        ' holding 28, 28 and 4 characters. The width must be
                                                        ' above zero, or the position never advances.
                                                        If textoLinea.Length > Me.caracteresPorLinea Then
                                                            Dim posicion As Integer = 1
                                                            While posicion <= textoLinea.Length
                                                                cadena = Mid(textoLinea, posicion, Me.caracteresPorLinea)
                                                                posY += altoLinea
                                                                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                                posicion += Me.caracteresPorLinea
                                                            End While
                                                        Else
                                                            ' Text no longer than caracteresPorLinea is drawn as
                                                            ' one row with no padding.
                                                            cadena = textoLinea
                                                            posY += altoLinea
                                                            e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                        End If
                                                        ' The comment is marked with this send number after
                                                        ' each printed piece. A comment split into three
                                                        ' pieces issues the same update three times.
                                                        Me.conexionDatos.Update_BD_Local(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109207), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109246) & idEnvioCocina & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "", False,
                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109281) &
                                                             Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109302) & lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b &
                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109327) &
                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & numeroLinea, False, "", "", "", -1L)
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' The whole comment gets the same fixed opening and
                                            ' closing texts as a piece would. It is drawn whole or
                                            ' cut into rows, and the comment is then marked once.
                                            textoLinea =
                                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) & comentarioUnidad &
                                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                                            If textoLinea.Length > 0 Then
                                                ' This uses the same cutting rule as the split
                                                ' pieces. A 30-character text at width 28 gives rows
                                                ' of 28 and 2 characters.
                                                If textoLinea.Length > Me.caracteresPorLinea Then
                                                    Dim posicion As Integer = 1
                                                    While posicion <= textoLinea.Length
                                                        cadena = Mid(textoLinea, posicion, Me.caracteresPorLinea)
                                                        posY += altoLinea
                                                        e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                        posicion += Me.caracteresPorLinea
                                                    End While
                                                Else
                                                    cadena = textoLinea
                                                    posY += altoLinea
                                                    e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                End If
                                                ' The comment is marked once here, with the same
                                                ' filter as in the split branch. A comment marked
                                                ' piece by piece or whole ends up with the same send
                                                ' number.
                                                Me.conexionDatos.Update_BD_Local(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109207), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109246) & idEnvioCocina & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "", False,
                                                     A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109281) &
                                                     Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109302) & lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b &
                                                     A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109327) &
                                                     A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & numeroLinea, False, "", "", "", -1L)
                                            End If
                                        End If
                                    End If
                                Next
                            Else
                                ' In the single-row path the line is updated with the whole
                                ' pending amount, then the history insert runs, then the row is
                                ' drawn. A negative amount is passed through as it is.
                                Me.conexionDatos.Update_BD_Local(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(66399),
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109527) & cantidadPendiente & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "",
                                    False,
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108551) &
                                    Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108580) & lectorLineas(
                                        A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109564) & numeroLinea, False, "", "", "", -1L)
                                ' The history row takes the send number, the quoted description
                                ' and c67549401bae699e488cdc3696b7c29f5, the full pending amount,
                                ' the order field, the article column,
                                ' c51df7c9a2079c88fbb27f1f45cefcd7b and numeroLinea. These are the
                                ' same values as in the per-unit insert.
                                Me.conexionDatos.GrabacionBD(
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108607) & idEnvioCocina &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4022) & descripcion.Replace("'", "''") & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108853) & CStr(Me.c67549401bae699e488cdc3696b7c29f5).Replace("'", "''") &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108860) & cantidadPendiente & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) &
                                    Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b &
                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(8735) & numeroLinea & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4391))
                                ' Here the whole pending amount is passed, so 3 pending prints as
                                ' one row showing 3, and -2 as one row showing -2.
                                cadena = Me.LineaCantidadDescripcion(formatoCompleto,
                                                                               Me.caracteresPorLinea,
                                                                               cantidadPendiente,
                                                                               descripcion)

                                posY += altoLinea
                                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                ' The same one-gap rule applies as in the per-unit loop: the flag
                                ' is cleared after one blank row.
                                If Me.descripcionPartida Then
                                    posY += altoLinea
                                    Me.descripcionPartida = False
                                End If
                                ' Comments are printed only for a positive pending amount. For a
                                ' negative one the comment query is not run and no comment is
                                ' marked.
                                If cantidadPendiente > 0 Then

                                    ' This is the same comment query as in the per-unit path,
                                    ' built from the same four values.
                                    Dim consultaComentarios As String =
                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108865) & Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108966) & lectorLineas(
                                                A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) &
                                            Me.c51df7c9a2079c88fbb27f1f45cefcd7b & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & numeroLinea & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(
                                                109065)
                                    Dim lectorComentarios As System.Data.DataTableReader =
                                            Me.conexionDatos.ConsultaBD_DataTableReader(consultaComentarios)
                                    ' Every returned comment is printed in query order. Unlike the
                                    ' per-unit path, no limit is tied to the quantity.
                                    While lectorComentarios.Read
                                        ' The values read here mirror the per-unit path. Only
                                        ' comentario decides what is printed and whether the mark
                                        ' update runs.
                                        Dim comentario As String =
                                                IIf(IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128))), "",
                                                    lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128)))
                                        Dim textoHistorico As String =
                                                IIf(IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151))), "",
                                                    lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151)))
                                        Dim idComentario As Integer =
                                                IIf(IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109166))) OrElse IsDBNull(lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183))), 1,
                                                    lectorComentarios(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183)))
                                        ' The same split rule as the per-unit path applies. Each
                                        ' comment is tested on its own as the reader advances.
                                        If comentario.Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109591)) Then  ' se ha encontrado la barra
                                            Dim partes() As String = comentario.Split("/"c)
                                            For Each parte As String In partes
                                                If parte.Length > 0 Then
                                                    textoLinea =
                                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) & parte &
                                                            A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                                                    If textoLinea.Length > 0 Then
                                                        ' A 56-character text at width 28 gives exactly two
                                                        ' rows, because posicion then reaches 57, which is
                                                        ' past the length.
                                                        If textoLinea.Length > Me.caracteresPorLinea Then
                                                            Dim posicion As Integer = 1
                                                            While posicion <= textoLinea.Length
                                                                cadena = Mid(textoLinea, posicion, Me.caracteresPorLinea)
                                                                posY += altoLinea
                                                                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                                posicion += Me.caracteresPorLinea
                                                            End While
                                                        Else
                                                            cadena = textoLinea
                                                            posY += altoLinea
                                                            e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                        End If
                                                        ' The mark update runs after each printed piece,
                                                        ' with the same filter used in the per-unit path.
                                                        Me.conexionDatos.Update_BD_Local(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109207),
                                                                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109246) & idEnvioCocina &
                                                                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "", False,
                                                                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109281) &
                                                                                                             Me.c04afefdc47bb9e6b124b77c86c7f3850 &
                                                                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109302) & lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) &
                                                                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b &
                                                                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109327) &
                                                                                                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & numeroLinea, False, "", "", "", -1L)
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' In the whole-comment case the text is wrapped in the
                                            ' same fixed texts, drawn whole or cut into rows, and
                                            ' the comment is marked once.
                                            textoLinea =
                                                    A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) & comentario & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(
                                                        50067)
                                            If textoLinea.Length > 0 Then
                                                If textoLinea.Length > Me.caracteresPorLinea Then
                                                    Dim posicion As Integer = 1
                                                    While posicion <= textoLinea.Length
                                                        cadena = Mid(textoLinea, posicion, Me.caracteresPorLinea)
                                                        posY += altoLinea
                                                        e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                        posicion += Me.caracteresPorLinea
                                                    End While
                                                Else
                                                    cadena = textoLinea
                                                    posY += altoLinea
                                                    e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                                                End If

                                                ' This is the same mark update as for split pieces,
                                                ' run once because the comment printed as a single
                                                ' unit of text.
                                                Me.conexionDatos.Update_BD_Local(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109207), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109246) & idEnvioCocina & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2307), "", False,
                                                     A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109281) &
                                                     Me.c04afefdc47bb9e6b124b77c86c7f3850 & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109302) & lectorLineas(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16196)) &
                                                     A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) & Me.c51df7c9a2079c88fbb27f1f45cefcd7b &
                                                     A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109327) &
                                                     A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & numeroLinea, False, "", "", "", -1L)
                                            End If
                                        End If
                                    End While
                                    ' This reader exists only when the comment query ran, that is,
                                    ' for a positive pending amount.
                                    lectorComentarios.Close()
                                End If
                            End If
                        End If
                        ' Reached for both layouts, so every negative line gets exactly one notice
                        ' row after its own rows.
                        If cantidadPendiente < 0 Then
                            ' The notice is a fixed text and is drawn one row height below the
                            ' last row of the negative line.
                            cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109603)
                            posY += altoLinea
                            e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                        End If
                    End While
                    ' The line reader is closed after the last row. The customer row and the
                    ' closing separator follow whether or not any line was read.
                    lectorLineas.Close()
                Else
                    ' Footer drawn in place of the lines. usaPieAlternativo comes from the
                    ' configuration row, so without that row the first text is used.
                    Dim textoPie As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50075)
                    ' When the configuration row sets usaPieAlternativo, the second footer text
                    ' replaces the first.
                    If usaPieAlternativo Then
                        textoPie = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50200)
                    End If
                    ' The footer row comes from c8dca2e82d79f20fc7b0698676f815d4e. It receives
                    ' formatoCompleto, which is True here, the row width, fixed texts, textoPie
                    ' and the flag set from configuration, and a fixed text is appended to the
                    ' result.
                    cadena = Me.c8dca2e82d79f20fc7b0698676f815d4e(formatoCompleto,
                                                                   Me.caracteresPorLinea,
                                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50354),
                                                                   textoPie,
                                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50359),
                                                                   A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49674),
                                                                   Me.cf15eccb9baf6fb144e72e1b1eabf63d8) &
                             A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                    ' The footer takes a single row height in place of the whole line section.
                    posY += altoLinea
                    e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                End If

                Dim nombreCliente As String = ""
                ' The customer row is added only when c232e87f18fad1594db9008eedf8e193d is above
                ' zero.
                If Me.c232e87f18fad1594db9008eedf8e193d > 0 Then
                    ' The customer name is looked up only inside this check, using the same field
                    ' that decides whether the row appears.
                    nombreCliente = Me.ObtenerNombreClienteXCodigo(Me.conexionDatos, Me.c232e87f18fad1594db9008eedf8e193d)

                    ' tipoLinea holds the type of the last line read by the loop above. It keeps
                    ' its initial value when no line was read or the line section was skipped.
                    ' These branches overwrite c608eefc0dcfd66ef02107a44805938ef, which was
                    ' already printed in the heading and tested for the reservation date. The new
                    ' value stays in the field after this call.
                    If tipoLinea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(26591) Then
                        ' Each of the four matched types sets c608eefc0dcfd66ef02107a44805938ef to
                        ' its own fixed text. The row is then built from that text,
                        ' c93960e7be17fa48c854f5c3beaea418d when non-empty, and the customer name,
                        ' joined by a fixed separator.
                        Me.c608eefc0dcfd66ef02107a44805938ef = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102557)
                        ' The IIf here yields c93960e7be17fa48c854f5c3beaea418d or an empty
                        ' string. Appending "" does not change the value.
                        cadena =
                            Me.c257f0848397b5422b97f3c383fa7914d(Me.c608eefc0dcfd66ef02107a44805938ef & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) &
                                                                 IIf(
                                                                     Me.c93960e7be17fa48c854f5c3beaea418d.
                                                                         Length > 0, Me.c93960e7be17fa48c854f5c3beaea418d & "", "") & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & nombreCliente)
                    ElseIf tipoLinea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2504) Then
                        ' Same row layout as the branch above, with a different replacement value
                        ' for the field.
                        Me.c608eefc0dcfd66ef02107a44805938ef = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102584)
                        cadena =
                            Me.c257f0848397b5422b97f3c383fa7914d(Me.c608eefc0dcfd66ef02107a44805938ef & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) &
                                                                 IIf(
                                                                     Me.c93960e7be17fa48c854f5c3beaea418d.
                                                                         Length > 0, Me.c93960e7be17fa48c854f5c3beaea418d & "", "") & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & nombreCliente)
                    ElseIf tipoLinea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(64890) Then
                        ' Same row layout again, with this branch's own replacement value.
                        Me.c608eefc0dcfd66ef02107a44805938ef = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102607)
                        cadena =
                            Me.c257f0848397b5422b97f3c383fa7914d(Me.c608eefc0dcfd66ef02107a44805938ef & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) &
                                                                 IIf(
                                                                     Me.c93960e7be17fa48c854f5c3beaea418d.
                                                                         Length > 0, Me.c93960e7be17fa48c854f5c3beaea418d & "", "") & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & nombreCliente)
                    ElseIf tipoLinea = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(64893) Then
                        ' Same row layout again; this is the last type that replaces the field.
                        Me.c608eefc0dcfd66ef02107a44805938ef = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102636)
                        cadena =
                            Me.c257f0848397b5422b97f3c383fa7914d(Me.c608eefc0dcfd66ef02107a44805938ef & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) &
                                                                 IIf(
                                                                     Me.c93960e7be17fa48c854f5c3beaea418d.
                                                                         Length > 0, Me.c93960e7be17fa48c854f5c3beaea418d & "", "") & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & nombreCliente)
                    Else
                        ' For any other type the field keeps its value, and
                        ' c93960e7be17fa48c854f5c3beaea418d is shown after a label instead of
                        ' alone.
                        cadena =
                            Me.c257f0848397b5422b97f3c383fa7914d(Me.c608eefc0dcfd66ef02107a44805938ef & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) &
                                                                 IIf(
                                                                     Me.c93960e7be17fa48c854f5c3beaea418d.
                                                                         Length > 0, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(102673) & Me.c93960e7be17fa48c854f5c3beaea418d, "") & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & nombreCliente)
                    End If
                    ' The customer row is drawn in the non-bold medium font, one row height below
                    ' whatever was drawn last.
                    posY += altoLinea
                    e.Graphics.DrawString(cadena, fuenteMedia, System.Drawing.Brushes.Black, posX, posY)
                End If

                ' The closing separator is drawn on every ticket that reaches this point. The
                ' opening separator appears only when a configuration row was read.
                cadena = Me.LineaSubrayada(Me.caracteresPorLinea)
                posY += altoLinea
                e.Graphics.DrawString(cadena, fuenteMediaNegrita, System.Drawing.Brushes.Black, posX, posY)
                ' lineasFinales rows are drawn with a yellow brush after the closing separator,
                ' the last one with different text. With 0, including when no configuration row
                ' was read, none are added.
                Dim totalLineas As Integer = lineasFinales
                ' With lineasFinales 3, rows 1 and 2 get the filler text and row 3 the closing
                ' text, each one row height lower than the last.
                For indiceLinea As Integer = 1 To totalLineas
                    posY += altoLinea
                    ' With lineasFinales 1, the only row drawn gets the closing text.
                    If indiceLinea = totalLineas Then
                        cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(51127)
                    Else
                        cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)
                    End If
                    ' These trailing rows use a yellow brush and the non-bold medium font, unlike
                    ' every row above them.
                    e.Graphics.DrawString(cadena, fuenteMedia, System.Drawing.Brushes.Yellow, posX, posY)
                Next
                ' When cf2e2dcd7a456657d97c854e01868580a is not empty, five more rows follow with
                ' the same pattern, the fifth using the closing text.
                If Me.cf2e2dcd7a456657d97c854e01868580a.Length > 0 Then
                    ' This count is fixed at 5 and does not depend on lineasFinales. Both groups
                    ' can print, with the configured rows first.
                    For indiceExtra As Integer = 1 To 5
                        posY += altoLinea
                        ' As in the loop above, only the last row of this group gets the closing
                        ' text.
                        If indiceExtra = 5 Then
                            cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(51127)
                        Else
                            cadena = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)
                        End If
                        e.Graphics.DrawString(cadena, fuenteMedia, System.Drawing.Brushes.Yellow, posX, posY)
                    Next
                End If
                ' posX is never changed in this method, so this reset leaves it at 0.
                posX = 0 'reseteamos margen
                ' The fonts exist only inside the id check, so they are disposed here rather than
                ' after the outer If.
                fuente.Dispose()
                fuenteMedia.Dispose()
                fuenteNegrita.Dispose()
                fuenteMediaNegrita.Dispose()
                ' The string format is disposed together with the fonts, inside the same id check.
                centrado.Dispose()

            End If
        End If
        ' Closed on every path that reaches the end, including when the order query returned no
        ' row.
        lectorPedido.Close()
    End Sub

End Class
