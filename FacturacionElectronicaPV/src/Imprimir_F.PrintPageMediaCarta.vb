' Draws a sales document onto one print page from inside a PrintPage event handler. It draws a
' centered header with an optional logo and configuration fields, then a number-and-date line, a
' customer or seller block and column headings. After that come one row per detail record, a block
' of totals, an optional tax table by rate, footer texts and a reference code. It ends with an
' optional data-protection notice, QR image and signature glyph, then padding rows. A vertical
' cursor Clm grows by IncY before most rows, and Ln selects the left edge (0) or the page center.
' Data comes from Conexion queries and from class fields such as cod_factura, cod_impresion,
' ColumnasPorLinea, TotDesct, RegimenSimple and cod_Imprimir; FormatoAncho and keyImage are
' written.
Partial Public Class Imprimir_F

    ''' <summary>
    ''' Wired as a PrintPage handler: sender is unused and e supplies the Graphics and page
    ''' settings. Ln is the x coordinate and Clm is the y coordinate of the next text. Rows are laid
    ''' out in order, so moving a block changes the positions of every block below it.
    ''' </summary>
    Private Sub PrintPage_Media_Carta(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Ln As Single = 0
        Dim Clm As Single = 0
        Dim IncY As Integer = 10
        ' This starting font name is replaced by Letra() a few lines down before any Font is
        ' built.
        Dim TipoLetra As String = Alvatec.Genesis.Funciones.CodigoPrograma(47595)

        Dim FontSizeA As Single = 9.2
        Dim FontSizeB As Single = 7.2

        ' Font sizes come from settings scaled down by ten. For example, Tamaño_reporte()
        ' returning 92 gives FontSizeA 9.2, and Letra_endatos() returning 72 gives FontSizeB 7.2.
        TipoLetra = Letra()
        FontSizeA = Convert.ToSingle(Tamaño_reporte())
        FontSizeA = FontSizeA / 10
        FontSizeA = Convert.ToSingle(FontSizeA)

        FontSizeB = Convert.ToSingle(Letra_endatos())
        FontSizeB = FontSizeB / 10
        FontSizeB = Convert.ToSingle(FontSizeB)

        Dim FontReg As Font = New Font(TipoLetra, FontSizeA)
        Dim FontDat As Font = New Font(TipoLetra, FontSizeB)
        Dim FontRegB As Font = New Font(TipoLetra, FontSizeA, FontStyle.Bold)
        Dim FontDatB As Font = New Font(TipoLetra, FontSizeB, FontStyle.Bold)

        Dim modeloImpresora As StringFormat = New StringFormat()
        modeloImpresora.Alignment = StringAlignment.Center

        ' Row spacing follows the data font size. For example, FontSizeB 8.5 falls in the third
        ' band and gives IncY 14, and anything above 9 gives 15. Every later Clm += IncY uses this
        ' step.
        If FontSizeB <= 7 Then
            IncY = 10
        ElseIf FontSizeB > 7 And FontSizeB <= 8 Then
            IncY = 12
        ElseIf FontSizeB > 8 And FontSizeB <= 9 Then
            IncY = 14
        ElseIf FontSizeB > 9 Then
            IncY = 15
        End If
        ' Narrows the character budget used for truncating and padding lines: by one column when
        ' the font name matches the fixed value, otherwise by three. ColumnasPorLinea is a class
        ' field, so this change is seen by the helpers that receive it below.
        If TipoLetra = Alvatec.Genesis.Funciones.CodigoPrograma(47618) Then
            ColumnasPorLinea = ColumnasPorLinea - 1
        Else
            ColumnasPorLinea = ColumnasPorLinea - 3
        End If

        Dim StrSubtituloCliente As String = ""
        Dim StrTextoCliente As String = ""

        Dim dr_Detalle As DataTableReader
        ' This reader uses the same query text as dr_Config further down. Only its first row is
        ' read, and it supplies the centered header fields and several labels used in the customer
        ' block.
        dr_Detalle = Conexion.ConsultaBD_DataTableReader(Alvatec.Genesis.Funciones.CodigoPrograma(37830))

        Dim Fecha As String
        Dim TextoCAI As String
        Dim NombreCliente As String
        Dim DireccionClientes As String
        Dim CiudadClientes As String
        Dim TelefonoCliente As String
        Dim CorreoCliente As String
        Dim EsVendedor As Boolean
        Dim EsRecibo As Boolean
        Dim TextoVendedor As String
        Dim Tabla As String
        Dim TablaDetalle As String
        Dim CampoDetalle As String
        Dim EsNota As Boolean
        Dim ImpEnc As Boolean
        Dim ImpSubtotal As Boolean
        Dim StrIvaCliente As String
        Dim StrTotalCliente As String
        Dim StrDescuentoCliente As String
        Dim TextoRegimen As String
        Dim ImprimirSimbolo As Boolean
        Dim CDeClien As Boolean
        Dim TextoTarifa As String
        Dim StrSubtotalCliente As String
        Dim TextoPie As String
        Dim CODIGO_RES As String
        Dim CODIGO_POS As String
        Dim NOTASEBRA As String
        Dim hojas_blanco As Integer
        Dim ImpCodigoBarra As Boolean
        Dim ImpDetalleLargo As Boolean
        Dim NumCopias As Integer
        Dim TotalHojas As Integer

        If dr_Detalle.Read Then

            ' The logo size fields are divided by 15 before drawing. For example, 1500 x 600
            ' becomes 100 x 40. EncX centers the image: on a 300-wide printable area it is 150 -
            ' 50 = 100. Text then starts 20 units below the image.
            If Not IsNothing(img_logo) Then
                img_logo_width = CInt(img_logo_width / 15)
                img_logo_height = CInt(img_logo_height / 15)
                Dim EncX As Single = ((e.PageSettings.PrintableArea.Width / 2) - (img_logo_width / 2))
                e.Graphics.DrawImage(img_logo, EncX, 0, img_logo_width, img_logo_height)
                Clm = img_logo_height + 20
            End If

            ' Header fields are drawn centered on x = half the printable width using
            ' modeloImpresora's center alignment. Each field is drawn only when non-empty, and
            ' empty fields add no vertical space.
            Ln = e.PageSettings.PrintableArea.Width / 2
            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(47635))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(47635))))
            If StrTextoCliente <> "" Then
                e.Graphics.DrawString(StrTextoCliente, FontRegB, Brushes.Black, Ln, Clm, modeloImpresora)
            End If
            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10127))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10127))))
            If StrTextoCliente <> "" Then

                'Sólo lo imprime cuando el dato está definido
                Clm += FontSizeA + 10
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)

            End If

            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18121))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18121))))
            If StrTextoCliente <> "" Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)
            End If

            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18140))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18140))))
            If StrTextoCliente <> "" Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)
            End If

            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(13381))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(13381))))
            If StrTextoCliente <> "" Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)
            End If

            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18177))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18177))))
            If StrTextoCliente <> "" Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)
            End If

            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(13139))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(13139))))
            If StrTextoCliente <> "" Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)
            End If

            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(13156))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(13156))))
            If StrTextoCliente <> "" Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)
            End If

            ' Defaults used when there is no client row (cod_factura not above 0, or the query
            ' returns nothing): the current date and time, plus fixed label texts for the CAI and
            ' contact fields. EsVendedor and EsRecibo stay False, so neither contact block prints.
            Fecha = DateTime.Now.ToString(Alvatec.Genesis.Funciones.CodigoPrograma(12645))
            TextoCAI = Alvatec.Genesis.Funciones.CodigoPrograma(47688)
            NombreCliente = Alvatec.Genesis.Funciones.CodigoPrograma(47715)
            DireccionClientes = Alvatec.Genesis.Funciones.CodigoPrograma(47758)
            CiudadClientes = Alvatec.Genesis.Funciones.CodigoPrograma(47779)
            TelefonoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(47798)
            CorreoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(47873)
            EsVendedor = False
            EsRecibo = False

            If cod_factura > 0 Then
                Dim SQLCliente As String
                ' The client query text is built by concatenating fragments with cod_impresion
                ' inserted eight times, and cod_factura last. Only the first returned row is read.
                SQLCliente = Alvatec.Genesis.Funciones.CodigoPrograma(21121) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(24683) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(22053) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(47926) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(47961) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(48515) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(48562) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(48641) & cod_impresion & Alvatec.Genesis.Funciones.CodigoPrograma(48684) & cod_factura

                Dim dr_Cliente As DataTableReader
                dr_Cliente = Conexion.ConsultaBD_DataTableReader(SQLCliente)
                If dr_Cliente.Read Then
                    ' When AplicarFormatoFecha is set, Fecha is the stored date in the configured
                    ' format. Otherwise the current time, formatted with the same pattern used in
                    ' the footer, is appended after a separator. A DBNull date is formatted from
                    ' an empty string.
                    If AplicarFormatoFecha Then
                        Fecha = Format(IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10909))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10909))), Alvatec.Genesis.Funciones.CodigoPrograma(48701))
                    Else
                        Fecha = Format(IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10909))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10909))), Alvatec.Genesis.Funciones.CodigoPrograma(48701)) & Alvatec.Genesis.Funciones.CodigoPrograma(12931) & DateTime.Now.ToString(Alvatec.Genesis.Funciones.CodigoPrograma(24171))
                    End If
                    ' TextoCAI is taken from the row only when the numeric column checked here is
                    ' greater than zero. Otherwise a fixed text is used.
                    TextoCAI = IIf(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(22477)) > 0, dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48718)), Alvatec.Genesis.Funciones.CodigoPrograma(48741))
                    ' The -1 test is made first and also needs ReportarColombia() or
                    ' ReportarDelega(). A row holding -1 without either flag matches neither
                    ' branch, because -1 is not greater than 0. The recibo and vendedor branches
                    ' also use different fallback texts for a missing name.
                    If (ReportarColombia() Or ReportarDelega()) And dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10920)) = -1 Then

                        EsRecibo = True
                        NombreCliente = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(37289))), Alvatec.Genesis.Funciones.CodigoPrograma(48758), dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(37289)))
                        DireccionClientes = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18114))), Alvatec.Genesis.Funciones.CodigoPrograma(48791), dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18114)))
                        CiudadClientes = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48818))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48818)))
                        TelefonoCliente = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48835))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48835)))
                        CorreoCliente = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48864))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48864)))

                    ElseIf dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10920)) > 0 Then
                        EsVendedor = True
                        NombreCliente = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(37289))), Alvatec.Genesis.Funciones.CodigoPrograma(48893), dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(37289)))
                        DireccionClientes = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18114))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(18114)))
                        CiudadClientes = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48818))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48818)))
                        TelefonoCliente = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48835))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48835)))
                        CorreoCliente = IIf(IsDBNull(dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48864))), "", dr_Cliente.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48864)))
                    End If
                End If
            End If


            ' TextoVendedor starts as the configured label and is then overridden for specific
            ' cod_impresion values, compared in lower case. In the third case, the label also
            ' depends on the Reporte field.
            TextoVendedor = IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48910))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(48910)))

            If LCase(cod_impresion) = Alvatec.Genesis.Funciones.CodigoPrograma(37925) Then
                TextoVendedor = Alvatec.Genesis.Funciones.CodigoPrograma(48929)
            ElseIf LCase(cod_impresion) = Alvatec.Genesis.Funciones.CodigoPrograma(11540) Then
                TextoVendedor = Alvatec.Genesis.Funciones.CodigoPrograma(48946)
            ElseIf LCase(cod_impresion) = Alvatec.Genesis.Funciones.CodigoPrograma(10682) Then
                If LCase(Reporte) = Alvatec.Genesis.Funciones.CodigoPrograma(49002) Or LCase(Reporte) = Alvatec.Genesis.Funciones.CodigoPrograma(49011) Then
                    TextoVendedor = Alvatec.Genesis.Funciones.CodigoPrograma(49022)
                Else
                    TextoVendedor = Alvatec.Genesis.Funciones.CodigoPrograma(49037)
                End If
            End If

            Ln = 0
            ' The document line is left-aligned: label plus cod_factura, a separator, then Fecha.
            ' It sits 20 units below the last header row.
            StrTextoCliente = Tildes(TextoVendedor & cod_factura) & Alvatec.Genesis.Funciones.CodigoPrograma(12931) & Tildes(Fecha)
            Clm += 20
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

            Ln = 0
            Clm += IncY

            StrTextoCliente = Tildes(IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(29009))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(29009))) & TextoCAI)
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

            ' Vendedor block: four rows (name, address plus city, phone, email). Name, address and
            ' email are cut to ColumnasPorLinea characters with Substring, so a 50-character line
            ' with 37 columns keeps its first 37. The phone row is not cut.
            If EsVendedor Then
                Dim LineaNombre As String
                Dim LineaDireccion As String

                LineaNombre = IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49052))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49052))) & NombreCliente
                If LineaNombre.Length > ColumnasPorLinea Then
                    LineaNombre = LineaNombre.Substring(0, ColumnasPorLinea)
                End If
                StrTextoCliente = Tildes(LineaNombre)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

                LineaDireccion = IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49067))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49067))) & DireccionClientes & Alvatec.Genesis.Funciones.CodigoPrograma(49088) & IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49095))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49095))) & CiudadClientes
                If LineaDireccion.Length > ColumnasPorLinea Then
                    LineaDireccion = LineaDireccion.Substring(0, ColumnasPorLinea)
                End If
                StrTextoCliente = Tildes(LineaDireccion)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

                Dim TelVend As String = IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49126))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49126))) & TelefonoCliente
                StrTextoCliente = Tildes(TelVend)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

                Dim CorreoVend As String = IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49147))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49147))) & CorreoCliente
                If CorreoVend.Length > ColumnasPorLinea Then
                    CorreoVend = CorreoVend.Substring(0, ColumnasPorLinea)
                End If
                StrTextoCliente = Tildes(CorreoVend)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

            ElseIf EsRecibo Then
                Dim LineaNombre As String
                Dim LineaDireccion As String

                LineaNombre = IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49052))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49052))) & NombreCliente
                If LineaNombre.Length > ColumnasPorLinea Then
                    LineaNombre = LineaNombre.Substring(0, ColumnasPorLinea)
                End If
                StrTextoCliente = Tildes(LineaNombre)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

                LineaDireccion = IIf(IsDBNull(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49067))), "", dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49067))) & DireccionClientes
                If LineaDireccion.Length > ColumnasPorLinea Then
                    LineaDireccion = LineaDireccion.Substring(0, ColumnasPorLinea)
                End If
                StrTextoCliente = Tildes(LineaDireccion)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
            End If

            ' The reader is closed here, inside the branch where Read succeeded.
            Clm += IncY
            dr_Detalle.Close()
        End If

        ' These defaults choose the header table, detail table and join field used to build the
        ' detail queries. Unlike the earlier label choice, cod_impresion is compared here without
        ' LCase, so a value that differs only in case keeps the defaults.
        Tabla = Alvatec.Genesis.Funciones.CodigoPrograma(10649)
        TablaDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(13545)
        CampoDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(14243)
        EsNota = False
        If cod_impresion = Alvatec.Genesis.Funciones.CodigoPrograma(11540) Then
            Tabla = Alvatec.Genesis.Funciones.CodigoPrograma(11540)
            TablaDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(15250)
            CampoDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(14819)
            ' EsNota is set only for this document type.
            EsNota = True
        ElseIf cod_impresion = Alvatec.Genesis.Funciones.CodigoPrograma(37925) Then
            Tabla = Alvatec.Genesis.Funciones.CodigoPrograma(37925)
            TablaDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(49180)
            CampoDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(15227)
        ElseIf cod_impresion = Alvatec.Genesis.Funciones.CodigoPrograma(10682) Then
            Tabla = Alvatec.Genesis.Funciones.CodigoPrograma(10682)
            TablaDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(13576)
            CampoDetalle = Alvatec.Genesis.Funciones.CodigoPrograma(15227)
        End If

        ' Defaults for every configuration-driven option, used when dr_Config returns no row. In
        ' that case the headings and first separator are skipped, while totals and footer still
        ' print with empty labels.
        StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(49211)
        ImpEnc = False
        ImpSubtotal = False
        StrIvaCliente = ""
        StrTotalCliente = ""
        StrDescuentoCliente = ""
        TextoRegimen = ""
        ImprimirSimbolo = False
        CDeClien = False
        TextoTarifa = ""
        StrSubtotalCliente = ""
        TextoPie = ""
        CODIGO_RES = ""
        CODIGO_POS = ""
        NOTASEBRA = ""
        hojas_blanco = 0
        ImpCodigoBarra = False
        ImpDetalleLargo = False
        FormatoAncho = False
        NumCopias = 2

        Dim dr_Config As DataTableReader
        dr_Config = Conexion.ConsultaBD_DataTableReader(Alvatec.Genesis.Funciones.CodigoPrograma(37830))
        If dr_Config.Read Then
            ImpEnc = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49218))
            ImpSubtotal = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49237))
            StrIvaCliente = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49268))
            StrTotalCliente = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49279))
            StrDescuentoCliente = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49300))
            TextoRegimen = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49315))
            ImprimirSimbolo = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49328))
            ' The wide layout is used only when the stored flag is -1 and at least 32 columns
            ' remain after the font adjustment above.
            If dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49365)) = -1 And ColumnasPorLinea >= 32 Then
                FormatoAncho = True
            End If
            CDeClien = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49390))
            TextoTarifa = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49425))
            StrSubtotalCliente = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49448))
            TextoPie = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49457))
            CODIGO_POS = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49476))
            CODIGO_RES = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49491))
            NOTASEBRA = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(37879))
            hojas_blanco = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49528))
            ImpCodigoBarra = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49559))
            ImpDetalleLargo = dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49604))

            ' The column heading row is built by FormatoLinea in the same column layout as the
            ' detail rows, so headings line up with the values. It is followed by a bold separator
            ' from CNLD.
            StrTextoCliente = FormatoLinea(ImpDetalleLargo, ColumnasPorLinea, dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(16209)), Alvatec.Genesis.Funciones.CodigoPrograma(12931) & dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14100)), dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(49655)), dr_Config.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10968)), FormatoAncho)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDatB, Brushes.Black, Ln, Clm)

            Clm += IncY
            StrTextoCliente = CNLD(ColumnasPorLinea)
            e.Graphics.DrawString(StrTextoCliente, FontDatB, Brushes.Black, Ln, Clm)
            dr_Config.Close()
        End If

        'DETALLE DE PRODUCTOS
        Dim ImpuestoCons As Double = 0
        ' Fallback texts for the totals. The Enero and Febrero fallbacks share one value. They
        ' stay in effect when cod_factura is -1 or below, or when the total query returns no row.
        ' Abril stays empty, which hides its two lines below.
        Dim ImprimirValoresFebrero As String = Alvatec.Genesis.Funciones.CodigoPrograma(49674)
        Dim ImprimirValoresMarzo As String = Alvatec.Genesis.Funciones.CodigoPrograma(49693)
        Dim ImprimirValoresAbril As String = ""
        Dim ImprimirValoresEnero As String = Alvatec.Genesis.Funciones.CodigoPrograma(49674)
        Dim TextoPieFactura As String = Alvatec.Genesis.Funciones.CodigoPrograma(49706)
        Dim StrLineaImpuesto As String = ""
        Dim DblSubtotal_General As Double = 0
        Dim DblIva_General As Double = 0
        ' Devolucion starts True and, after the loop, holds the flag from the last detail row
        ' read. The total negation and subtotal label below use that last value. With no rows it
        ' stays True.
        Dim Devolucion As Boolean = True

        If cod_factura > -1 Then
            ' The consumption tax amount and the per-invoice footer text are fetched before the
            ' detail rows. ImpuestoCons is used later to adjust the discount line and to print its
            ' own line.
            ImpuestoCons = ImpuestoConsumo(cod_impresion, cod_factura)
            TextoPieFactura = ObtenerTextoPie(cod_factura)

            Dim SQLDetalleFac As String
            ' Detail query built by joining the header table and detail table on CampoDetalle,
            ' filtered by cod_factura.
            SQLDetalleFac = Alvatec.Genesis.Funciones.CodigoPrograma(49721) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(49750) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(49773) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(14537) & Tabla & Alvatec.Genesis.Funciones.CodigoPrograma(15352) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(2222) & CampoDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(14603) & Tabla & Alvatec.Genesis.Funciones.CodigoPrograma(49983) & CampoDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(14603) & cod_factura

            dr_Detalle = Conexion.ConsultaBD_DataTableReader(SQLDetalleFac)

            Dim DblValor As Double
            Dim DblPrecio As Double
            Dim StrTexto As String
            Dim DblCantidad As Double

            While dr_Detalle.Read
                DblValor = CDbl(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14230)))
                DblPrecio = CDbl(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(50014)))
                StrTexto = dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14100))
                DblCantidad = CDbl(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(3664)))
                Devolucion = dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(42905))


                ' Subtotal accumulates price times quantity for each row. Tax accumulates
                ' ObtenerValorImpuesto for the same product and the row's rate, with the row's
                ' Devolucion flag passed along. For example, 3 x 10.00 adds 30.00 to the subtotal.
                DblSubtotal_General += (DblPrecio * DblCantidad)
                DblIva_General += ObtenerValorImpuesto(Devolucion, DblPrecio * DblCantidad, CDbl(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14205))))
                ' When barcodes are enabled, the barcode from CodigoBarraLeido is put in front of
                ' the description with a separator. An empty barcode leaves the description
                ' unchanged.
                If ImpCodigoBarra Then
                    Dim CodBarra = CodigoBarraLeido(dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(16196)), dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(50043)))
                    StrTexto = IIf(CodBarra.Length > 0, CodBarra & Alvatec.Genesis.Funciones.CodigoPrograma(50060), "") & StrTexto

                End If

                ' The quantity is passed as read. Price and value are formatted to _numDecimales
                ' places before FormatoLinea lays out the columns within ColumnasPorLinea.
                StrTextoCliente = FormatoLinea(ImpDetalleLargo, ColumnasPorLinea, dr_Detalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(3664)), StrTexto, FormatNumber(DblPrecio, _numDecimales), FormatNumber(DblValor, _numDecimales), FormatoAncho)

                ' In long-detail mode, FormatoLinea can return several lines joined by a break
                ' marker. Each piece is then drawn on its own row, with another marker stripped,
                ' so Clm advances once per piece instead of once per record.
                If ImpDetalleLargo Then
                    If StrTextoCliente.Contains(Alvatec.Genesis.Funciones.CodigoPrograma(50067)) Then
                        Dim Arr() As String
                        Arr = StrTextoCliente.Split(vbCrLf)
                        For ii = 0 To Arr.Length - 1
                            Dim code = Arr(ii).Replace(Alvatec.Genesis.Funciones.CodigoPrograma(50072), "")
                            Ln = 0
                            Clm += IncY
                            e.Graphics.DrawString(code, FontDat, Brushes.Black, Ln, Clm)
                        Next
                    Else
                        Ln = 0
                        Clm += IncY
                        e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
                    End If
                Else
                    Ln = 0
                    Clm += IncY
                    e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
                End If

            End While

            'ENCONTRAR EL VALOR TOTAL DE LA FACTURA
            Dim drTotal As DataTableReader
            ' The totals come from the header row of Tabla for cod_factura. Enero is the total
            ' column, Marzo is the second amount column, and Febrero is their difference. For
            ' example, a total of 115.00 and 15.00 gives Febrero 100.00.
            drTotal = Conexion.ConsultaBD_DataTableReader(Alvatec.Genesis.Funciones.CodigoPrograma(10713) & Tabla & Alvatec.Genesis.Funciones.CodigoPrograma(36289) & cod_factura)

            If drTotal.Read Then
                ImprimirValoresEnero = FormatNumber(drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10968)), _numDecimales)
                ImprimirValoresFebrero = FormatNumber((drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10968)) - drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10979))), _numDecimales)
                ' For the table chosen by the same value that sets EsNota, the total is printed
                ' negated whatever the Devolucion flag is. Febrero is recomputed with the same
                ' value.
                If LCase(Tabla) = Alvatec.Genesis.Funciones.CodigoPrograma(11540) Then
                    If Devolucion Then
                        ImprimirValoresFebrero = FormatNumber((drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10968)) - drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10979))), _numDecimales)
                        ' The total is converted to Double, negated and formatted again to
                        ' _numDecimales. For example, "1,500.00" becomes "-1,500.00". It is
                        ' negated in both branches.
                        ImprimirValoresEnero = FormatNumber(-CDbl(ImprimirValoresEnero), _numDecimales)
                    Else
                        ImprimirValoresEnero = FormatNumber(-CDbl(ImprimirValoresEnero), _numDecimales)
                    End If
                End If
                ImprimirValoresMarzo = FormatNumber(drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10979)), _numDecimales)
                ' Abril is filled only for a non-zero amount. Its emptiness later controls two
                ' lines of the totals block.
                If drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14081)) <> 0 Then
                    ImprimirValoresAbril = FormatNumber(drTotal.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14081)), _numDecimales)
                End If
            End If

        Else

            ' Without a document (cod_factura of -1 or less), one placeholder detail line is built
            ' with FormatoLineaDev, using fixed texts. A different text is used when barcodes are
            ' enabled. A break marker is appended, and Clm advances an extra step after it.
            Dim ImpDevol = Alvatec.Genesis.Funciones.CodigoPrograma(50075)
            If ImpCodigoBarra Then
                ImpDevol = Alvatec.Genesis.Funciones.CodigoPrograma(50200)
            End If

            StrTextoCliente = FormatoLineaDev(ImpDetalleLargo, ColumnasPorLinea, Alvatec.Genesis.Funciones.CodigoPrograma(50354), ImpDevol, Alvatec.Genesis.Funciones.CodigoPrograma(50359), Alvatec.Genesis.Funciones.CodigoPrograma(49674), FormatoAncho) & Alvatec.Genesis.Funciones.CodigoPrograma(50067)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
            Clm += IncY

        End If

        ' Bold separator closing the detail section, drawn at whatever Ln was last set.
        StrTextoCliente = CNLD(ColumnasPorLinea)
        Clm += IncY
        e.Graphics.DrawString(StrTextoCliente, FontDatB, Brushes.Black, Ln, Clm)


        ' The accumulated detail subtotal is printed only when the Abril amount exists. Both
        ' branches use the same label.
        If ImprimirValoresAbril.Length > 0 Then
            Ln = 0
            If Devolucion Then
                StrSubtituloCliente = Concatenar(FormatNumber(DblSubtotal_General, _numDecimales), Alvatec.Genesis.Funciones.CodigoPrograma(50376))
            Else
                StrSubtituloCliente = Concatenar(FormatNumber(DblSubtotal_General, _numDecimales), Alvatec.Genesis.Funciones.CodigoPrograma(50376))
            End If
            StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

        End If


        If ImprimirValoresAbril.Length > 0 Then
            Ln = 0
            StrSubtituloCliente = Concatenar(ImprimirValoresAbril, Alvatec.Genesis.Funciones.CodigoPrograma(8800))
            StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

        End If

        ' Subtotal and tax lines, using the Febrero and Marzo values with configured labels,
        ' appear only when ImpSubtotal is set. The bold total line after them always prints.
        If ImpSubtotal Then
            StrSubtituloCliente = Concatenar(ImprimirValoresFebrero, StrSubtotalCliente)
            StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

            StrSubtituloCliente = Concatenar(ImprimirValoresMarzo, StrIvaCliente)
            StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
        End If

        StrSubtituloCliente = Concatenar(ImprimirValoresEnero, StrTotalCliente)
        StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
        Clm += IncY
        e.Graphics.DrawString(StrTextoCliente, FontDatB, Brushes.Black, Ln, Clm)

        ' TotDesct is a string field. It is skipped when empty or equal to the fixed value.
        ' Positive consumption tax is subtracted, and assigning FormatNumber's text back to the
        ' Double rounds it to _numDecimales. For example, 50.456 with 2 decimals becomes 50.46.
        If TotDesct.Length > 0 Then
            If TotDesct <> Alvatec.Genesis.Funciones.CodigoPrograma(26591) Then
                Dim TotalDescuento As Double = TotDesct
                If ImpuestoCons > 0 Then
                    TotalDescuento = TotalDescuento - ImpuestoCons
                End If

                TotalDescuento = FormatNumber(TotalDescuento, _numDecimales)
                StrSubtituloCliente = Concatenar(CStr(TotalDescuento), StrDescuentoCliente)
                StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
            End If
        End If

        ' Prints the total minus the discount only when the discount is smaller. Both values are
        ' parsed from strings, and the total is the formatted Enero text. For example, a total of
        ' 100 and a discount of 80 prints 20. The difference is printed through CStr, not
        ' FormatNumber.
        If TotDesct.Length > 0 Then
            Dim ValorDescuento = CDbl(TotDesct)
            Dim ValorTotal = CDbl(ImprimirValoresEnero)

            If ValorDescuento < ValorTotal Then
                Dim ValorDiferencia = ValorTotal - ValorDescuento
                StrSubtituloCliente = Concatenar(CStr(ValorDiferencia), Alvatec.Genesis.Funciones.CodigoPrograma(50415))
                StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
            End If
        End If

        If ImpuestoCons > 0 Then
            StrSubtituloCliente = Concatenar(FormatNumber(ImpuestoCons, _numDecimales), Alvatec.Genesis.Funciones.CodigoPrograma(50426))
            StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
        End If

        ' RegimenSimple is a class field. It prints with the configured regimen label unless it is
        ' empty or equal to the fixed value.
        If RegimenSimple.Length > 0 Then
            If RegimenSimple <> Alvatec.Genesis.Funciones.CodigoPrograma(50445) Then
                StrSubtituloCliente = Concatenar(RegimenSimple, TextoRegimen)
                StrTextoCliente = CNLM(StrSubtituloCliente, ColumnasPorLinea)
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
            End If
        End If

        ' The total is reformatted, then one separator string is removed and another is turned
        ' into it, so the number suits EnLetras. The words are wrapped by CNLI and left-aligned by
        ' STA. Clm steps twice here, leaving one empty row before the text.
        If ImprimirSimbolo Then
            Clm += IncY
            Dim monto As String
            monto = FormatNumber(ImprimirValoresEnero, _numDecimales)
            monto = Replace(monto, Alvatec.Genesis.Funciones.CodigoPrograma(2222), "", 1, -1)
            monto = Replace(monto, Alvatec.Genesis.Funciones.CodigoPrograma(8735), Alvatec.Genesis.Funciones.CodigoPrograma(2222), 1, -1)
            StrSubtituloCliente = EnLetras(monto, _Tipo_Letra)
            StrSubtituloCliente = CNLI(ColumnasPorLinea, StrSubtituloCliente)
            StrTextoCliente = STA(StrSubtituloCliente, ColumnasPorLinea, False, Windows.Forms.HorizontalAlignment.Left)
            Clm = Clm + IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
        End If

        Clm += IncY
        ' Tax table: a heading row from CNCI, a separator, then the rows, then a closing separator
        ' and an extra blank step. A cod_factura of exactly -1 gets one fixed placeholder row, and
        ' any other value runs the grouped query.
        If CDeClien Then

            StrTextoCliente = CNCI(ColumnasPorLinea, TextoTarifa, StrSubtotalCliente, StrIvaCliente)
            Clm = Clm + IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

            StrTextoCliente = CNLD(ColumnasPorLinea)
            Clm = Clm + IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

            If cod_factura = -1 Then

                StrLineaImpuesto = CNCI(ColumnasPorLinea, Alvatec.Genesis.Funciones.CodigoPrograma(50454), Alvatec.Genesis.Funciones.CodigoPrograma(50463), Alvatec.Genesis.Funciones.CodigoPrograma(50480))
                Clm = Clm + IncY
                e.Graphics.DrawString(StrLineaImpuesto, FontDat, Brushes.Black, Ln, Clm)

            Else

                Dim SQLDetalleFac As String
                SQLDetalleFac = Alvatec.Genesis.Funciones.CodigoPrograma(50491) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(50542) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(50651) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(14537) & Tabla & Alvatec.Genesis.Funciones.CodigoPrograma(15352) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(2222) & CampoDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(14571) & Tabla & Alvatec.Genesis.Funciones.CodigoPrograma(14574) & TablaDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(2222) & CampoDetalle & Alvatec.Genesis.Funciones.CodigoPrograma(14603) & cod_factura & Alvatec.Genesis.Funciones.CodigoPrograma(50762)

                Dim dr_DetalleFac As DataTableReader
                dr_DetalleFac = Conexion.ConsultaBD_DataTableReader(SQLDetalleFac)

                While dr_DetalleFac.Read

                    Dim DblImpuesto As Double
                    Dim DblVentas As Double

                    DblImpuesto = CDbl(dr_DetalleFac.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14838)))
                    ' When the checked column is zero, the stored total is taken as the sales
                    ' base. Otherwise the row's tax is subtracted from it.
                    If dr_DetalleFac.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14863)) = 0 Then
                        DblVentas = CDbl(dr_DetalleFac.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10968)))
                    Else
                        DblVentas = CDbl(dr_DetalleFac.Item(Alvatec.Genesis.Funciones.CodigoPrograma(10968)) - DblImpuesto)
                    End If

                    ' Truncates to two decimals after rounding away floating-point noise. For
                    ' example, 12.35 stored as 12.3499999999 gives 1234.99999999 x 100, which
                    ' rounds to 1235 at six places and becomes 12.35. Plain truncation would give
                    ' 12.34. Rows whose base ends at 0 are skipped.
                    DblVentas = Math.Truncate(Math.Round(100 * DblVentas, 6)) / 100
                    If Not DblVentas = 0 Then
                        StrLineaImpuesto = CNCI(ColumnasPorLinea, dr_DetalleFac.Item(Alvatec.Genesis.Funciones.CodigoPrograma(14896)) & Alvatec.Genesis.Funciones.CodigoPrograma(50885), FormatNumber(DblVentas, _numDecimales), FormatNumber(DblImpuesto, _numDecimales))
                        Clm = Clm + IncY
                        e.Graphics.DrawString(StrLineaImpuesto, FontDat, Brushes.Black, Ln, Clm)
                    End If
                End While

            End If

            StrTextoCliente = CNLD(ColumnasPorLinea)
            Clm = Clm + IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

            Clm = Clm + IncY

        End If

        ' Appends a fixed text to whatever StrTextoCliente last held. The branch below continues
        ' building on it.
        StrTextoCliente = StrTextoCliente + Alvatec.Genesis.Funciones.CodigoPrograma(49211)

        ' For this document type, the text is extended with break markers, a fixed text, a
        ' separator and a date-time line, instead of the centered footer.
        If LCase(cod_impresion) = Alvatec.Genesis.Funciones.CodigoPrograma(37925) Then
            StrTextoCliente &= Alvatec.Genesis.Funciones.CodigoPrograma(50067)
            StrTextoCliente &= Alvatec.Genesis.Funciones.CodigoPrograma(50067)
            StrTextoCliente &= Alvatec.Genesis.Funciones.CodigoPrograma(50067)
            StrTextoCliente &= Alvatec.Genesis.Funciones.CodigoPrograma(50888)
            StrTextoCliente = StrTextoCliente & CNLD(ColumnasPorLinea) & Alvatec.Genesis.Funciones.CodigoPrograma(50067)
            Dim FechaActual As String = DateTime.Now.ToShortDateString()
            Dim HoraActual As String = Format(DateTime.Now, Alvatec.Genesis.Funciones.CodigoPrograma(24171))
            ' Pads the time on the left by adding the separator string until its length reaches
            ' ColumnasPorLinea minus the date length. The date and time then span the line, with
            ' the time at the right end. For example, 40 columns and a 10-character date stop the
            ' loop once the time text reaches 30.
            Do While HoraActual.Length < ColumnasPorLinea - FechaActual.Length
                HoraActual = Alvatec.Genesis.Funciones.CodigoPrograma(12931) & HoraActual
            Loop
            StrTextoCliente = StrTextoCliente & FechaActual & HoraActual & Alvatec.Genesis.Funciones.CodigoPrograma(50067)

        Else
            ' Footer lines are centered. The combined pie text always takes one row, even when
            ' empty, while the two codes add a row only when non-empty.
            Ln = e.PageSettings.PrintableArea.Width / 2
            StrTextoCliente = Tildes(TextoPie & TextoPieFactura)
            Clm += IncY
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)

            StrTextoCliente = Tildes(CODIGO_RES)
            If StrTextoCliente.Length > 0 Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)

            End If

            StrTextoCliente = Tildes(CODIGO_POS)
            If StrTextoCliente.Length > 0 Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)

            End If

            ' NOTASEBRA is wrapped by CNLI and drawn in one DrawString call, which renders its
            ' line breaks itself. Clm is then moved down once per piece from Split, so the next
            ' row starts below the last wrapped line.
            StrSubtituloCliente = CNLI(ColumnasPorLinea, NOTASEBRA)
            StrTextoCliente = Tildes(StrSubtituloCliente)
            If StrTextoCliente.Length > 0 Then
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm, modeloImpresora)

                Dim StrArray() As String = StrSubtituloCliente.Split(vbCrLf)
                For Each Linea In StrArray
                    Clm += IncY
                Next
            End If
            StrTextoCliente = ""
            Ln = 0

            ' The reference code for cod_factura is read from its own query. When present, it is
            ' framed by a separator row above and two separator rows below.
            Dim SQLReferencia As String = Alvatec.Genesis.Funciones.CodigoPrograma(50975) & cod_factura
            Dim dr_datalle As DataTableReader
            dr_datalle = Conexion.ConsultaBD_DataTableReader(SQLReferencia)
            Dim codigoRef As String
            If (dr_datalle.Read) Then
                codigoRef = IIf(IsDBNull(dr_datalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(37651))), "", dr_datalle.Item(Alvatec.Genesis.Funciones.CodigoPrograma(37651)))
                If codigoRef.Length > 0 Then
                    StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(12931)
                    Ln = 0
                    Clm += IncY
                    e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

                    ' Codes longer than a line are cut into ColumnasPorLinea-sized chunks with
                    ' Mid, which is 1-based. For example, 90 characters at 40 columns start at
                    ' positions 1, 41 and 81, giving rows of 40, 40 and 10.
                    If codigoRef.Length > ColumnasPorLinea Then
                        Dim Posicion = 1
                        Do While Posicion <= codigoRef.Length
                            StrTextoCliente = Mid(codigoRef, Posicion, ColumnasPorLinea)
                            Ln = 0
                            Clm += IncY
                            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

                            Posicion += ColumnasPorLinea
                        Loop
                    Else
                        StrTextoCliente = codigoRef
                        Ln = 0
                        Clm += IncY
                        e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
                    End If
                    StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(12931)
                    Clm += IncY
                    Ln = 0
                    e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
                    Clm += IncY
                    Ln = 0
                    e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)

                End If
            End If

        End If

        ' The data-protection notice is drawn centered in a 6-point font and wrapped at
        ' ColumnasPorLinea + 10 columns, wider than the body text. As with NOTASEBRA, Clm is
        ' advanced once per wrapped line after the single draw call.
        If MostarTextoProteccionDatos() Then
            Dim TamFont6 As New Font(TipoLetra, 6)
            Dim protecDatos As String
            protecDatos = ObtenerTextoProteccionDatos()
            StrSubtituloCliente = CNLI(ColumnasPorLinea + 10, protecDatos)
            StrTextoCliente = Tildes(StrSubtituloCliente)
            If StrTextoCliente.Length > 0 Then
                Ln = e.PageSettings.PrintableArea.Width / 2
                Clm += IncY
                e.Graphics.DrawString(StrTextoCliente, TamFont6, Brushes.Black, Ln, Clm, modeloImpresora)

                Dim StrArray() As String = StrSubtituloCliente.Split(vbCrLf)
                For Each Linea In StrArray
                    Clm += IncY
                Next
            End If
            TamFont6.Dispose()
        End If

        'CODIGO QR
        If MostrarCodQR(Conexion) Then

            Dim codigoQr As String = ObtenerUrlQR(Conexion)
            If codigoQr.Length > 0 Then

                ' Opaque white background and opaque black modules, built from ARGB values and
                ' converted back to Color for the encoder. The text is encoded as UTF-8 bytes.
                Dim backColor = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim foreColor = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()
                Dim CodigoBarraQr As New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
                CodigoBarraQr.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                CodigoBarraQr.QRCodeScale = Integer.Parse(4)
                CodigoBarraQr.QRCodeVersion = 0
                CodigoBarraQr.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(backColor)
                CodigoBarraQr.QRCodeForegroundColor = System.Drawing.Color.FromArgb(foreColor)
                ' Any exception while encoding or drawing the QR is caught and ignored, so the
                ' rest of the page still prints without the image. The image is placed at a fixed
                ' x of 75.
                Try
                    Dim img_qr As Image = CodigoBarraQr.Encode(codigoQr, System.Text.Encoding.UTF8)
                    Ln = e.PageSettings.PrintableArea.Width / 2

                    Clm = Clm + 30
                    e.Graphics.DrawImage(img_qr, 75, Clm)
                    ' Twelve rows (the fourth with different text) move Clm past the QR image. The
                    ' image height is not measured; the space is these fixed steps.
                    For ii = 1 To 12
                        If ii = 4 Then
                            StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(51127)
                        Else
                            StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(49211)
                        End If
                        Clm = Clm + IncY
                        e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
                    Next
                    img_qr.Dispose()
                Catch ex As Exception

                End Try

            End If
        End If

        If ObtenerFirmaDigital() Then

            ' Loads a font file from the application folder and uses its first family at size 35
            ' to draw keyImage, framed on both sides by the same fixed text. keyImage is a class
            ' field set from ConsultarFolioImage for this document. Six rows follow, with the last
            ' one differing.
            Dim pfc As New System.Drawing.Text.PrivateFontCollection()
            pfc.AddFontFile(Application.StartupPath + Alvatec.Genesis.Funciones.CodigoPrograma(51657))
            Dim ff As FontFamily = pfc.Families(0)
            Dim FontReg35 As New Font(ff, 35)
            Dim modeloImpr As StringFormat = New StringFormat()
            modeloImpr.Alignment = StringAlignment.Center
            Ln = e.PageSettings.PrintableArea.Width / 2
            Clm = Clm + 30
            keyImage = ConsultarFolioImage(cod_factura)
            e.Graphics.DrawString(Alvatec.Genesis.Funciones.CodigoPrograma(51692) + keyImage + Alvatec.Genesis.Funciones.CodigoPrograma(51692), FontReg35, Brushes.Black, Ln, Clm, modeloImpr)

            For ii = 1 To 6
                If ii = 6 Then
                    StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(51127)
                Else
                    StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(49211)
                End If
                Clm = Clm + IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
            Next
            FontReg35.Dispose()
            modeloImpr.Dispose()
            pfc.Dispose()

        End If

        ' Adds hojas_blanco rows from the configuration, with a different text on the last one. A
        ' value of 0 adds nothing.
        TotalHojas = hojas_blanco
        For I = 1 To TotalHojas
            Clm = Clm + IncY
            If I = TotalHojas Then
                StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(51127)
            Else
                StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(49211)
            End If
            Ln = 0
            e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
        Next
        ' When cod_Imprimir is non-empty, eight more rows follow, the sixth with a different text.
        If cod_Imprimir.Length > 0 Then
            For i = 1 To 8
                If i = 6 Then
                    StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(51127)
                Else
                    StrTextoCliente = Alvatec.Genesis.Funciones.CodigoPrograma(49211)
                End If
                Clm = Clm + IncY
                e.Graphics.DrawString(StrTextoCliente, FontDat, Brushes.Black, Ln, Clm)
            Next

        End If
        ' The four fonts and the StringFormat are created on every call, so they are released here
        ' once the page is drawn.
        FontReg.Dispose()
        FontDat.Dispose()
        FontRegB.Dispose()
        FontDatB.Dispose()
        modeloImpresora.Dispose()
    End Sub

End Class
