' Draws a one-page discount voucher onto the PrintPageEventArgs graphics. The page holds a
' centered header from company records, the voucher amount framed by dash lines, the voucher
' number, and then either the closing remarks or an abbreviated pharmacy name wrapped to a
' character width. Optional validity and minimum-purchase lines follow, then a barcode in a
' private font and trailing blank lines. The handler reads class-level state such as descuentoPD,
' NumVentaPD, fechaHastaPD, minproximacomraPD, SecuenciaCortePD and numCaracteresPD. Every printed
' line moves the shared y cursor down by saltoLinea.
Imports System.Drawing.Printing

Partial Public Class Imprimir

    ''' <summary>
    ''' Page handler for the voucher. HasMorePages is never set, so each print job produces this
    ''' single page; x and y are the drawing cursor in page units, starting near the top-left
    ''' corner.
    ''' </summary>
    Private Sub pd_PrintValeDescuentoPD(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim x As Single = 29
        Dim y As Single = 40
        Dim tipoLetra As String = ConexionBD.ConexionBD.tipoLetraIMPRESOR
        Dim tamLetraTitulo As Single = 8
        Dim tamLetraCuerpo As Single = 7

        ' The helper results replace the initial defaults. The title size is divided by 1.3, so a
        ' configured 13 becomes 10; the body size is kept as configured.
        tipoLetra = obtenerTipoLetra()
        tamLetraTitulo = Convert.ToSingle(obtenerTamLetraTitulo())
        tamLetraTitulo = tamLetraTitulo / 1.3F
        tamLetraTitulo = Convert.ToSingle(tamLetraTitulo)
        tamLetraCuerpo = Convert.ToSingle(obtenerTamLetraCuerpo())
        tamLetraCuerpo = tamLetraCuerpo / 1
        tamLetraCuerpo = Convert.ToSingle(tamLetraCuerpo)

        ' fontTitulo is built from the body size and font from the title size; almost every body
        ' line below uses fontTitulo, and the first header line uses the bold title-size font.
        Dim font As New Font(tipoLetra, tamLetraTitulo)
        Dim fontTitulo As New Font(tipoLetra, tamLetraCuerpo)
        Dim fontusuTitulo As New Font(tipoLetra, tamLetraTitulo, FontStyle.Bold)
        Dim fontusu As New Font(tipoLetra, tamLetraCuerpo, FontStyle.Bold)
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        Dim saltoLinea As Integer = 15
        If (tamLetraCuerpo <= 5) = True Then
            saltoLinea = 15
        ElseIf tamLetraCuerpo > 5 And (tamLetraCuerpo <= 7) = True Then
            saltoLinea = 16
        ElseIf tamLetraCuerpo > 7 And (tamLetraCuerpo <= 9) = True Then
            saltoLinea = 17
        ElseIf tamLetraCuerpo > 9 Then
            saltoLinea = 18
        End If
        ' Shrinks the wrapping width used later by Mid and CortarTextoLargo: by 1 for a custom
        ' font, by 3 for the default printer font. The change persists in the field across calls.
        If tipoLetra <> ConexionBD.ConexionBD.tipoLetraIMPRESOR Then numCaracteresPD -= 1 Else numCaracteresPD -= 3
        Dim nomPrinter As String = ""
        Dim texto As String = ""
        ' Only the first matching row is read, taking the company code from a company linked
        ' through branch and user to a supervisor whose description contains VENTA; a NULL code
        ' yields an empty string.
        Dim emprTBL As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT e.Codigo_Empresa, e.Impresor FROM TBLSuperVisores sup INNER JOIN TBLUSUARIOSSigasi usu ON sup.SupItemsId = usu.SupItemsId INNER JOIN TBLSUCURSALES su ON usu.SucId = su.SucId INNER JOIN TBLEMPRESAS e ON su.EmpId = e.EmpId WHERE (((sup.SupDescripcion) Like '%VENTA%'))")
        If emprTBL.Read = True Then nomPrinter = IIf(IsDBNull(emprTBL("Codigo_Empresa")) = True, "", emprTBL("Codigo_Empresa"))
        emprTBL.Close()
        ' Only the first row of TBLEMPRESAS drives the header; with no row, the header is skipped
        ' and printing starts from the dash lines at the initial y.
        emprTBL = _database.ConsultaBD_DataTableReader("SELECT Caracteres_Pagina,Qr_Farmacia,Tipo_VistaPrevia,Nombre_Farmacia,Eslogan,Nombre_Razon_Social,Ciudad,Dirección,Telefonos,Email FROM TBLEMPRESAS")
        If emprTBL.Read = True Then
            Dim qr_Farmacia As Boolean = emprTBL("Qr_Farmacia")
            ' With the centered StringFormat, x at half the printable width centers every header
            ' line on the page.
            x = e.PageSettings.PrintableArea.Width / 2
            ' Each field passes through AddTextoOnOffNuevo, and a NULL field becomes an empty
            ' string. When the result is empty, the line is neither drawn nor given vertical
            ' space, so absent fields leave no gaps.
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Caracteres_Pagina")) = True, "", emprTBL("Caracteres_Pagina")))
            If texto <> "" Then
                ' The first two header lines are spaced by the title size plus 5 and plus 6, and
                ' later lines by saltoLinea.
                y = y + (tamLetraTitulo + 5.0)
                e.Graphics.DrawString(texto, fontusuTitulo, Brushes.Black, x, y, sf)
            End If
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Nombre_Farmacia")) = True, "", emprTBL("Nombre_Farmacia")))
            If texto <> "" Then
                y = y + (tamLetraTitulo + 6.0)
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Eslogan")) = True, "", emprTBL("Eslogan")))
            If texto <> "" Then
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Nombre_Razon_Social")) = True, "", emprTBL("Nombre_Razon_Social")))
            If texto <> "" Then
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Ciudad")) = True, "", emprTBL("Ciudad")))
            If texto <> "" Then
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Dirección")) = True, "", emprTBL("Dirección")))
            If texto <> "" Then
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Telefonos")) = True, "", emprTBL("Telefonos")))
            If texto <> "" Then
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
            texto = AddTextoOnOffNuevo(IIf(IsDBNull(emprTBL("Email")) = True, "", emprTBL("Email")))
            If texto <> "" Then
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If

        End If
        emprTBL.Close()
        texto = "--------------------------------------"
        y = y + saltoLinea
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        texto = AddTextoOnOffNuevo("            * V A L E  *              ")
        y = y + saltoLinea
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        Dim dashLineas As String = "--------------------------------------"
        texto = AddTextoOnOffNuevo(dashLineas)
        y = y + saltoLinea
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        texto = AddTextoOnOffNuevo("--------------------------------------")
        y = y + saltoLinea
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        ' The amount is centered within 37 characters, one less than the 38-character dash line,
        ' so it sits inside the dash frame.
        Dim montoVale As String = descuentoPD
        montoVale = TextoCentro(montoVale, dashLineas.Length - 1)
        ' y advances only once here, so the dash line and the centered amount are drawn at the
        ' same position and overlap into one framed row.
        y = y + saltoLinea
        texto = AddTextoOnOffNuevo("--------------------------------------")
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        texto = AddTextoOnOffNuevo(montoVale)
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        texto = AddTextoOnOffNuevo("--------------------------------------")
        y = y + saltoLinea
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        texto = AddTextoOnOffNuevo(dashLineas)
        y = y + saltoLinea
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        texto = AddTextoOnOffNuevo("--> Número de Vale: " & NumVentaPD)
        y = y + saltoLinea
        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        ' When there are no closing remarks, the abbreviated pharmacy name is printed instead,
        ' wrapped to numCaracteresPD characters per line; an empty name prints as SIN LETRA.
        Dim ObsFinales As String = ObtenerObsFinalesValeDescuento()
        If ObsFinales.Length = 0 Then
            Dim nomFarma As String = ""
            Dim farmacia As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT NomFarmAbreviado FROM TBLTantoXVale")
            If farmacia.Read = True Then nomFarma = farmacia("NomFarmAbreviado")
            farmacia.Close()
            ' LC is a 1-based start index for Mid. With a 25-character name and a width of 10,
            ' lines print characters 1-10 and then 11-20, and the last 5 characters print as the
            ' tail; LC becomes 26 and the loop ends.
            Dim LC As Integer = 1
            If nomFarma = "" = True Then nomFarma = "SIN LETRA"
            If nomFarma.Length > numCaracteresPD Then
                texto = Mid(nomFarma, LC, numCaracteresPD)
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
                LC = numCaracteresPD + 1
                While LC <= nomFarma.Length
                    If nomFarma.Substring(LC - 1).Length > numCaracteresPD Then
                        texto = Mid(nomFarma, LC, numCaracteresPD)
                        y = y + saltoLinea
                        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
                        LC = LC + numCaracteresPD
                    Else
                        texto = nomFarma.Substring(LC - 1)
                        y = y + saltoLinea
                        e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
                        LC = nomFarma.Length + 1
                    End If
                End While
            Else
                texto = nomFarma
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
        Else
            ' The remarks are cut to the line width and drawn with a single DrawString. y then
            ' advances once per carriage-return-separated segment, so the next text clears the
            ' whole block.
            Dim obscortatextolargo As String = CortarTextoLargo(numCaracteresPD, ObsFinales)
            texto = AddTextoOnOffNuevo(obscortatextolargo)
            If texto.Length > 0 Then
                ' x moves to a fifth of the width and stays there, so the date, minimum-purchase
                ' and separator lines that follow are centered on this new x rather than on the
                ' page center.
                x = e.PageSettings.PrintableArea.Width / 5
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
                For Each linea As String In obscortatextolargo.Split(vbCr)
                    y = y + saltoLinea
                Next
            End If
        End If

        texto = texto & "VALIDO ESTE VALE MONTOS "
        ' The validity block prints only when an end date is set, and the print date comes from
        ' the local clock in short date format.
        If fechaHastaPD.Length > 0 = True Then
            texto = "HASTA LA FECHA :"
            y = y + saltoLinea
            e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            texto = "FECHA DE IMPRESION DE VALE: " & DateTime.Now.ToShortDateString & " FECHA HASTA: " & fechaHastaPD & " * "
            y = y + saltoLinea
            e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
        End If
        If minproximacomraPD.Length > 0 = True Then
            ' Printed only when the value is a positive number; a non-numeric string makes CDbl
            ' throw.
            If CDbl(minproximacomraPD) > 0 = True Then
                texto = "SI LLEVA EL MINIMO PARA LA CANJEADO OBTENDRA UN DESCUENTO DE"
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
                texto = String.Concat("* EN SU EN COMPRA DE ITEMS CANJEADO * ", minproximacomraPD, "--------------------------------------", nomMoneda)
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
                texto = "--------------------------------------"
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y, sf)
            End If
        End If

        ' The barcode font is loaded from the fonts folder under the startup path on every page,
        ' and the first family in the collection is used at the module's configured size.
        Dim pfc As New System.Drawing.Text.PrivateFontCollection()
        pfc.AddFontFile(Application.StartupPath & "\fonts\PFBarCodeIndu128.ttf")
        Dim pff As FontFamily = pfc.Families(0)
        Dim CodBarFont As New Drawing.Font(pff, ModuloImpresionVentas.tamLetraCodBarSalida)
        Dim serieDrawFormat As New StringFormat
        serieDrawFormat.Alignment = StringAlignment.Center
        ' The barcode is centered on a third of the printable width, 5 units below the last text
        ' line, with the padded number wrapped in asterisks.
        x = e.PageSettings.PrintableArea.Width / 3
        y += 5
        codigoBarras = AñadirCerosAcodBarras(NumVentaPD)
        e.Graphics.DrawString(String.Concat("*", codigoBarras, "*"), CodBarFont, Brushes.Black, x, y, serieDrawFormat)
        ' These three lines, a dot and then two spaces, are drawn without the centering format, so
        ' they start at x.
        For i As Integer = 1 To 3
            If i = 1 Then
                texto = "."
            Else
                texto = " "
            End If
            y = y + saltoLinea
            e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y)
        Next
        Dim NumLineasVacias As Integer = ObtenerNumLineasEnBlanco()
        ' The loop runs from 0 to the count inclusive, so a configured 3 adds 4 blank lines.
        For i As Integer = 0 To NumLineasVacias
            texto = " "
            y = y + saltoLinea
            e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y)
        Next
        ' When a cut sequence is set, four more lines (a dot and three spaces) extend the page.
        If SecuenciaCortePD.Length > 0 Then
            For i As Integer = 1 To 4
                If i = 1 Then
                    texto = "."
                Else
                    texto = " "
                End If
                y = y + saltoLinea
                e.Graphics.DrawString(texto, fontTitulo, Brushes.Black, x, y)
            Next
        End If
        ' All fonts, formats and the font collection created in this handler are disposed before
        ' it returns.
        CodBarFont.Dispose()
        serieDrawFormat.Dispose()
        pfc.Dispose()
        sf.Dispose()
        font.Dispose()
        fontTitulo.Dispose()
        fontusuTitulo.Dispose()
        fontusu.Dispose()
    End Sub

End Class
