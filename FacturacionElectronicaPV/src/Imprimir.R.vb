Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices


Partial Public Class Imprimir_R

    ''' <summary>
    ''' Ticket number, used in both queries of the print handler and in the second header line.
    ''' </summary>
    Dim numticket As Long
    ''' <summary>
    ''' Appended to the comment query for each item row, so the comments read depend on it.
    ''' </summary>
    Dim idcajero As Long
    ''' <summary>
    ''' Added to the second header line and to the item query, which narrows the rows read to this
    ''' reference.
    ''' </summary>
    Dim referencia As String
    ''' <summary>
    ''' Appended at the end of the third header line, after the value read from the header row.
    ''' </summary>
    Dim nombreCajero As String
    ''' <summary>
    ''' Concatenated into every query the print handler builds and into the concept line of the
    ''' header, so it must hold the exact text those queries expect.
    ''' </summary>
    Dim observaciones As String
    ''' <summary>
    ''' ImprimirEntradaPD takes no arguments, so ImpresionEntrada stores the printer name here
    ''' before calling it.
    ''' </summary>
    Dim nombreimpresora As String
    ''' <summary>
    ''' DiseñoEntrada reads this field for its first line, so ImpresionEntrada sets it before
    ''' building the layout.
    ''' </summary>
    Dim concepto2 As String
    ''' <summary>
    ''' Line width in characters, used for separators and for cutting long comments into chunks; the
    ''' print handler lowers it in place before drawing.
    ''' </summary>
    Dim numCaracteres As Integer
    ''' <summary>
    ''' When non-empty, ImpresionEntrada sends it through CortarTicket and the print handler draws
    ''' five extra lines at the end.
    ''' </summary>
    Dim secuenciaCorte As String
    ''' <summary>
    ''' Every database read in this class goes through this object, which returns DataTableReader
    ''' results.
    ''' </summary>
    Dim CarDAO As ConexionNet
    ''' <summary>
    ''' When true after a product line is drawn, the handler adds one extra interLine gap and clears
    ''' the flag, so the gap is used once per set.
    ''' </summary>
    Dim saltoPendiente As Boolean
    ''' <summary>
    ''' The font fields are recomputed at the start of every page event, not carried over between
    ''' events.
    ''' </summary>
    Dim tipoFuente As String
    Dim nFuente As Single
    Dim nTamanoLetra As Single

    ''' <summary>
    ''' Draws the ticket through GDI: a header from one query, then one or more lines per item row
    ''' from a second query with their comments, a closing separator, and optional trailing lines. A
    ''' single running y carries the vertical position through all sections, so every DrawString is
    ''' placed after the one before it.
    ''' </summary>
    Private Sub ImprimirPagos_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Single = 0
        Dim y As Single = 0

        ' One font family serves all four fonts; only the size and weight differ.
        tipoFuente = seleccionarTipoLetraTicket()

        ' The large fonts use a fixed size of 16, while the small ones depend on the footer size
        ' setting.
        nFuente = 16
        nFuente = Convert.ToSingle(nFuente)

        nTamanoLetra = Convert.ToSingle(TamanoLetraPieTicket())

        ' The setting is stored at ten times the point size; for example, 85 becomes 8.5 points.
        nTamanoLetra = nTamanoLetra / 10

        nTamanoLetra = Convert.ToSingle(nTamanoLetra)

        Dim fuente As Font = New System.Drawing.Font(tipoFuente, nFuente)
        Dim fuente2 As Font = New System.Drawing.Font(tipoFuente, nTamanoLetra)
        Dim fuenteBold As Font = New System.Drawing.Font(tipoFuente, nFuente, FontStyle.Bold)
        Dim fuenteBold2 As Font = New System.Drawing.Font(tipoFuente, nTamanoLetra, FontStyle.Bold)

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        ' Maps the small font size to the line spacing: up to 7 gives 10, above 7 up to 8 gives
        ' 12, above 8 up to 9 gives 14, and above 9 gives 15; for example, 8.5 points gives 14.
        Dim interLine As Integer
        interLine = 10
        If nTamanoLetra <= 7.0 Then
            interLine = 10
        ElseIf (nTamanoLetra > 7.0 And nTamanoLetra <= 8.0) Then
            interLine = 12
        ElseIf (nTamanoLetra > 8.0 And nTamanoLetra <= 9.0) Then
            interLine = 14
        ElseIf (nTamanoLetra > 9.0) Then
            interLine = 15
        End If

        ' Narrows the usable width by 1 character for one particular font family and by 3 for all
        ' others; later separators and wrapping in this pass use the reduced value.
        If tipoFuente = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47618) Then
            numCaracteres = numCaracteres - 1
        Else
            numCaracteres = numCaracteres - 3
        End If

        Dim texto As String = ""
        Dim descripcion As String = ""

        ' Only the first row of this header query is read. If it returns no rows, the whole header
        ' is skipped, but the item section below still prints.
        Dim parametroConsulta As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111082) + observaciones + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111189) + CStr(numticket)
        Dim dtReader As DataTableReader = CarDAO.ConsultaBD_DataTableReader(parametroConsulta)

        If (dtReader.Read() = True) Then
            texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109504)

            ' The first header line is drawn at y = 0 in the 16-point bold font.
            e.Graphics.DrawString(texto, fuenteBold, Brushes.Black, x, y)

            texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107895) & CStr(numticket) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(104057) + referencia

            ' Large header lines advance a fixed 20 units; lines in the small font advance by
            ' interLine instead.
            y = y + 20
            e.Graphics.DrawString(texto, fuenteBold, Brushes.Black, x, y)

            Dim fechaHora As String = Date.Now.ToString(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12645))
            Dim concepto As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107908)

            ' Below 12 points, the concept and the date share one line. At 12 or more, which needs
            ' a stored setting of at least 120, the date moves to the end of the following line so
            ' the wider text still fits.
            If nTamanoLetra < 12.0 Then
                texto = FormatearTexto(concepto + observaciones) + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) + FormatearTexto(fechaHora)
                y = y + 20
                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

                texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107933) & dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(22477))
                y = y + interLine
                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

                texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107952) & dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(101863)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58645) & nombreCajero
                y = y + interLine
                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
            Else
                texto = FormatearTexto(concepto + observaciones)
                y = y + 20
                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

                texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107933) & dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(22477)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12931) & FormatearTexto(fechaHora)
                y = y + interLine
                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

                texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(107952) & dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(101863)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58645) & nombreCajero
                y = y + interLine
                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
            End If

            ' A separator of numCaracteres characters closes the header.
            y = y + interLine
            texto = repetirCaracteres(numCaracteres)
            e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

        End If

        ' The header reader is closed before the same variable is reused for the item query.
        dtReader.Close()

        ' This flag stays False through the whole handler and is passed to every DevuelveProducto
        ' call.
        Dim ModeloImpresionEcuador As Boolean = False

        ' The item query adds referencia to the filter, and every row it returns is processed in
        ' the loop below.
        parametroConsulta = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111220) + observaciones + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111325) + CStr(numticket) + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111352) + referencia + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(886)
        dtReader = CarDAO.ConsultaBD_DataTableReader(parametroConsulta)

        While dtReader.Read() = True

            Dim cantidad As Double = dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3664))
            Dim producto As String = dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(58086))
            ' When the sale code column is null, the code defaults to 1 before it is passed to
            ' esProdGranel and the comment query.
            Dim codventa As Long = IIf(IsDBNull(dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3220))), 1, dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3220)))

            ' Rows with a quantity of exactly zero draw nothing at all.
            If Not cantidad = 0 Then


                ' When esProdGranel accepts the row and the absolute quantity is above 1, the row
                ' is drawn as one product line per unit rather than as a single line.
                If esProdGranel(dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111494)), codventa) And (Math.Abs(cantidad)) > 1 Then
                    Dim textoLargoExacto As New List(Of String)
                    ' Every comment row for this product, cashier and sale code is collected in
                    ' query order, so unit i can later be paired with comment i.
                    Dim consultaCab As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108865) + observaciones + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108966) & dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111494)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) & idcajero & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & codventa & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(110831)

                    Dim CabDataReader As DataTableReader = CarDAO.ConsultaBD_DataTableReader(consultaCab)
                    Dim txtComentario As String
                    Dim CadenaLinea As String
                    Dim banderaComentario As Integer
                    While CabDataReader.Read() = True
                        txtComentario = IIf(IsDBNull(CabDataReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128))), "", CabDataReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128)))
                        CadenaLinea = IIf(IsDBNull(CabDataReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151))), "", CabDataReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151)))
                        banderaComentario = IIf(IsDBNull(CabDataReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109166))) OrElse IsDBNull(CabDataReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183))), 1, CabDataReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183)))

                        textoLargoExacto.Add(txtComentario)
                    End While
                    CabDataReader.Close()


                    ' The number of units is CInt of the absolute quantity minus one, plus one.
                    ' For example, 3 gives indices 0 to 2, 2.4 gives 0 to 1, and 2.5 gives 0 to 2,
                    ' because CInt rounds 1.5 to 2.
                    For indice As Integer = 0 To CInt(Math.Abs(cantidad) - 1)
                        ' Only the sign of the quantity reaches DevuelveProducto here, so each
                        ' unit line shows plus or minus one.
                        Dim signo As Integer = 1
                        If cantidad < 0 Then
                            signo = -1
                        End If

                        texto = DevuelveProducto(ModeloImpresionEcuador, numCaracteres, signo, producto)

                        y = y + interLine
                        e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

                        If saltoPendiente Then
                            y = y + interLine
                            saltoPendiente = False
                        End If

                        Dim cadenaComentario As String = ""

                        ' Units beyond the number of collected comments get an empty comment and
                        ' print no comment lines.
                        If indice < textoLargoExacto.Count Then
                            cadenaComentario = textoLargoExacto(indice)
                        End If

                        ' Comments print only for positive quantities, so returned units show bare
                        ' product lines.
                        If (cadenaComentario.Length > 0 And signo > 0) Then

                            ' A comment containing the marker text is split on '/', and each
                            ' non-empty piece becomes its own wrapped block.
                            If (cadenaComentario.Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109591))) Then
                                Dim arrayCad As String() = cadenaComentario.Split("/"c)
                                For Each campos As String In arrayCad
                                    If (campos.Length > 0) Then
                                        ' Each piece is wrapped between the same prefix and suffix
                                        ' text before its length is checked against the width.
                                        descripcion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) + campos + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                                        If (descripcion.Length > 0) Then
                                            ' Text longer than the width is cut into chunks with
                                            ' the 1-based Mid. For example, 50 characters at a
                                            ' width of 29 starts chunks at positions 1 and 30,
                                            ' giving lines of 29 and 21 characters.
                                            If descripcion.Length > numCaracteres Then
                                                Dim dato As Integer = 1
                                                While dato <= descripcion.Length
                                                    texto = Mid(descripcion, dato, numCaracteres)
                                                    y = y + interLine
                                                    e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                                    dato = dato + numCaracteres
                                                End While

                                            Else
                                                texto = descripcion
                                                y = y + interLine

                                                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                            End If
                                        End If

                                    End If
                                Next
                            Else
                                ' A comment without the marker is printed as a single block, using
                                ' the same wrapping as the split pieces.
                                descripcion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) + cadenaComentario + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

                                If (descripcion.Length > 0) Then
                                    If descripcion.Length > numCaracteres Then

                                        Dim dato As Integer = 1
                                        While dato <= descripcion.Length
                                            texto = Mid(descripcion, dato, numCaracteres)
                                            y = y + interLine
                                            e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                            dato = dato + numCaracteres
                                        End While

                                    Else
                                        texto = descripcion
                                        y = y + interLine

                                        e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                    End If
                                End If
                            End If
                        End If
                    Next

                Else
                    ' The quantity is passed unchanged in the sign position, so this row draws one
                    ' line carrying its real quantity.
                    texto = DevuelveProducto(ModeloImpresionEcuador, numCaracteres, cantidad, producto)

                    y = y + interLine
                    e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

                    If saltoPendiente Then
                        y = y + interLine
                        saltoPendiente = False
                    End If


                    ' Comments are fetched only for positive quantities. Unlike the per-unit
                    ' branch, every comment row is printed under this single product line.
                    If cantidad > 0 Then
                        Dim consultaCab As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108865) + observaciones + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108966) & dtReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111494)) & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(108997) & idcajero & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109040) & codventa & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(110831)
                        Dim dtReader2 As DataTableReader = CarDAO.ConsultaBD_DataTableReader(consultaCab)

                        While dtReader2.Read() = True

                            Dim txtComentario As String = IIf(IsDBNull(dtReader2(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128))), "", dtReader2(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109128)))
                            Dim txtConceptos As String = IIf(IsDBNull(dtReader2(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151))), "", dtReader2(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109151)))
                            Dim banderaComentario As Integer = IIf(IsDBNull(dtReader2(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109166))) OrElse IsDBNull(dtReader2(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183))), 1, dtReader2(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109183)))

                            ' Uses the same split, wrap and chunking rules as the per-unit branch,
                            ' applied to each comment row in turn.
                            If txtComentario.Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109591)) Then

                                Dim arrayCad As String() = txtComentario.Split("/"c)
                                For Each campos As String In arrayCad
                                    If (campos.Length > 0) Then
                                        descripcion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) + campos + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                                        If (descripcion.Length > 0) Then
                                            If descripcion.Length > numCaracteres Then

                                                Dim dato As Integer = 1
                                                While dato <= descripcion.Length
                                                    texto = Mid(descripcion, dato, numCaracteres)
                                                    y = y + interLine
                                                    e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                                    dato = dato + numCaracteres
                                                End While
                                            Else
                                                texto = descripcion
                                                y = y + interLine

                                                e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                            End If
                                        End If
                                    End If
                                Next
                            Else

                                descripcion = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(109594) + txtComentario + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)
                                If (descripcion.Length > 0) Then
                                    If descripcion.Length > numCaracteres Then
                                        Dim dato As Integer = 1
                                        While dato <= descripcion.Length
                                            texto = Mid(descripcion, dato, numCaracteres)
                                            y = y + interLine
                                            e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                            dato = dato + numCaracteres
                                        End While
                                    Else
                                        texto = descripcion
                                        y = y + interLine

                                        e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)
                                    End If
                                End If
                            End If
                        End While
                        ' Each per-row comment reader is closed before the next item row is read.
                        dtReader2.Close()
                    End If
                End If
            End If
        End While
        dtReader.Close()

        ' A closing separator of the reduced width follows the last item.
        y = y + interLine
        texto = repetirCaracteres(numCaracteres)


        e.Graphics.DrawString(texto, fuenteBold2, Brushes.Black, x, y)

        ' When a cut sequence is configured, five more lines are drawn: four use one text and the
        ' fifth another, all in the small regular font.
        If Me.secuenciaCorte.Length > 0 Then

            For i As Integer = 1 To 5
                y = y + interLine
                If i = 5 Then
                    texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(51127)
                Else
                    texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)
                End If

                e.Graphics.DrawString(texto, fuente2, Brushes.Yellow, x, y)

            Next
        End If
        x = 0
        ' All four fonts and the StringFormat are disposed at the end of each page event, since
        ' the next event creates new ones.
        fuente.Dispose()
        fuente2.Dispose()
        fuenteBold.Dispose()
        fuenteBold2.Dispose()
        sf.Dispose()
    End Sub

    Public Sub AbrirCajetin(ByVal impticket As String, ByVal comando As String)
    End Sub

    ''' <summary>
    ''' Prints an entry ticket. The printer mode picks between a raw text path and a print-document
    ''' path, and the cut sequence is sent after either one when it is non-empty. When the design
    ''' flag is true, neither path runs and nothing is sent.
    ''' </summary>
    Public Sub ImpresionEntrada(ByVal numCaracteres As Integer, ByVal impticket As String, ByVal Concepto As String)

        Dim ModoImpresion As Integer = ObtenerModoImpresion(impticket)

        Dim banderaEcuador As Boolean = ObtenerDiseñoEcuador()
        ' The argument 2 selects which cut sequence is read, and the result is stored in the field
        ' so later steps can test its length.
        Me.secuenciaCorte = obtenerSecuenciaCorte(2)


        If Not banderaEcuador Then
            If ModoImpresion = 1 Then

                'Modo de impresion raw
                Dim texto As String
                ' Must be set before DiseñoEntrada, which reads the field instead of its own
                ' Concepto parameter for the first line.
                concepto2 = Concepto
                texto = DiseñoEntrada(numCaracteres, impticket, Concepto)

                ' A fixed text is appended after the layout before the whole string goes to the
                ' printer in a single raw send.
                texto = texto & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(47437)
                RawPrinterHelper.SendStringToPrinter(impticket, texto)

                If Me.secuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, Me.secuenciaCorte, "")
                End If

            Else
                ' ImprimirEntradaPD takes no arguments, so the concept, printer name and width
                ' travel to it through these fields.
                concepto2 = Concepto
                nombreimpresora = impticket
                Me.numCaracteres = numCaracteres


                ImprimirEntradaPD()


                If Me.secuenciaCorte.Length > 0 Then
                    CortarTicket(impticket, Me.secuenciaCorte, "")
                End If
            End If
        Else


        End If
        ''Hasta aqui el codigo para imprimir entrada
    End Sub

    ''' <summary>
    ''' Builds the entry ticket as one plain string: the stored concept, a separator, a header line
    ''' read from the database and aligned left to the width, fixed lines, the current date and
    ''' time, the Concepto argument, and a closing separator.
    ''' </summary>
    Private Function DiseñoEntrada(ByVal Numcaracteres As Integer, ByVal impticket As String, ByVal Concepto As String) As String
        Dim texto As String = ""

        Dim reader As DataTableReader
        Dim rotulo As String = ""
        ' Only the first row is read; the header line stays empty when there is no row or its
        ' column is null.
        reader = CarDAO.ConsultaBD_DataTableReader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(37830))

        If (reader.Read() = True) Then
            rotulo = IIf(IsDBNull(reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111577))), "", reader(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111577)))

        End If

        texto = texto + Me.concepto2 + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

        texto = texto + repetirCaracteres(Numcaracteres) + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

        ' AlinearTexto pads or places the header line within Numcaracteres, with left alignment.
        texto = texto + AlinearTexto(rotulo, Numcaracteres, False, System.Windows.Forms.HorizontalAlignment.Left) + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

        texto = texto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)
        texto = texto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)

        ' The short date and short time formats follow the current culture of the process.
        texto = texto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(56355) + Date.Now.ToShortDateString + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111598) + Date.Now.ToShortTimeString + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

        texto = texto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111613) + Concepto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(50067)

        texto = texto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(111634)
        ' The closing separator has the same width as the opening one, so both edges of the ticket
        ' line up.
        texto = texto + repetirCaracteres(Numcaracteres)
        texto = texto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)
        texto = texto + A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(49211)

        Return texto
    End Function

End Class
