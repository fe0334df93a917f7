' Draws one printed receipt for the current invoice onto e.Graphics in a single pass. A single
' vertical cursor, PosicionY, moves down the page: before most lines it is advanced by a line
' height or a fixed gap, and then the line is drawn at the new position. The data comes from
' several cabecera.ConsultaBD_DataTableReader queries: the QR payload, the business header row,
' the invoice record, the line items, the totals row and the tax rows. These are drawn in that
' order, followed by totals with discount, surcharge and tip adjustments, currency conversions and
' footer blocks. The method relies on class state set before printing, such as NumFact,
' TipoFacturaName, carpagina and imagenlogo. It also changes some of that state, and it can write
' back to the database: the invoice total and the GrabacionBD calls.
Imports FacturacionElectronicaPV.clases
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class ImprimirVF_R

    ''' <summary>
    ''' Handler for the PrintPage event. Because e.HasMorePages is never set, it stays False and the
    ''' job ends after this page, however long the content is. Every vertical position is measured
    ''' from 0 at the top of the page, and each block adds its own height to PosicionY before it
    ''' draws.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' hora and fecha start as the current time and date, formatted with two stored patterns.
        ' They are replaced by the invoice's own date and time only when the invoice record is
        ' found further down.
        Dim hora As String = DateTime.Now.ToString(AString(24171))
        Dim fecha As String = DateTime.Now.ToString(AString(12645))
        ' These defaults stay in place unless the invoice record is read. Despite their names,
        ' SeRealizaUnAbono, logo, col1, col2 and piefirmado are later filled from invoice record
        ' columns and printed as delivery or rectification details.
        Dim importe As String = AString(47688)
        Dim SeRealizaUnAbono As String = AString(47715)
        Dim logo As String = AString(47758)
        Dim col1 As String = AString(47779)
        Dim col2 As String = AString(47798)
        Dim piefirmado As String = AString(47873)
        ' Set to True only when the invoice record has the rectification column above 0. It
        ' chooses the longer detail block and controls the extra text in the last delivery-type
        ' branch.
        Dim rectificacion As Boolean = False
        Dim SerieRecFactOrig As String = ""
        Dim NumFactRecFactOrig As String = ""
        Dim RazonSocialFactOrig As String = ""
        Dim NIFFactOrig As String = ""
        Dim DirNegocioFactOrig As String = ""
        Dim cpoblacionFactOrig As String = ""
        Dim emailFactOrig As String = ""
        ' -1 means no related invoice number was read. The value is passed unchanged to
        ' ObtenerNomRepartidor near the end.
        Dim NumFacRec As Integer = -1
        ' Because this is an Integer, assigning a fractional stored value to it rounds that value.
        ' A positive result turns on the advance-payment block near the end.
        Dim ImportePagadoAnticipo As Integer = 0
        Dim ImpNoPagadoAnticipo As Integer = 0
        Dim TipoFactRec As String = AString(12931)
        Dim facturaentrega As Boolean = False
        ' IdPerReparto keeps its default of 0 when no invoice record is read. The delivery block
        ' near the end tests it against 100.
        Dim IdPerReparto As Integer
        Dim NomRepartidor As String = ""
        Dim CanalExterno As Integer
        Dim LugarEntrega As String = ""
        ' VariableEncabPos is the x coordinate passed to DrawString. With formatoPV it is the
        ' centre of the text, and without formatoPV it is the left edge.
        Dim VariableEncabPos As Single = 0
        Dim PosicionY As Single = 0
        Dim fuente As String = AString(47595)
        Dim tamletra As Single = 9.2
        Dim tamletraFactura As Single = 7.2

        ' The configured font sizes are stored in tenths of a point. For example, TamLetraPV
        ' returning 92 gives 9.2 after the division. The stored default font name and sizes are
        ' replaced here every time.
        fuente = FuenteImpresion()
        tamletra = System.Convert.ToSingle(TamLetraPV())
        tamletra = tamletra / 10
        tamletra = System.Convert.ToSingle(tamletra)
        tamletraFactura = System.Convert.ToSingle(TamLetraVF())
        tamletraFactura = tamletraFactura / 10
        tamletraFactura = System.Convert.ToSingle(tamletraFactura)

        ' Four fonts are built from one face: regular and bold, each at the receipt size and at
        ' the invoice size. All four are disposed at the end of the method.
        Dim FuentePV As Font = New Font(fuente, tamletra)
        Dim FuenteVF As Font = New Font(fuente, tamletraFactura)
        Dim NegritaPV As Font = New Font(fuente, tamletra, FontStyle.Bold)
        Dim NegritaVF As Font = New Font(fuente, tamletraFactura, FontStyle.Bold)

        ' Centred alignment makes DrawString centre the text on the x value passed in. Centred
        ' lines therefore use half of the printable width as x.
        Dim formatoPV As New StringFormat
        formatoPV.Alignment = StringAlignment.Center

        ' The line height follows the invoice font size. For example, 6.5 gives 10, 7.2 gives 12,
        ' 8.5 gives 14 and 9.2 gives 15. Every later PosicionY += tamLineas depends on this value.
        Dim tamLineas As Int32 = 10
        If tamletraFactura <= 7 Then
            tamLineas = 10
        ElseIf tamletraFactura > 7 And tamletraFactura <= 8 Then
            tamLineas = 12
        ElseIf tamletraFactura > 8 And tamletraFactura <= 9 Then
            tamLineas = 14
        ElseIf tamletraFactura > 9 Then
            tamLineas = 15
        End If

        ' carpagina is a class field that sets the character width used by truncation, padding and
        ' the formatting helpers. It is reduced in place here, so each call of this handler
        ' narrows it again by 1 or 3, depending on the font.
        If fuente = AString(47618) Then
            carpagina -= 1
        Else
            carpagina -= 3
        End If

        Dim Resultado As String = ""
        Dim sSQL As String = ""
        Dim ClienteFacturaRec As String = ""
        ' By default the QR query uses NumFact directly. For the document type matching
        ' AString(11540), the query is rebuilt from the original invoice number and a rectifying
        ' number, both looked up from NumFact.
        Dim consulta As String = AString(35640) & NumFact
        If TipoFacturaName = AString(11540) Then
            Dim tipo As String = FuncionesModificacionFacturas.TipoAbonoxNumAbono(cabecera, CLng(NumFact), False)
            Dim numfacturaOrigen As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(cabecera, CLng(NumFact), False)
            Dim numfacturaRecOrigen As Long
            ' When the upper-cased type equals AString(36489), NumFact itself is used as the
            ' rectifying number. For any other type, the rectifying number is looked up.
            If tipo.ToUpper = AString(36489) Then
                numfacturaRecOrigen = CLng(NumFact)
            Else
                numfacturaRecOrigen = FuncionesModificacionFacturas.NumFacturaRecxNumAbono(cabecera, CLng(NumFact), False)
            End If
            consulta = AString(35640) & numfacturaOrigen & AString(51096) & numfacturaRecOrigen
        End If
        ' Only the first row is read. A DBNull value becomes "", and an empty ClienteFacturaRec
        ' skips both the heading and the QR block below.
        Dim f As DataTableReader = cabecera.ConsultaBD_DataTableReader(consulta)
        If f.Read Then
            ClienteFacturaRec = IIf(IsDBNull(f.Item(AString(34684))), "", f.Item(AString(34684)))
        End If
        f.Close()

        If ClienteFacturaRec.Length > 0 Then
            sSQL = AString(322221)
            ' The heading is centred, so x is half of the printable width.
            VariableEncabPos = e.PageSettings.PrintableArea.Width / 2
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
        End If

        ' HeightQR starts at 30 and is replaced by the real image height as soon as encoding
        ' succeeds.
        Dim HeightQR As Single = 30
        Dim cadenaQr As String = ClienteFacturaRec
        If cadenaQr.Length > 0 Then
            ' The encoder is set for black modules on a white background, byte mode, 3 pixels per
            ' module and error correction level M. The payload is encoded as UTF-8.
            Dim BackgroundColor As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb
            Dim ForegroundColor As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb
            Dim qrCodeEncoder As ThoughtWorks.QRCode.Codec.QRCodeEncoder
            qrCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
            qrCodeEncoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
            qrCodeEncoder.QRCodeScale = Int32.Parse(3)
            qrCodeEncoder.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.M
            qrCodeEncoder.QRCodeVersion = 0
            qrCodeEncoder.QRCodeBackgroundColor = Color.FromArgb(BackgroundColor)
            qrCodeEncoder.QRCodeForegroundColor = Color.FromArgb(ForegroundColor)
            ' If encoding or drawing throws, the exception is caught without any action. The
            ' receipt then continues without the QR, and PosicionY keeps whatever it had been
            ' advanced to before the failure.
            Try
                Dim img As Image = qrCodeEncoder.Encode(cadenaQr, System.Text.Encoding.UTF8)
                HeightQR = img.Height

                VariableEncabPos = e.PageSettings.PrintableArea.Width / 2
                PosicionY += tamLineas
                ' The QR is drawn at a fixed x of 60 rather than centred. The space reserved below
                ' it is at least 120, or img.Height when taller, plus one line.
                e.Graphics.DrawImage(img, 60, PosicionY, img.Width, img.Height)
                ' The image is disposed straight after drawing. HeightQR has already captured its
                ' height for the spacing on the following line.
                img.Dispose()
                PosicionY += Math.Max(120.0F, HeightQR)
                PosicionY += tamLineas

                ' An extra centred line is drawn under the QR only when
                ' FuncionesComunes.VeriFactuModoOnline reports online mode.
                If FuncionesComunes.VeriFactuModoOnline(cabecera) Then
                    sSQL = AString(322250)
                    VariableEncabPos = e.PageSettings.PrintableArea.Width / 2
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
                End If

                PosicionY += tamLineas
            Catch ex As Exception
            End Try
        End If

        ' The business header row comes from the query AString(37830). The same query is run again
        ' later for the column labels and footer texts. The rs variable is reused for the line
        ' items, so this reader must be finished first.
        Dim rs As DataTableReader = cabecera.ConsultaBD_DataTableReader(AString(37830))
        'DATOS DE LA FACTURA
        If rs.Read Then
            If Not IsNothing(imagenlogo) Then
                ' The logo size is taken from the class fields variableEncabwidth and
                ' variableEncabHeight, which are divided by 15 in place, so repeated calls shrink
                ' them further. For example, a width of 1500 becomes 100; with a printable width
                ' of 280, x = 140 - 50 = 90.
                variableEncabwidth = variableEncabwidth / 15
                variableEncabHeight = variableEncabHeight / 15
                Dim x As Single = e.PageSettings.PrintableArea.Width / 2 - (variableEncabwidth / 2)
                e.Graphics.DrawImage(imagenlogo, x, PosicionY, variableEncabwidth, variableEncabHeight)
                PosicionY += variableEncabHeight + 20
            End If
            VariableEncabPos = e.PageSettings.PrintableArea.Width / 2
            ' Each header field goes through AvisoLCD, and an empty result is skipped, so missing
            ' fields leave no blank line. The first field is drawn in bold at the current
            ' PosicionY without any advance.
            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(47635))), "", rs.Item(AString(47635))))
            If sSQL <> "" Then
                e.Graphics.DrawString(sSQL, NegritaPV, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If

            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(10127))), "", rs.Item(AString(10127))))
            If sSQL <> "" Then
                ' After the bold first field the gap is tamletra + 10 rather than tamLineas, for
                ' example 9.2 + 10 = 19.2.
                PosicionY += tamletra + 10.0
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If

            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(18121))), "", rs.Item(AString(18121))))
            If sSQL <> "" Then
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If

            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(18140))), "", rs.Item(AString(18140))))
            If sSQL <> "" Then
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If

            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(13381))), "", rs.Item(AString(13381))))
            If sSQL <> "" Then
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If
            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(18177))), "", rs.Item(AString(18177))))
            If sSQL <> "" Then
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If

            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(13139))), "", rs.Item(AString(13139))))
            If sSQL <> "" Then
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If

            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(13156))), "", rs.Item(AString(13156))))
            If sSQL <> "" Then
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            End If

            ' The invoice record is read only for positive invoice numbers. The query text names
            ' its tables by repeatedly joining TipoFacturaName into it.
            If NumFact > 0 Then
                Dim f4 As DataTableReader = cabecera.ConsultaBD_DataTableReader(AString(21121) & TipoFacturaName & AString(24683) & TipoFacturaName & AString(22053) & TipoFacturaName & AString(100443) & TipoFacturaName & AString(100472) & TipoFacturaName & AString(47926) & TipoFacturaName & AString(100511) & TipoFacturaName & AString(100586) & TipoFacturaName & AString(100627) & TipoFacturaName & AString(100668) & TipoFacturaName & AString(100697) & TipoFacturaName & AString(48515) & TipoFacturaName & AString(101667) & TipoFacturaName & AString(48641) & TipoFacturaName & AString(48684) & NumFact)
                If f4.Read Then
                    ' DBNull columns fall back to 0, to -1 and to AString(2254). A NumFacRec of -1
                    ' later tells ObtenerNomRepartidor that there is no related invoice.
                    ImportePagadoAnticipo = IIf(IsDBNull(f4.Item(AString(101760))), 0, f4.Item(AString(101760)))
                    NumFacRec = IIf(IsDBNull(f4.Item(AString(101781))), -1, f4.Item(AString(101781)))
                    TipoFactRec = IIf(IsDBNull(f4.Item(AString(101802))), AString(2254), f4.Item(AString(101802)))
                    ' fecha y hora factura
                    fecha = Format(IIf(IsDBNull(f4.Item(AString(10909))), "", f4.Item(AString(10909))), AString(101821))
                    ' The stored time replaces the current time only when it is not DBNull.
                    If Not IsDBNull(f4.Item(AString(22494))) Then
                        hora = Format(f4.Item(AString(22494)), AString(24171))
                    End If

                    ' nombre y lugar repartidor
                    IdPerReparto = IIf(IsDBNull(f4.Item(AString(101842))), -1, f4.Item(AString(101842)))
                    If IdPerReparto > 0 Then
                        NomRepartidor = NombrePersonalReparto(IdPerReparto)
                    End If
                    CanalExterno = IIf(IsDBNull(f4.Item(AString(101863))), -1, f4.Item(AString(101863)))
                    If CanalExterno > 0 Then
                        LugarEntrega = ObtenerLugarEntrega(CanalExterno)
                    End If

                    ' importe takes the column AString(48718) when the column AString(22477) is
                    ' above 0, and otherwise takes the fixed text AString(48741).
                    importe = IIf(f4.Item(AString(22477)) > 0, f4.Item(AString(48718)), AString(48741))

                    ' The column AString(10920) selects the branch. A value of -1, combined with
                    ' FacturaEnvioRestaurante, marks a delivery invoice. Any value above 0 marks a
                    ' rectification. Because -1 is not above 0, the two branches never both apply,
                    ' and a value of 0 applies neither.
                    If FacturaEnvioRestaurante And f4.Item(AString(10920)) = -1 Then
                        facturaentrega = True
                        SeRealizaUnAbono = IIf(IsDBNull(f4.Item(AString(37289))), AString(48758), f4.Item(AString(37289)))
                        logo = IIf(IsDBNull(f4.Item(AString(18114))), AString(48791), f4.Item(AString(18114)))
                        col1 = IIf(IsDBNull(f4.Item(AString(48818))), "", f4.Item(AString(48818)))
                        col2 = IIf(IsDBNull(f4.Item(AString(10127))), "", f4.Item(AString(10127)))
                        piefirmado = IIf(IsDBNull(f4.Item(AString(101872))), "", f4.Item(AString(101872)))
                    ElseIf f4.Item(AString(10920)) > 0 Then
                        rectificacion = True
                        SeRealizaUnAbono = IIf(IsDBNull(f4.Item(AString(37289))), AString(48893), f4.Item(AString(37289)))
                        logo = IIf(IsDBNull(f4.Item(AString(18114))), "", f4.Item(AString(18114)))
                        col1 = IIf(IsDBNull(f4.Item(AString(48818))), "", f4.Item(AString(48818)))
                        col2 = IIf(IsDBNull(f4.Item(AString(10127))), "", f4.Item(AString(10127)))
                        piefirmado = IIf(IsDBNull(f4.Item(AString(101872))), "", f4.Item(AString(101872)))
                        ' The original invoice's details are captured only in the rectification
                        ' branch. They are printed in the delivery block near the end, and in
                        ' other cases they stay "".
                        NumFactRecFactOrig = IIf(IsDBNull(f4.Item(AString(95392))), "", f4.Item(AString(95392)))
                        RazonSocialFactOrig = IIf(IsDBNull(f4.Item(AString(95413))), "", f4.Item(AString(95413)))
                        SerieRecFactOrig = IIf(IsDBNull(f4.Item(AString(95426))), "", f4.Item(AString(95426)))
                        NIFFactOrig = IIf(IsDBNull(f4.Item(AString(101891))), "", f4.Item(AString(101891)))
                        DirNegocioFactOrig = IIf(IsDBNull(f4.Item(AString(87777))), "", f4.Item(AString(87777)))
                        cpoblacionFactOrig = IIf(IsDBNull(f4.Item(AString(18140))), "", f4.Item(AString(18140)))
                        emailFactOrig = IIf(IsDBNull(f4.Item(AString(48818))), "", f4.Item(AString(48818)))
                    End If
                End If
            End If
            ' The document label starts from the business row. It is then replaced when the
            ' lower-cased TipoFacturaName equals one of the four keys. For the key AString(10682),
            ' LopdActivado chooses between two labels.
            Dim tipoDocumento As String = IIf(IsDBNull(rs.Item(AString(48910))), "", rs.Item(AString(48910)))
            If LCase(TipoFacturaName) = AString(37925) Then
                tipoDocumento = AString(48929)
            ElseIf LCase(TipoFacturaName) = AString(11540) Then
                tipoDocumento = AString(101904)
            ElseIf LCase(TipoFacturaName) = AString(10682) Then
                tipoDocumento = IIf(LopdActivado, AString(49022), AString(49037))
            ElseIf LCase(TipoFacturaName) = AString(65939) Then
                tipoDocumento = AString(101929)
            End If

            ' When RectificativaEntrega returns True, the label may be replaced by one of four
            ' texts, chosen by a code from 1 to 4. Any other code keeps the current label. The
            ' number falls back to NumFact when its column is DBNull.
            If RectificativaEntrega() Then
                Dim f9 As DataTableReader = cabecera.ConsultaBD_DataTableReader(AString(101950) & NumFact)
                If f9.Read Then
                    If Not IsDBNull(f9.Item(AString(102049))) Then
                        Select Case f9.Item(AString(102049))
                            Case 1 : tipoDocumento = AString(102058)
                            Case 2 : tipoDocumento = AString(102089)
                            Case 3 : tipoDocumento = AString(102118)
                            Case 4 : tipoDocumento = AString(102149)
                        End Select
                    End If
                    Dim numrectif As String = IIf(IsDBNull(f9.Item(AString(102168))), NumFact, f9.Item(AString(102168)))
                    sSQL = AvisoLCD(tipoDocumento & numrectif)
                    PosicionY += 20
                    VariableEncabPos = 0
                    ' These lines are drawn without formatoPV at x = 0, so they are left-aligned.
                    ' Because VariableEncabPos stays 0, the following left-aligned lines also
                    ' start at the left edge.
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                    sSQL = AvisoLCD(AString(102175) & fecha)
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                Else
                    ' When the query finds no row, the label, number and date are joined with
                    ' AString(12931) and printed on a single line.
                    sSQL = AvisoLCD(tipoDocumento & NumFact) & AString(12931) & AvisoLCD(fecha)
                    PosicionY += 20
                    VariableEncabPos = 0
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                f9.Close()
            Else
                sSQL = AvisoLCD(tipoDocumento & NumFact) & AString(12931) & AvisoLCD(fecha)
                VariableEncabPos = 0
                PosicionY += 20
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            End If
            ' The amount line joins the business row's label, importe, AString(12931) and the
            ' invoice time.
            sSQL = AvisoLCD(IIf(IsDBNull(rs.Item(AString(29009))), "", rs.Item(AString(29009))) & importe) & AString(12931) & AvisoLCD(hora)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

            ' These four TipoFactRec values read the delivery place from another query. The place
            ' replaces any value that ObtenerLugarEntrega set earlier.
            If TipoFactRec = AString(26591) Or TipoFactRec = AString(2504) Or TipoFactRec = AString(64890) Or TipoFactRec = AString(64893) Then
                Dim bbb As String = AString(102188) & TipoFacturaName & AString(102265) & TipoFacturaName & AString(102336) & TipoFacturaName & AString(102375) & TipoFacturaName & AString(102402) & NumFact & AString(12931)
                Dim f10 As DataTableReader = cabecera.ConsultaBD_DataTableReader(bbb)
                If f10.Read Then
                    LugarEntrega = f10.Item(AString(102423))
                End If
                f10.Close()

                ' For invoices that are not rectifications, and for the two document types
                ' AString(10649) and AString(10682), a further query can overwrite LugarEntrega
                ' again.
                If Not rectificacion Then
                    If TipoFacturaName.ToLower = AString(10649) Or TipoFacturaName.ToLower = AString(10682) Then
                        Dim f0 As DataTableReader = cabecera.ConsultaBD_DataTableReader(AString(102450) & TipoFacturaName & AString(10742) & NumFact)
                        If f0.Read Then
                            LugarEntrega = IIf(IsDBNull(f0.Item(AString(102503))), "", f0.Item(AString(102530)))
                        End If
                        f0.Close()
                    End If
                End If

            End If
            Dim observaciones As String = ""

            ' The delivery label is chosen by TipoFactRec. The place is appended only when it is
            ' not empty. In the final Else case, AString(102673) is placed in front of the place.
            If TipoFactRec = AString(26591) Then
                NomRepartidor = AString(102557)
                sSQL = AvisoLCD(NomRepartidor & AString(12931) & IIf(LugarEntrega.Length > 0, LugarEntrega & "", ""))
            ElseIf TipoFactRec = AString(2504) Then
                NomRepartidor = AString(102584)
                sSQL = AvisoLCD(NomRepartidor & AString(12931) & IIf(LugarEntrega.Length > 0, LugarEntrega & "", ""))
            ElseIf TipoFactRec = AString(64890) Then
                If TipoFacturaName.ToLower = AString(65939) Then
                    ' Delivery notes are fetched only for the document type AString(65939). When
                    ' they are not empty, they are printed on a line of their own below.
                    observaciones = ObtenerObservacionesEntrega(cabecera, NumFact)
                End If
                NomRepartidor = AString(102607)
                sSQL = AvisoLCD(NomRepartidor & AString(12931) & IIf(LugarEntrega.Length > 0, LugarEntrega & "", ""))
            ElseIf TipoFactRec = AString(64893) Then
                If TipoFacturaName.ToLower = AString(65939) Then
                    observaciones = ObtenerObservacionesEntrega(cabecera, NumFact)
                End If
                ' In this case the label is drawn straight away. When the invoice is a
                ' rectification, sSQL is then rebuilt from SeRealizaUnAbono and col1 for the draw
                ' that follows.
                NomRepartidor = AString(102636)
                sSQL = AvisoLCD(NomRepartidor)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                If rectificacion Then
                    sSQL = AvisoLCD(SeRealizaUnAbono & AString(12931) & col1)
                End If
            Else
                sSQL = AvisoLCD(NomRepartidor & AString(12931) & IIf(LugarEntrega.Length > 0, AString(102673) & LugarEntrega, ""))
            End If
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

            If observaciones.Length > 0 Then
                sSQL = AvisoLCD(observaciones)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            End If

            ' The rectification and delivery-invoice detail lines are skipped entirely for
            ' TipoFactRec AString(64893).
            If TipoFactRec <> AString(64893) Then
                If rectificacion Then
                    Dim fact As String = IIf(IsDBNull(rs.Item(AString(49052))), "", rs.Item(AString(49052))) & SeRealizaUnAbono
                    ' Each composed line is cut to carpagina characters. For example, with
                    ' carpagina 29, a 40-character string keeps only its first 29 characters.
                    If fact.Length > carpagina Then
                        fact = fact.Substring(0, carpagina)
                    End If
                    sSQL = AvisoLCD(fact)
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                    Dim fechaFact As String = IIf(IsDBNull(rs.Item(AString(49067))), "", rs.Item(AString(49067))) & logo & AString(49088) & IIf(IsDBNull(rs.Item(AString(49095))), "", rs.Item(AString(49095))) & col1

                    If fechaFact.Length > carpagina Then
                        fechaFact = fechaFact.Substring(0, carpagina)
                    End If
                    sSQL = AvisoLCD(fechaFact)
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                    Dim cliente As String = IIf(IsDBNull(rs.Item(AString(49126))), "", rs.Item(AString(49126))) & col2
                    sSQL = AvisoLCD(cliente)
                    ' OcultarDatosCliente hides both the customer line and the NIF line. The
                    ' customer text is still built but is not drawn.
                    If Not OcultarDatosCliente Then
                        PosicionY += tamLineas
                        e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                        Dim VarNIFFact As String = IIf(IsDBNull(rs.Item(AString(49147))), "", rs.Item(AString(49147))) & piefirmado
                        If VarNIFFact.Length > carpagina Then
                            VarNIFFact = VarNIFFact.Substring(0, carpagina)
                        End If
                        sSQL = AvisoLCD(VarNIFFact)
                        PosicionY += tamLineas
                        e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                    End If
                ElseIf facturaentrega Then
                    ' A delivery invoice prints only the first two detail lines, which use
                    ' SeRealizaUnAbono and logo. It has no customer or NIF lines.
                    Dim fact As String = IIf(IsDBNull(rs.Item(AString(49052))), "", rs.Item(AString(49052))) & SeRealizaUnAbono
                    If fact.Length > carpagina Then
                        fact = fact.Substring(0, carpagina)
                    End If
                    sSQL = AvisoLCD(fact)
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                    Dim fechaFact As String = IIf(IsDBNull(rs.Item(AString(49067))), "", rs.Item(AString(49067))) & logo

                    If fechaFact.Length > carpagina Then
                        fechaFact = fechaFact.Substring(0, carpagina)
                    End If
                    sSQL = AvisoLCD(fechaFact)
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                End If
            End If

            ' The header reader is closed here, inside the If. rs is then reused for the line-item
            ' query.
            rs.Close()
        End If

        PosicionY += tamLineas
        ' Pongo restante texto
        Dim tipoFac As String = AString(10649)
        Dim tipoRec As String = AString(13545)
        Dim tipoLiq As String = AString(14243)
        Dim indicios As Boolean = False
        Dim vehiculo As Boolean = False
        If TipoFacturaName = AString(11540) Then
            tipoFac = AString(11540)
            tipoRec = AString(15250)
            tipoLiq = AString(14819)
            indicios = True
        ElseIf TipoFacturaName = AString(37925) Then
            tipoFac = AString(37925)
            tipoRec = AString(49180)
            tipoLiq = AString(15227)
        ElseIf TipoFacturaName = AString(10682) Then
            tipoFac = AString(10682)
            tipoRec = AString(13576)
            tipoLiq = AString(15227)
        ElseIf TipoFacturaName = AString(65939) Then
            tipoFac = AString(65939)
            tipoRec = AString(66399)
            tipoLiq = AString(15227)
            vehiculo = True
        End If
        sSQL = AString(49211)

        Dim operacionexenta As Boolean = False
        Dim descuento As Boolean = False
        Dim Observaciones1 As String = ""
        Dim Observaciones2 As String = ""
        Dim Observaciones3 As String = ""
        Dim Observaciones4 As String = ""
        Dim dlg As Boolean = False
        Dim desc As Boolean = False
        Dim confidencialidad As String = ""
        Dim Observaciones5 As String = ""
        Dim textoFormaPago As String = ""
        Dim textoImpuesto As String = ""
        Dim textoGracias As String = ""
        Dim textoPie As String = ""
        Dim nclaves As Integer = 0
        Dim avisoclaves As Boolean = False
        Dim msgclaves As Boolean = False
        ' IncluyeQR is reset for every page. It becomes True only when the config flag is -1 and
        ' carpagina is at least 32, and it is then passed to both line formatters.
        IncluyeQR = False
        Dim version As Integer = 2

        Dim ft As DataTableReader = cabecera.ConsultaBD_DataTableReader(AString(37830))
        'DATOS DE LA Facturacion
        If ft.Read Then
            ' These configuration values are read from a second run of the business-row query. A
            ' row must exist for any of them to be set; otherwise they keep their defaults of
            ' False, "" or 0.
            operacionexenta = ft.Item(AString(49218))
            descuento = ft.Item(AString(49237))
            Observaciones1 = ft.Item(AString(49268))
            Observaciones2 = ft.Item(AString(49279))
            Observaciones3 = ft.Item(AString(49300))
            Observaciones4 = ft.Item(AString(49315))
            dlg = ft.Item(AString(49328))
            If ft.Item(AString(49365)) = -1 And carpagina >= 32 Then
                IncluyeQR = True
            End If
            desc = ft.Item(AString(49390))
            confidencialidad = ft.Item(AString(49425))
            Observaciones5 = ft.Item(AString(49448))
            textoFormaPago = ft.Item(AString(49457))
            textoGracias = ft.Item(AString(49476))
            textoImpuesto = ft.Item(AString(49491))
            textoPie = ft.Item(AString(37879))
            nclaves = ft.Item(AString(49528))
            ' When OcultarDatosCliente is set, avisoclaves and msgclaves stay False. This removes
            ' the goods-entry prefix on item codes and changes the layout that FormatearLinea
            ' produces.
            If Not OcultarDatosCliente Then
                avisoclaves = ft.Item(AString(49559))
                msgclaves = ft.Item(AString(49604))
            End If
            ' The column-heading row is built by FormatearLinea from configuration labels and
            ' drawn in bold, with a separator line below it.
            sSQL = FormatearLinea(msgclaves, carpagina, ft.Item(AString(16209)), AString(12931) & ft.Item(AString(14100)), ft.Item(AString(49655)), ft.Item(AString(10968)), IncluyeQR)
            PosicionY += tamLineas
            ' x is the last value given to VariableEncabPos. That is 0 after the header block has
            ' run, or the page centre from the QR block when no header row was found.
            e.Graphics.DrawString(sSQL, NegritaVF, Brushes.Black, VariableEncabPos, PosicionY)
            PosicionY += tamLineas
            sSQL = LineaSeparadora(carpagina)
            e.Graphics.DrawString(sSQL, NegritaVF, Brushes.Black, VariableEncabPos, PosicionY)
            ft.Close()
        End If


        ' The totals are carried as Strings of formatted numbers. Option Strict is off, so they
        ' are mixed with Doubles in arithmetic and comparisons, which means the conversions follow
        ' the current culture's number format.
        Dim TotalUnidades As Double = 0
        Dim TotalSinDescuentos As String = AString(49674)
        Dim TotalDtosLineas As String = AString(49693)
        Dim ImporteDescuento As String = ""
        Dim ImporteBase As String = AString(49674)
        Dim recargosalon As String = AString(49706)
        Dim textorecsalon As String = ""
        Dim lineaResumen As String = ""
        Dim DtosExcluidos As Boolean = True
        Dim LineId As Int64 = -1
        Dim SumaPrecios As Double = 0
        Dim SumaDescuentos As Double = 0
        ' For NumFact -1 or lower, the items are replaced by a single placeholder row built by
        ' FormatearLineaVacia. recargosalon is filled only for real invoices and is appended to
        ' the payment text in the footer.
        If NumFact > -1 Then
            recargosalon = NumeroTextoMilesSalon(NumFact)
            Dim consultaLineas As String = AString(49721) & tipoRec & AString(49750) & tipoRec & AString(102688) & tipoRec & AString(14537) & tipoFac & AString(15352) & tipoRec & AString(2222) & tipoLiq & AString(14603) & tipoFac & AString(49983) & tipoLiq & AString(14603) & NumFact & AString(102910)
            rs = cabecera.ConsultaBD_DataTableReader(consultaLineas)
            While rs.Read()
                ' Only lines whose quantity column is above 0 are printed and added up, unless
                ' indicios is set. TotalUnidades is later printed in the advance-payment block.
                If rs.Item(AString(3664)) > 0 Or indicios Then
                    TotalUnidades += rs.Item(AString(3664))
                    Dim PrecioUnitario As Double = rs.Item(AString(14230))
                    Dim ImportePvp As Double = rs.Item(AString(50014))
                    Dim CodProdPVP As String = rs.Item(AString(14100))
                    ' When avisoclaves is set, the goods-entry text and AString(50060) are placed
                    ' in front of the product code, but only when ObtenerEntradaMercancia returns
                    ' text.
                    If avisoclaves Then
                        Dim resultadoEntrada As String = ObtenerEntradaMercancia(rs.Item(AString(16196)))
                        CodProdPVP = IIf(resultadoEntrada.Length > 0, resultadoEntrada & AString(50060), "") & CodProdPVP
                    End If
                    ' A line with a unit price of 0 prints with AString(12931) in both amount
                    ' columns instead of formatted numbers.
                    If PrecioUnitario = 0 Then
                        sSQL = FormatearLinea(msgclaves, carpagina, rs.Item(AString(3664)), CodProdPVP, AString(12931), AString(12931), IncluyeQR)
                    Else
                        sSQL = FormatearLinea(msgclaves, carpagina, rs.Item(AString(3664)), CodProdPVP, FormatNumber(ImportePvp, MaxCaracterDecimales), FormatNumber(PrecioUnitario, MaxCaracterDecimales), IncluyeQR)
                    End If

                    VariableEncabPos = 0
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                    ' SaltoLineaPendiente is a class flag. When it is set, one extra line of space
                    ' is added, and the flag is cleared so that it affects only one line.
                    If SaltoLineaPendiente Then
                        PosicionY += tamLineas
                        SaltoLineaPendiente = False
                    End If
                    ' SumaPrecios adds each printed line's unit-price column, and SumaDescuentos
                    ' adds its discount column. Both are compared with the stored invoice totals
                    ' further down.
                    SumaPrecios += PrecioUnitario
                    SumaDescuentos += rs.Item(AString(10979))
                End If
            End While
            Dim f2 As DataTableReader = cabecera.ConsultaBD_DataTableReader(AString(10713) & tipoFac & AString(36289) & NumFact)

            If f2.Read Then
                LineId = IIf(IsDBNull(f2.Item(AString(101842))), -1, f2.Item(AString(101842)))
                ' For the table AString(10649), a stored total that differs from SumaPrecios is
                ' rewritten. For example, a stored 20 against a line sum of 18.5 updates the
                ' record with the rounded sum and SumaDescuentos, and ImporteBase becomes 18.5.
                ImporteBase = FormatNumber(f2.Item(AString(10968)), MaxCaracterDecimales)
                If tipoFac = AString(10649) Then
                    If ImporteBase <> SumaPrecios Then
                        Dim sqlnuevoimportetotalfactura As String = AString(102943) & Math.Round(SumaPrecios, MaxCaracterDecimales) & AString(2307)
                        sqlnuevoimportetotalfactura &= AString(102956) & FormatNumber(SumaDescuentos, MaxCaracterDecimales) & AString(2307)
                        cabecera.Update_BD_Local(AString(10649), sqlnuevoimportetotalfactura, "", False, AString(102975) & NumFact, False, "", "", "", -1)
                        ImporteBase = FormatNumber(SumaPrecios, MaxCaracterDecimales)
                    End If
                End If
                ' When the column AString(14863) is False, line discounts are shown separately.
                ' The stored line discount is replaced by SumaDescuentos if they differ, and the
                ' base is the stored total plus the discounts. For example, 45 + 5 = 50.
                If f2.Item(AString(14863)) = False Then
                    TotalDtosLineas = f2.Item(AString(10979))
                    If TotalDtosLineas <> SumaDescuentos Then
                        TotalDtosLineas = SumaDescuentos
                    End If
                    ImporteBase = FormatNumber(f2.Item(AString(10968)) + TotalDtosLineas, MaxCaracterDecimales)
                    DtosExcluidos = False
                    descuento = True
                End If

                ' TotalSinDescuentos is read from ObtenerTotalSinDescuentos for the invoice's line
                ' table in either branch.
                If Not DtosExcluidos Then
                    TotalSinDescuentos = FormatNumber(ObtenerTotalSinDescuentos(cabecera, NumFact, tipoRec), MaxCaracterDecimales)
                Else
                    TotalSinDescuentos = FormatNumber(ObtenerTotalSinDescuentos(cabecera, NumFact, tipoRec), MaxCaracterDecimales)
                End If

                ' A non-zero global discount fills ImporteDescuento. An empty string means there
                ' is no discount, and the later blocks test this by its length.
                If f2.Item(AString(14081)) <> 0 Then
                    descuento = True
                    ImporteDescuento = FormatNumber(f2.Item(AString(14081)), MaxCaracterDecimales)
                End If

                ' A non-zero surcharge column fills textorecsalon, which is later printed and
                ' added to the total.
                If f2.Item(AString(61697)) <> 0 Then
                    descuento = True
                    textorecsalon = FormatNumber(f2.Item(AString(61697)), MaxCaracterDecimales)
                End If

            End If
        Else
            Dim tdte As String = AString(50075)
            If avisoclaves Then
                tdte = AString(50200)
            End If
            ' This placeholder row is followed by AString(50067), and an extra line of space is
            ' added after it.
            sSQL = FormatearLineaVacia(msgclaves, carpagina, AString(50354), tdte, AString(50359), AString(49674), IncluyeQR) & AString(50067)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            PosicionY += tamLineas
        End If
        sSQL = LineaSeparadora(carpagina)

        PosicionY += tamLineas
        e.Graphics.DrawString(sSQL, NegritaVF, Brushes.Black, VariableEncabPos, PosicionY)


        Dim conceptopro As String = AString(93212)
        Dim porpro As Double
        Dim ImportePropina As Double = 0
        ' A positive stored tip, or the vehiculo type, is needed before the percentage-tip concept
        ' is read.
        Dim Propina As Double = ObtenerPropina(cabecera, NumFact)

        Dim TextoPropinaPie As String
        If Propina > 0 Or vehiculo Then
            TextoPropinaPie = AString(93221)
            ' The AString(93221) value assigned just above is overwritten by
            ' ObtenerConceptoPropina. porpro is never assigned in this method, so a percentage tip
            ' applies only when that call sets porpro through its argument. For example,
            ' TotalSinDescuentos 50 with porpro 10 adds 5.
            TextoPropinaPie = ObtenerConceptoPropina(porpro, conceptopro)
            If Len(TextoPropinaPie) > 0 And porpro > 0 Then
                ImportePropina = TotalSinDescuentos * (porpro / 100)
                ImporteBase = FormatNumber(ImportePropina + ImporteBase, MaxCaracterDecimales)
                descuento = True
                ' Setting desc to False when a tip is added removes the tax breakdown block
                ' further down.
                desc = False
            End If
        End If


        If Propina > 0 Then
            TextoPropinaPie = AString(93221)
            ' When CargarSugerenciasPropina returns True, the stored tip replaces the percentage
            ' tip. The base gains Propina - ImportePropina; for example, a percentage tip of 5 and
            ' a stored tip of 7 add 2 more, for a net 7. The label is reset to AString(93221).
            If CargarSugerenciasPropina() Then
                ImporteBase = FormatNumber(Propina - ImportePropina + ImporteBase, MaxCaracterDecimales)
                ImportePropina = Propina
                descuento = True
                desc = False
            End If
        End If

        Dim TotalRecargoSalon As Double
        Dim ImporteRecargoSalon As Double
        If vehiculo Then
            TotalRecargoSalon = 0
            ImporteRecargoSalon = 0
            ' For vehiculo, the surcharge percentage for LineId is applied to TotalSinDescuentos
            ' less any global discount. For example, (100 - 10) × 5% = 4.5. This value replaces
            ' any textorecsalon read from the totals row.
            TotalRecargoSalon = ObtenerRecargoSalon(LineId)
            If TotalRecargoSalon > 0 Then
                Dim recargo1 As Double = TotalDtosLineas * (TotalRecargoSalon / 100)

                If ImporteDescuento.Length > 0 Then
                    ImporteRecargoSalon = (TotalSinDescuentos - ImporteDescuento) * (TotalRecargoSalon / 100)
                Else
                    ImporteRecargoSalon = TotalSinDescuentos * (TotalRecargoSalon / 100)
                End If
                textorecsalon = FormatNumber(ImporteRecargoSalon, MaxCaracterDecimales)

                ' When discounts are shown separately, 5% of the line discounts (recargo1) is also
                ' added to both the base and the discount line, so the two figures stay
                ' consistent.
                If DtosExcluidos Then
                    ImporteBase = FormatNumber(CDbl(textorecsalon) + CDbl(ImporteBase), MaxCaracterDecimales)
                Else
                    ImporteBase = FormatNumber(CDbl(textorecsalon) + CDbl(ImporteBase) + recargo1, MaxCaracterDecimales)
                    TotalDtosLineas = FormatNumber(TotalDtosLineas + recargo1, MaxCaracterDecimales)
                End If
                descuento = True
            End If
        End If

        ' The subtotal before adjustments is printed only when a discount, surcharge or tip has
        ' set descuento.
        If descuento Then
            Resultado = ProcNombre(TotalSinDescuentos, AString(64800))
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If
        '-----------IMPRIMEN LOS DESCUENTOS


        If ImporteDescuento.Length > 0 Then
            ' The global discount is printed as a negative amount, for example -10.
            Resultado = ProcNombre(CStr(-CDbl(ImporteDescuento)), AString(8800))
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If

        'RECARGO
        If textorecsalon.Length > 0 Then
            Dim NombreRecargoSalon As String = ObtenerNombreRecargoSalon(LineId)
            Resultado = ProcNombre(textorecsalon, NombreRecargoSalon)
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If

        If ImportePropina > 0 Then
            Resultado = ProcNombre(FormatNumber(ImportePropina, MaxCaracterDecimales), TextoPropinaPie)
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If

        ' The line-discount total is printed only when discounts were shown separately.
        If descuento And Not DtosExcluidos Then
            Resultado = ProcNombre(FormatNumber(TotalDtosLineas, MaxCaracterDecimales), AString(102990))
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If

        If ImporteDescuento.Length > 0 Then
            ' Normally the discount is subtracted. For indicios with a negative base it is added
            ' instead, which moves the base toward zero: -30 with a discount of 5 gives -25.
            If indicios And ImporteBase < 0 Then
                ImporteBase = CDbl(ImporteBase) + CDbl(ImporteDescuento)
            Else
                ImporteBase = CDbl(ImporteBase) - CDbl(ImporteDescuento)
            End If
        End If

        ' For types other than vehiculo, the surcharge is added here. The vehiculo branch has
        ' already added it above, so it is not counted twice.
        If Not vehiculo Then
            If textorecsalon.Length > 0 Then
                ImporteBase = CDbl(ImporteBase) + CDbl(textorecsalon)
            End If
        End If

        ' The final total is normalised through a Double and printed in bold with Observaciones2
        ' as its label. All of the currency conversions below divide this value.
        Dim TotalAPagar As Double = CDbl(ImporteBase)
        ImporteBase = FormatNumber(TotalAPagar, MaxCaracterDecimales)
        Resultado = ProcNombre(ImporteBase, Observaciones2)
        sSQL = AddTAbuladores(Resultado, carpagina)
        PosicionY += tamLineas
        e.Graphics.DrawString(sSQL, NegritaVF, Brushes.Black, VariableEncabPos, PosicionY)
        If vehiculo Then
            ' For vehiculo, PonerLineaPropina adds a tip line with the fixed text AString(103028),
            ' after one blank line of spacing.
            If PonerLineaPropina() Then
                PosicionY += tamLineas
                Resultado = ProcNombre(AString(103028), AString(93221))
                sSQL = AddTAbuladores(Resultado, carpagina)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            End If
        End If
        'texto determinado por el usuario
        If TextoPie1 <> AString(26591) Then
            ' Each user footer text is printed only when it differs from its marker string. It is
            ' paired with Observaciones3 or Observaciones4 as its label.
            PosicionY += tamLineas
            Resultado = ProcNombre(TextoPie1, Observaciones3)
            sSQL = AddTAbuladores(Resultado, carpagina)
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If
        If TextoPie2 <> AString(50445) Then
            PosicionY += tamLineas
            Resultado = ProcNombre(TextoPie2, Observaciones4)
            sSQL = AddTAbuladores(Resultado, carpagina)
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If
        If dlg = True Then
            ' Two Replace calls rewrite the formatted total before EnLetras turns it into words
            ' using Deimpvf.
            Dim importesindescuentos As String = FormatNumber(ImporteBase, MaxCaracterDecimales)
            importesindescuentos = Replace(importesindescuentos, AString(2222), "")
            importesindescuentos = Replace(importesindescuentos, AString(8735), AString(2222))
            Resultado = EnLetras(importesindescuentos, Deimpvf)
            Resultado = AjustarTexto(carpagina, Resultado)
            sSQL = AlinearTexto(Resultado, carpagina, False, HorizontalAlignment.Left)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            ' The wrapped text is drawn as one string, so PosicionY is advanced once for each
            ' extra AString(50067) segment. For example, three segments add two more lines.
            If sSQL.Contains(AString(50067)) Then
                For i As Integer = 0 To sSQL.Split({AString(50067)}, StringSplitOptions.None).Length - 2
                    PosicionY += tamLineas
                Next
            End If

        End If
        If desc = True Then
            ' The tax breakdown is shown only while desc is still True. It consists of a heading
            ' built by ConfidencialidadReferencia, a separator, one row per tax rate, and a
            ' closing separator.
            sSQL = ConfidencialidadReferencia(carpagina, confidencialidad, Observaciones5, Observaciones1) & AString(50067)
            PosicionY += 20
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            sSQL = LineaSeparadora(carpagina) & AString(50067)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

            ' Without a real invoice, a single placeholder tax row is printed instead of querying.
            If NumFact = -1 Then
                lineaResumen = ConfidencialidadReferencia(carpagina, AString(50454), AString(50463), AString(50480)) & AString(50067)
                PosicionY += tamLineas
                e.Graphics.DrawString(lineaResumen, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            Else
                Dim consultaImpuestos As String = AString(50491) & tipoRec & AString(50542) & tipoRec & AString(103041) & tipoRec & AString(103112) & tipoRec & AString(14537) & tipoFac & AString(15352) & tipoRec & AString(2222) & tipoLiq & AString(14571) & tipoFac & AString(14574) & tipoRec & AString(2222) & tipoLiq & AString(14603) & NumFact & AString(50762)
                Dim ft2 As DataTableReader = cabecera.ConsultaBD_DataTableReader(consultaImpuestos)
                While ft2.Read()
                    ' The Math method named by AString(103215) is called through late binding on
                    ' the tax column × 100, and the result is divided by 100.
                    Dim TipoIgic2 As Double = NewLateBinding.LateGet(Nothing, GetType(Math), AString(103215), New Object() {ft2.Item(AString(14838)) * 100}, Nothing, Nothing, Nothing) / 100
                    Dim total2 As Double

                    ' The taxable amount is the base plus the column AString(103232) minus the
                    ' column AString(92444). When the flag column is non-zero, the tax is also
                    ' subtracted.
                    If ft2.Item(AString(14863)) = 0 Then
                        total2 = ft2.Item(AString(10968)) + ft2.Item(AString(103232)) - ft2.Item(AString(92444))
                    Else
                        total2 = ft2.Item(AString(10968)) + ft2.Item(AString(103232)) - ft2.Item(AString(92444)) - TipoIgic2
                    End If

                    ' For indicios rows with a negative base, a different formula is used that
                    ' adds the column AString(92444) back.
                    If indicios Then
                        If ft2.Item(AString(10968)) < 0 Then
                            If ft2.Item(AString(14863)) = 0 Then
                                total2 = ft2.Item(AString(10968)) + ft2.Item(AString(92444))
                            Else
                                total2 = ft2.Item(AString(10968)) - TipoIgic2 + ft2.Item(AString(92444))
                            End If
                        End If
                    End If

                    total2 = (100 * total2) / 100
                    total2 = FormatNumber(total2, MaxCaracterDecimales)

                    ' For vehiculo, the surcharge percentage is applied to each tax row. For
                    ' example, a total of 100 at 5% becomes 105, and a tax of 21 becomes 22.05.
                    If vehiculo Then
                        Dim recargosalon1 As Double = 0
                        Dim textorecsalonporc1 As Double = 0
                        recargosalon1 = ObtenerRecargoSalon(LineId)
                        If recargosalon1 > 0 Then
                            Dim recargo3 As Double = TipoIgic2 * (recargosalon1 / 100)
                            textorecsalonporc1 = total2 * (recargosalon1 / 100)
                            textorecsalon = FormatNumber(textorecsalonporc1, MaxCaracterDecimales)

                            If DtosExcluidos Then
                                total2 = FormatNumber(textorecsalon + total2, MaxCaracterDecimales)
                                TipoIgic2 = FormatNumber(TipoIgic2 + recargo3, MaxCaracterDecimales)
                            Else
                                total2 = FormatNumber(textorecsalon + total2, MaxCaracterDecimales)
                                TipoIgic2 = FormatNumber(TipoIgic2 + recargo3, MaxCaracterDecimales)
                            End If
                            descuento = True
                        End If
                    End If

                    ' Rows whose taxable amount is 0 are left out of the breakdown.
                    If total2 <> 0 Then

                        lineaResumen = ConfidencialidadReferencia(carpagina, ft2.Item(AString(14896)) & AString(50885), FormatNumber(total2, MaxCaracterDecimales), FormatNumber(TipoIgic2, MaxCaracterDecimales)) & AString(50067)
                        PosicionY += tamLineas
                        e.Graphics.DrawString(lineaResumen, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                    End If
                End While
            End If
            sSQL = LineaSeparadora(carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            PosicionY += tamLineas
        End If
        If ImprimirEnDolares Then
            ' Each enabled currency line divides the final total by its rate and then calls
            ' GrabacionBD with a fixed statement. That statement therefore runs every time the
            ' page is printed.
            Dim liq As Double = FormatNumber(ImporteBase / valorDolar, MaxCaracterDecimales)
            Resultado = ProcNombre(CStr(liq), AString(103257))
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, NegritaVF, Brushes.Black, VariableEncabPos, PosicionY)
            cabecera.GrabacionBD(AString(103278))
        End If
        If ImprimirEnEuros Then
            Dim liq As Double = FormatNumber(ImporteBase / valorEuro, MaxCaracterDecimales)
            Resultado = ProcNombre(CStr(liq), AString(103399))
            ' The euro line adds two line heights, which leaves a blank line above it.
            PosicionY += tamLineas
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            cabecera.GrabacionBD(AString(103416))
        End If

        If ImprimirEnOtraMoneda Then
            Dim liq As Double = FormatNumber(ImporteBase / valorOtro, MaxCaracterDecimales)
            Resultado = ProcNombre(CStr(liq), AString(103533) & simboloOtro)
            sSQL = AddTAbuladores(Resultado, carpagina)
            PosicionY += tamLineas
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            cabecera.GrabacionBD(AString(103540))
        End If

        If Soles > 1 Then
            ' The soles line is printed only when the Soles rate is above 1. Its label contains
            ' the rate between AString(103655) and AString(14603).
            Dim importeSoles As Double = FormatNumber(ImporteBase / Soles, MaxCaracterDecimales)
            PosicionY += tamLineas
            sSQL = AString(103655) & Soles & AString(14603)
            Resultado = ProcNombre(CStr(importeSoles), sSQL)
            sSQL = AddTAbuladores(Resultado, carpagina)
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
        End If

        ' When an advance payment exists, its amount and TotalUnidades are printed. With
        ' MostrarPagoPendiente, the final total divided by the advance is also printed; for
        ' example, 100 / 25 = 4.
        If ImportePagadoAnticipo > 0 Then
            PosicionY += tamLineas
            sSQL = AString(103668)
            Resultado = CADENAAIMPRIMIRNEW(carpagina, sSQL, CStr(ImportePagadoAnticipo))
            sSQL = AvisoLCD(Resultado)
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            PosicionY += tamLineas
            sSQL = AString(103707)
            Resultado = CADENAAIMPRIMIRNEW(carpagina, sSQL, CStr(TotalUnidades))
            sSQL = AvisoLCD(Resultado)
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

            If MostrarPagoPendiente Then
                Dim liq As Double = FormatNumber(ImporteBase / ImportePagadoAnticipo, MaxCaracterDecimales)
                PosicionY += tamLineas
                sSQL = AString(103746)
                Resultado = CADENAAIMPRIMIRNEW(carpagina, sSQL, CStr(liq))
                sSQL = AvisoLCD(Resultado)
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            End If

        End If

        Dim TextoArticulos As Integer = 0
        Dim ImportaImportarRString As Boolean = ImprimeNombreArticulos()

        ' The footer depends on the document type. For AString(65939), the article-name setting is
        ' turned off. For AString(37925), a text with the current date and time is built into
        ' sSQL, with the time padded using AString(12931) until it reaches at least carpagina
        ' minus the date length.
        If LCase(TipoFacturaName) = AString(65939) Then
            ImportaImportarRString = False
        ElseIf LCase(TipoFacturaName) = AString(37925) Then
            sSQL = sSQL & AString(50067)
            sSQL = sSQL & AString(50067)
            sSQL = sSQL & AString(50067)
            sSQL = sSQL & AString(50888)
            sSQL = sSQL & LineaSeparadora(carpagina) & AString(50067)

            Dim fecha0 As String = DateTime.Now.ToShortDateString
            Dim hora0 As String = Format(DateTime.Now, AString(24171))
            While (hora0.Length < carpagina - fecha0.Length)
                hora0 = AString(12931) & hora0
            End While
            sSQL = sSQL & fecha0 & hora0 & AString(50067)
        Else
            ' Each of the payment, tax and thanks texts is centred when its own setting is on, and
            ' otherwise starts at x = 0.
            Dim ImportarObservacionesFp As Boolean = ObtenerFPagoCentrado(cabecera)
            Dim ImportarObservacionesImp As Boolean = ObtenerImpuestoCentrado(cabecera)
            Dim ImportarObservacionesAgr As Boolean = ObtenerGraciasCentrado(cabecera)
            VariableEncabPos = e.PageSettings.PrintableArea.Width / 2
            If TipoFacturaName = AString(11540) Then
                ' For the type AString(11540), the related invoice number is printed in bold and
                ' centred, but only when it is above 0.
                Dim NumclienteAb As Long = FuncionesModificacionFacturas.NumFacturaxNumAbono(cabecera, CLng(NumFact), False)
                If NumclienteAb > 0 Then
                    sSQL = AvisoLCD(AString(50903) & NumclienteAb)

                    PosicionY += tamLineas

                    e.Graphics.DrawString(sSQL, NegritaVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
                End If
            End If

            TextoArticulos = TextoArticulos + 1
            sSQL = AvisoLCD(textoFormaPago & recargosalon)
            PosicionY += tamLineas
            If ImportarObservacionesFp Then
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
            Else
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, 0, PosicionY)

            End If

            TextoArticulos = TextoArticulos + 1
            sSQL = AvisoLCD(textoImpuesto)
            If sSQL.Length > 0 Then
                PosicionY += tamLineas
                If ImportarObservacionesImp Then
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
                Else
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, 0, PosicionY)

                End If
            End If
            TextoArticulos = TextoArticulos + 1
            sSQL = AvisoLCD(textoGracias)
            If sSQL.Length > 0 Then
                PosicionY += tamLineas
                If ImportarObservacionesAgr Then
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
                Else
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, 0, PosicionY)

                End If
            End If

            ' The free footer text is wrapped by AjustarTexto and drawn as one block. PosicionY
            ' then moves down one line per Chr(13) segment, so three segments add three lines
            ' after the first.
            Resultado = AjustarTexto(carpagina, textoPie)
            sSQL = AvisoLCD(Resultado)
            If sSQL.Length > 0 Then
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)

                Dim arrTextoFp As String() = Resultado.Split(Chr(13))
                For Each linea As String In arrTextoFp
                    TextoArticulos = TextoArticulos + 1
                    PosicionY += tamLineas
                Next
            End If

            ' The Wi-Fi line appears only for the two document types AString(10649) and
            ' AString(10682), and only when ImprimirWifi returns a number above 0.
            If LCase(TipoFacturaName) = AString(10649) Or LCase(TipoFacturaName) = AString(10682) Then
                Dim numeroWifi As Integer = ImprimirWifi(NumFact, TipoFacturaName)
                TextoArticulos = TextoArticulos + 1
                If numeroWifi > 0 Then
                    sSQL = AvisoLCD(AString(103785) & numeroWifi)
                    PosicionY += tamLineas
                    VariableEncabPos = e.PageSettings.PrintableArea.Width / 2
                    e.Graphics.DrawString(sSQL, NegritaVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
                End If
            End If

            sSQL = ""
        End If

        If vehiculo Then
            ' The delivery slip block is printed for vehiculo when TipoFactRec is AString(64893)
            ' or the delivery person id is 100. It reuses the detail values captured from the
            ' invoice record, which stay at their defaults or "" unless that record was read.
            If TipoFactRec = AString(64893) Or IdPerReparto = 100 Then
                sSQL = AvisoLCD(AString(103802))
                VariableEncabPos = e.PageSettings.PrintableArea.Width / 2
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY, formatoPV)
                End If

                VariableEncabPos = 0
                sSQL = AvisoLCD(AString(57228) & SeRealizaUnAbono)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If

                sSQL = AvisoLCD(AString(57247) & col1)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                sSQL = AvisoLCD(AString(103855) & emailFactOrig)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If

                Resultado = AjustarTexto(carpagina, AString(103870) & col2)
                sSQL = AvisoLCD(Resultado)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                    Dim arrTextoFp As String() = Resultado.Split(Chr(13))
                    For Each linea As String In arrTextoFp
                        TextoArticulos = TextoArticulos + 1
                        PosicionY += tamLineas
                    Next
                End If
                ' The original invoice's number, series and name are filled only in the
                ' rectification branch. For other invoices, only the fixed prefixes are printed.
                sSQL = AvisoLCD(AString(103893) & NumFactRecFactOrig & AString(103910) & SerieRecFactOrig & AString(103925) & RazonSocialFactOrig)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                sSQL = AvisoLCD(AString(103944) & piefirmado)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                sSQL = AvisoLCD(AString(103965) & cpoblacionFactOrig)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                sSQL = AvisoLCD(AString(103988) & DirNegocioFactOrig)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                sSQL = AvisoLCD(AString(104011) & NIFFactOrig)
                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If

                sSQL = LineaSeparadora(carpagina)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                sSQL = AString(104026)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                ' Delivery notes are printed only when ObtenerobservacionesServDomi returns text.
                Dim observacionesServDomi As String = ObtenerobservacionesServDomi(cabecera, NumFact)
                If observacionesServDomi.Length > 0 Then
                    sSQL = observacionesServDomi
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                ' Five identical AString(104057) lines are drawn one after another, each on its
                ' own line height.
                sSQL = AString(104057)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                sSQL = AString(104057)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                sSQL = AString(104057)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                sSQL = AString(104057)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                sSQL = AString(104057)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)

                ' NumFacRec is -1 when no related invoice was read, and it is passed to
                ' ObtenerNomRepartidor in that state as well.
                sSQL = AvisoLCD(AString(104062) & ObtenerNomRepartidor(cabecera, NumFacRec))

                If sSQL.Length > 0 Then
                    PosicionY += tamLineas
                    e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                End If
                sSQL = AString(104087)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                sSQL = AString(12931)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
                sSQL = AString(12931)
                PosicionY += tamLineas
                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Black, VariableEncabPos, PosicionY)
            End If
        End If


        ' nclaves extra lines are drawn with the yellow brush, and the last one uses different
        ' text. For example, nclaves 3 draws AString(49211) twice and then AString(51127).
        Dim numLineas As Integer = nclaves
        For j As Integer = 1 To numLineas
            PosicionY += tamLineas
            If j = numLineas Then
                sSQL = AString(51127)
            Else
                sSQL = AString(49211)
            End If
            e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Yellow, VariableEncabPos, PosicionY)
        Next

        ' When textofinal is not empty, eight more lines are drawn the same way, with the eighth
        ' using AString(51127).
        If textofinal.Length > 0 Then
            For contador As Integer = 1 To 8
                PosicionY += tamLineas
                If contador = 8 Then
                    sSQL = AString(51127)
                Else
                    sSQL = AString(49211)
                End If

                e.Graphics.DrawString(sSQL, FuenteVF, Brushes.Yellow, VariableEncabPos, PosicionY)
            Next
        End If


        VariableEncabPos = 0
        ' The fonts and the format object created at the start are released here, on the normal
        ' path through the method.
        FuentePV.Dispose()
        FuenteVF.Dispose()
        NegritaPV.Dispose()
        NegritaVF.Dispose()
        formatoPV.Dispose()
    End Sub
End Class
