' Draws a gift card slip on a print page. It reads the store name and the electronic-invoicing
' header row from the database, then draws the header block, the card amount and sale number,
' closing remarks, an optional validity line, a barcode and trailing blank lines. A single running
' coordinate, altoTexto, holds the vertical position, and each drawn line advances it (mostly by
' heightLine), so the order of the DrawString calls is the layout. The handler also changes the
' shared field numCaracteresPD, which later sets the wrap width for custom closing remarks.
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports FacturacionElectronicaPV

Partial Public Class Imprimir

#Region " Tipos de letras y tamanios guardados en config.ini "

#Region "Variables privadas"

#End Region

#End Region

#Region " Impresión a través de PrintDocument "

#Region "Impresión Tarjetas regalo"

    ''' <summary>
    ''' PrintPage handler that draws the whole slip on one page; e.HasMorePages is never set, so
    ''' printing stops after this page.
    ''' </summary>
    Private Sub pd_PrintTarjetatRegaloPD(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim anchoTexto As Single = 30.0
        Dim altoTexto As Single = 30.0
        Dim tipoLetra As String = "Arial"
        Dim tamanioLetraTitulo As Single = 8.0
        Dim tamanioLetraCuerpo As Single = 8.0
        tipoLetra = obtenerTipoLetra()
        tamanioLetraTitulo = obtenerTamLetraTitulo()
        ' The configured sizes are divided by 25.4 before the fonts are built, so a configured 254
        ' gives a 10.0 point font and 203.2 gives 8.0.
        tamanioLetraTitulo = tamanioLetraTitulo / 25.4F
        tamanioLetraTitulo = Convert.ToSingle(tamanioLetraTitulo)
        tamanioLetraCuerpo = obtenerTamLetraCuerpo()
        tamanioLetraCuerpo = tamanioLetraCuerpo / 25.4F
        tamanioLetraCuerpo = Convert.ToSingle(tamanioLetraCuerpo)

        Dim fuenteTitulo As New Font(tipoLetra, tamanioLetraTitulo)
        Dim fuenteCuerpo As New Font(tipoLetra, tamanioLetraCuerpo)
        Dim fuenteTituloNegr As New Font(tipoLetra, tamanioLetraTitulo, FontStyle.Bold)
        Dim fuenteCuerpoNegr As New Font(tipoLetra, tamanioLetraCuerpo, FontStyle.Bold)
        Dim format As New StringFormat()
        format.Alignment = StringAlignment.Near
        Dim heightLine As Integer = 5

        ' Line spacing comes from the converted body size, not the configured value: a configured
        ' 300 becomes about 11.8 and gives heightLine 5, while anything up to 10.0 gives 4.
        If tamanioLetraCuerpo <= 10 Then
            heightLine = 4
        ElseIf (tamanioLetraCuerpo > 10 And tamanioLetraCuerpo <= 14) Then
            heightLine = 5
        ElseIf (tamanioLetraCuerpo > 14 And tamanioLetraCuerpo <= 20) Then
            heightLine = 8
        ElseIf (tamanioLetraCuerpo > 20) Then
            heightLine = 13
        End If

        ' The field itself is reduced, by 2 for non-Arial fonts and 4 for Arial, so the reduction
        ' carries over to every later page this instance prints.
        If tipoLetra <> "Arial" Then
            numCaracteresPD = numCaracteresPD - 2
        Else
            numCaracteresPD = numCaracteresPD - 4
        End If

        Dim sNombreTienda As String = ""

        Dim text As String = ""
        Dim drr As DataTableReader
        ' Only the first row is used, and the column is read back by the same name that was put
        ' into the query; a DBNull value leaves the store name empty.
        drr = Me._database.ConsultaBD_DataTableReader("SELECT ." + variableNombreTienda)
        If drr.Read Then
            sNombreTienda = IIf(IsDBNull(drr.Item(variableNombreTienda)), "", drr.Item(variableNombreTienda))
        End If
        drr.Close()

        ' The header block is drawn only when the row with id 1 exists; otherwise the slip starts
        ' directly with the card section at the initial y of 30.
        drr = Me._database.ConsultaBD_DataTableReader("SELECT * FROM " + tablaFacturacionElectronica + " WHERE " + iIdFacturacionElectronica + " = 1")
        If drr.Read Then
            Dim usar_regfiscal As Boolean = drr("usar_regfiscal")

            'Añadimos el parámetro Inicio comprobante
            anchoTexto = e.PageSettings.PrintableArea.Width / 2
            ' With Near alignment and x at half the printable width, each header line starts at
            ' the middle of the page. Any field that AddTextoOnOffNuevo turns into "" is skipped
            ' without advancing y.
            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sInicioComprobante)), "", drr.Item(sInicioComprobante)))
            If text <> "" Then
                ' The first header line drops by the title size plus 10, so with an 8.0 title y
                ' moves from 30 to 48.
                altoTexto = altoTexto + (tamanioLetraTitulo + 10.0)
                e.Graphics.DrawString(text, fuenteTituloNegr, Brushes.Black, anchoTexto, altoTexto, format)
            End If

            'Mostramos el nombre de la empresa.
            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sNombreEmpresa)), "", drr.Item(sNombreEmpresa)))
            If text <> "" Then
                ' The spacing is based on the title size even though the company name is drawn in
                ' the body font.
                altoTexto = altoTexto + (tamanioLetraTitulo + 2.0)
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
            End If

            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sDireccion)), "", drr.Item(sDireccion)))
            If text <> "" Then
                altoTexto = altoTexto + heightLine
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
            End If

            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sRfc)), "", drr.Item(sRfc)))
            If text <> "" Then
                altoTexto = altoTexto + heightLine
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
            End If

            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sRegimenFiscal)), "", drr.Item(sRegimenFiscal)))
            If text <> "" Then
                altoTexto = altoTexto + heightLine
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
            End If

            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sTelefono)), "", drr.Item(sTelefono)))
            If text <> "" Then
                altoTexto = altoTexto + heightLine
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
            End If

            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sCorreo)), "", drr.Item(sCorreo)))
            If text <> "" Then
                altoTexto = altoTexto + heightLine
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
            End If

            text = AddTextoOnOffNuevo(IIf(IsDBNull(drr.Item(sPaginaWeb)), "", drr.Item(sPaginaWeb)))
            If text <> "" Then
                altoTexto = altoTexto + heightLine
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
            End If

        End If

        ' The reader is closed whether or not a header row was found.
        drr.Close()

        text = text & vbCrLf

        Dim fImporte As Double = 0
        Dim fechaTarjeta As DateTime = New DateTime(2013, 1, 1)
        Dim dattr As DataTableReader
        ' If no card row matches the sale number, the amount stays 0 and the date stays at 1 Jan
        ' 2013, which is before the cutoff below, so no validity line prints.
        dattr = _database.ConsultaBD_DataTableReader("SELECT * FROM " & tablaTarjetasRegalo & " WHERE " & iNumVentaTR & " = " & NumVentaPD)
        If dattr.Read Then
            fImporte = dattr.Item(sImporteTR)
            fechaTarjeta = dattr.Item(sFechaTR)
        End If
        dattr.Close()
        text = AddTextoOnOffNuevo("----------------")

        altoTexto = altoTexto + heightLine

        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        Dim sTitulo As String = "Tarjeta de regalo"
        text = AddTextoOnOffNuevo(sTitulo)

        altoTexto = altoTexto + heightLine

        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        text = AddTextoOnOffNuevo("----------------")

        altoTexto = altoTexto + heightLine

        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        ' Uses numDecimales decimal places, so 25 with 2 decimals becomes "25.00", with separators
        ' taken from the current culture.
        Dim sCadena As String = FormatNumber(fImporte, numDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        sCadena = AddTextoOnOffNuevo(sCadena)

        ' y is advanced once here, and the separator and amount below share that line at different
        ' x positions: for a 300-unit width, the separator is at 150 and the amount at 120.
        altoTexto = altoTexto + heightLine

        text = AddTextoOnOffNuevo("----------------")
        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        text = AddTextoOnOffNuevo(sCadena)
        anchoTexto = e.PageSettings.PrintableArea.Width / 2.5F
        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        ' All following lines use this x, which is 187.5 for a 300-unit printable width.
        anchoTexto = e.PageSettings.PrintableArea.Width / 1.6F

        text = AddTextoOnOffNuevo("----------------")

        altoTexto = altoTexto + heightLine

        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        text = AddTextoOnOffNuevo(sTitulo)

        altoTexto = altoTexto + heightLine

        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        text = AddTextoOnOffNuevo("Num. venta: " & NumVentaPD)

        altoTexto = altoTexto + heightLine

        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        Dim sObsFinales As String = ObtenerObsFinalesTRegalo()

        ' When no closing remarks are configured, fixed default text is printed instead, one
        ' heightLine per DrawString even where the string contains line breaks.
        If sObsFinales.Length = 0 Then
            text = "Usted puede pedir que la factura sea" & _
                " a nombre de la persona a la que le regale" & _
                " este producto. (Bastaría con un screenshot)"

            altoTexto = altoTexto + heightLine

            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

            text = "Para obtener la factura deberá aportar"
            altoTexto = altoTexto + heightLine

            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

            text = ", todos los datos de la persona" & vbCrLf &
                     "que ha recibido el regalo. (nombre,apellidos,fecha" &
                     " nacimiento,DNI,domicilio)." & sNombreTienda & vbCrLf

            altoTexto = altoTexto + heightLine

            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

            text = "----------------"

            altoTexto = altoTexto + heightLine

            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

            text = "Texto de garantía"

            altoTexto = altoTexto + heightLine

            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
        Else
            ' Custom remarks are cut to numCaracteresPD, drawn as one block at x = width/7.2, and
            ' then y steps once per piece of the split, so three pieces move later lines down by
            ' three heightLines.
            Dim sObsFinalesCortadas As String = CortarTextoLargo(numCaracteresPD, sObsFinales)

            text = AddTextoOnOffNuevo(sObsFinalesCortadas)
            If text.Length > 0 Then
                anchoTexto = e.PageSettings.PrintableArea.Width / 7.2F
                altoTexto = altoTexto + heightLine

                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

                Dim split() As String
                split = sObsFinalesCortadas.Split(vbCrLf)
                For Each s As String In split
                    altoTexto = altoTexto + heightLine
                Next
            End If
        End If

        text = "----------------"

        altoTexto = altoTexto + heightLine

        e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)

        ' The validity line prints only when the card date is later than this cutoff.
        If fechaTarjeta > (New DateTime(2013, 5, 30)) Then
            text = "Válida hasta " & DateTime.Now.ToShortDateString() & " diciembre " & CStr(fechaTarjeta) & "."

            altoTexto = altoTexto + heightLine

            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto, format)
        End If

        ' The barcode font is loaded from fonts\3of9.ttf under the application folder, and its
        ' first family is used at size 26.
        Dim pfc As New System.Drawing.Text.PrivateFontCollection
        pfc.AddFontFile(Application.StartupPath & "\fonts\3of9.ttf")
        Dim fontFamilyCodBar As FontFamily = pfc.Families(0)
        Dim fuenteCodBar As New Font(fontFamilyCodBar, 26)

        Dim formatCod As New StringFormat()
        ' Far alignment makes x the right edge of the barcode text, so for a 300-unit width it
        ' ends at 250.
        formatCod.Alignment = StringAlignment.Far

        anchoTexto = e.PageSettings.PrintableArea.Width / 1.2F
        ' A fixed 7-unit gap separates the barcode from the line above.
        altoTexto += 7

        ' The value is kept in the codigoBarras field and drawn wrapped in asterisks, the start
        ' and stop marks of 3-of-9 barcodes.
        Me.codigoBarras = AñadirCerosAcodBarras(NumVentaPD)
        e.Graphics.DrawString("*" & Me.codigoBarras & "*", fuenteCodBar, Brushes.Black, anchoTexto, altoTexto, formatCod)

        ' Both branches draw the same single space, so this loop only moves y down by two
        ' heightLines.
        For a As Integer = 0 To 1 Step 1
            If a = 0 Then
                text = " "
            Else
                text = " "
            End If
            altoTexto = altoTexto + heightLine
            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto)
        Next

        Dim numBlancos As Integer
        numBlancos = ObtenerNumLineasEnBlanco()

        ' The loop runs numBlancos + 1 times: 3 gives four blank lines, 0 gives one, and a
        ' negative count gives none.
        For b As Integer = 0 To numBlancos Step 1
            If b = numBlancos Then
                text = " "
            Else
                text = " "
            End If
            altoTexto = altoTexto + heightLine
            e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto)
        Next

        ' When a cut sequence is set, seven more blank lines (c from 0 to 6) are added below the
        ' slip.
        If Me.SecuenciaCortePD.Length > 0 Then
            For c As Integer = 0 To 6 Step 1
                If c = 6 Then
                    text = " "
                Else
                    text = " "
                End If
                altoTexto = altoTexto + heightLine
                e.Graphics.DrawString(text, fuenteCuerpo, Brushes.Black, anchoTexto, altoTexto)
            Next
        End If

        ' The fonts and the private font collection created in this handler are released at the
        ' end of each page.
        fuenteTitulo.Dispose()
        fuenteCuerpo.Dispose()
        fuenteTituloNegr.Dispose()
        fuenteCuerpoNegr.Dispose()
        fuenteCodBar.Dispose()
        pfc.Dispose()
    End Sub

#End Region

#End Region


End Class
