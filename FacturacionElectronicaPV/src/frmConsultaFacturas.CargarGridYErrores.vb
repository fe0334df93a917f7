' Loads invoices from the Facturas table into grid_Facturas for the chosen date range and optional
' company name, and handles clicks on the grid's rows. A click on the A_Factura column either
' opens a resend dialog for an existing XML in FacturasTicketBai (printer types "SERIE" and
' "SerieCorte"), or deletes the XML and PDF in PAPEL, marks the header for resend and runs one of
' three send routines picked from tipo_programa. A click on any other column copies the row's
' RESPUESTA text to the clipboard, appending a CRC8 check when the text ends in a semicolon. The
' verTB flag is shared by the click handler and the error helper: it selects the ID_Oculta column
' and the "_ticket_bai" file suffix. The error helpers read a motivoerror code from a saved XML
' and turn it into a Spanish description.
Imports System.Net.Mail
Imports System.Xml
Imports ComprobacionQR

Partial Public Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the text of the last query; cargar_grid rebuilds it from scratch on every call.
    ''' </summary>
    Dim sql As String
    ''' <summary>
    ''' When True, rows are identified by ID_Oculta and file names get the "_ticket_bai" suffix;
    ''' when False, ID_Factura and plain names are used.
    ''' </summary>
    Dim verTB As Boolean
    Friend ruta_carga_archivos As String
    ''' <summary>
    ''' An empty value means no company filter. It must not be Nothing, because cargar_grid reads
    ''' its Length.
    ''' </summary>
    Dim RazonSocial As String
    ''' <summary>
    ''' "SERIE" and "SerieCorte" select the resend-dialog path, any other non-empty value selects
    ''' the paper path, and an empty value makes A_Factura clicks do nothing.
    ''' </summary>
    Dim tipo_impresora As String
    ''' <summary>
    ''' Receives the Num cell of the row whose response was last copied.
    ''' </summary>
    Dim g_TBAI As String

    ''' <summary>
    ''' Appends one grid row per matching invoice after any rows already present, then fixes the
    ''' column order and the header alignment.
    ''' </summary>
    Private Sub cargar_grid()
        ' Dates are written as yyyy-MM-dd inside # delimiters, and BETWEEN includes both ends of
        ' the range.
        sql = "SELECT ID_Factura,Año,Serie, Serie_Guion,Num, FECHA, HORA, [Importe base], [Importe Impuesto], " +
              "[Importe Recargo],[IMPORTE TOTAL], [ANULADA], [Nombre Empleado] from Facturas where FECHA between #" & Format(dpDesde.Value, "yyyy-MM-dd") & "# And #" & Format(dpHasta.Value, "yyyy-MM-dd") & "#"
        If RazonSocial.Length > 0 Then
            ' Doubling single quotes keeps a company name that contains an apostrophe from ending
            ' the SQL string early.
            sql += " and RAZON_SOCIAL='" & RazonSocial.Replace("'", "''") & "'"
        End If
        sql += " order by Fecha ASC "

        Dim datos As DataTableReader
        datos = bd.ConsultaBD_DataTableReader(sql)
        While datos.Read()
            Dim posicion_row As Integer
            posicion_row = grid_Facturas.Rows.Add()

            grid_Facturas.Rows(posicion_row).Cells("ID_Factura").Value = datos("ID_Factura")
            ' The same id goes into both columns, and the click handler reads one or the other
            ' depending on verTB.
            grid_Facturas.Rows(posicion_row).Cells("ID_Oculta").Value = datos("ID_Factura")
            grid_Facturas.Rows(posicion_row).Cells("Serie").Value = IIf(IsDBNull(datos("Serie")), "", datos("Serie"))
            grid_Facturas.Rows(posicion_row).Cells("Serie_Guion").Value = IIf(IsDBNull(datos("Serie_Guion")), "", datos("Serie_Guion"))
            grid_Facturas.Rows(posicion_row).Cells("Num").Value = IIf(IsDBNull(datos("Num")), "", datos("Num"))

            Dim anulada As String
            ' Any text containing "anulada" in any case becomes "ANULADA"; other non-empty text is
            ' kept as it is but paints the row LightSalmon; an empty or null value leaves the row
            ' unmarked.
            anulada = IIf(IsDBNull(datos("Anulada")), "", datos("Anulada"))
            If anulada.Length > 0 Then
                If anulada.ToLower.Contains("anulada") Then
                    anulada = "ANULADA"
                Else
                    grid_Facturas.Rows(posicion_row).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If
            grid_Facturas.Rows(posicion_row).Cells("Anulada").Value = anulada

            grid_Facturas.Rows(posicion_row).Cells("Nombre Empleado").Value = IIf(IsDBNull(datos("Nombre Empleado")), "", datos("Nombre Empleado"))

            ' A null base or tax amount shows as an empty string, while a null total or surcharge
            ' shows as 0.
            grid_Facturas.Rows(posicion_row).Cells("Importe base").Value = IIf(IsDBNull(datos("Importe base")), "", datos("Importe base"))

            grid_Facturas.Rows(posicion_row).Cells("Importe Impuesto").Value = IIf(IsDBNull(datos("Importe Impuesto")), "", datos("Importe Impuesto"))

            grid_Facturas.Rows(posicion_row).Cells("IMPORTE TOTAL").Value = IIf(IsDBNull(datos("IMPORTE TOTAL")), 0, datos("IMPORTE TOTAL"))
            grid_Facturas.Rows(posicion_row).Cells("Importe Recargo").Value = IIf(IsDBNull(datos("Importe Recargo")), 0, datos("Importe Recargo"))
            ' Every loaded row gets "NO", and this value is later passed to the resend dialog and
            ' to the send routines.
            grid_Facturas.Rows(posicion_row).Cells("Letra").Value = "NO"

        End While
        datos.Close()
        order_columns()

        Dim impuestos As Double = 0
        Dim total As Double = 0

        ' Both labels are set from totals that stay at 0, so each load shows zero.
        lblTotal.Text = total
        lblTotalImpuestos.Text = impuestos

        For Each column As DataGridViewColumn In grid_Facturas.Columns
            ' Headers are centred for every column except Serie, Num, Anulada and Importe
            ' Impuesto, which keep their current alignment.
            If grid_Facturas.Columns("Serie").Index = column.Index Or
                    grid_Facturas.Columns("Num").Index = column.Index Or
                    grid_Facturas.Columns("Anulada").Index = column.Index Or
                    grid_Facturas.Columns("Importe Impuesto").Index = column.Index Then
            Else
                column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If

        Next

    End Sub

    ''' <summary>
    ''' Sets display positions 0 to 10. Each named column must exist in the grid, otherwise the
    ''' lookup yields Nothing and the assignment throws.
    ''' </summary>
    Private Sub order_columns()
        grid_Facturas.Columns("ID_Factura").DisplayIndex = 0
        grid_Facturas.Columns("ID_Oculta").DisplayIndex = 1
        grid_Facturas.Columns("Serie").DisplayIndex = 2
        grid_Facturas.Columns("Nombre Empleado").DisplayIndex = 3
        grid_Facturas.Columns("Serie_Guion").DisplayIndex = 4
        grid_Facturas.Columns("Num").DisplayIndex = 5
        grid_Facturas.Columns("Anulada").DisplayIndex = 6
        grid_Facturas.Columns("Importe base").DisplayIndex = 7
        grid_Facturas.Columns("Impuestos").DisplayIndex = 8
        grid_Facturas.Columns("Importe Recargo").DisplayIndex = 9
        grid_Facturas.Columns("IMPORTE TOTAL").DisplayIndex = 10
    End Sub

#Region "Clic grid facturas"
    Private Sub grid_Facturas_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Facturas.CellClick
        ' The header row has RowIndex -1 and is ignored.
        If e.RowIndex > -1 Then
            Dim Letra As String = grid_Facturas.Rows(e.RowIndex).Cells("Letra").Value
            Dim ID As Long = -1
            If Not verTB Then
                ID = grid_Facturas.Rows(e.RowIndex).Cells("ID_Factura").Value
            Else
                ID = grid_Facturas.Rows(e.RowIndex).Cells("ID_Oculta").Value
            End If

            ' Clicks in A_Factura regenerate or resend the document; clicks in any other column go
            ' to the response-copy branch.
            If e.ColumnIndex = grid_Facturas.Columns("A_Factura").Index Then
                'COMPROBAR EL XML Y EL PDF
                If tipo_impresora.Length > 0 Then
                    If tipo_impresora = "SERIE" Or tipo_impresora = "SerieCorte" Then

                        Dim rutaXML As String = Application.StartupPath + "\FacturasTicketBai\" & ID & ".xml"

                        If verTB Then
                            rutaXML = Application.StartupPath + "\FacturasTicketBai\" & ID & "_ticket_bai.xml"
                        End If

                        ' The dialog opens only if the XML already exists, at origin 0,0 with a
                        ' fixed size of 645x384. If it returns OK, the ticket or invoice button
                        ' handler that matches verTB runs again.
                        If (System.IO.File.Exists(rutaXML) = True) Then
                            Dim point1 As Drawing.Point
                            point1 = New Drawing.Point(0, 0)
                            Dim LineFileSize As Size
                            LineFileSize = New Size(645, 384)

                            Dim frm As New frmReenvioTB(bd, point1, LineFileSize, ID, Letra, verTB)

                            If frm.ShowDialog() = DialogResult.OK Then
                                If verTB Then
                                    btnTicket_Click(btnTicket, Nothing)
                                Else
                                    btnFactura_Click(btnFactura, Nothing)
                                End If
                            End If
                        Else
                            MsgBox("No se ha podido generar el fichero XML. Consulte con QUAVONOR", vbInformation, "Sin Documento")
                        End If

                    Else
                        ' Paper path: any existing XML and PDF for this id are deleted before the
                        ' send routine produces them again.
                        Dim rutaXML As String = Application.StartupPath & "\PAPEL\" & ID & ".xml"
                        If verTB Then
                            rutaXML = Application.StartupPath & "\PAPEL\" & ID & "_ticket_bai.xml"
                        End If

                        If (System.IO.File.Exists(rutaXML) = True) Then
                            System.IO.File.Delete(rutaXML)
                        End If

                        Dim rutaPDF As String = Application.StartupPath & "\PAPEL\" & ID & ".pdf"
                        If verTB Then
                            rutaPDF = Application.StartupPath & "\PAPEL\" & ID & "_ticket_bai.pdf"
                        End If

                        If (System.IO.File.Exists(rutaPDF) = True) Then
                            System.IO.File.Delete(rutaPDF)
                        End If

                        ' Flags the header row whose N_Factura equals the id, with TIPO_REENVIO 1
                        ' for invoices and 2 for tickets (verTB True).
                        Dim mi_select_envio As String = "UPDATE FACTURAS_CABECERA SET REENVIO=1 WHERE N_Factura=" & ID & " AND TIPO_REENVIO=" & IIf(Not verTB, 1, 2)

                        bd.Update_BD_Local("FACTURAS", "", "", False, mi_select_envio, False, "", "", "", -1L)

                        'PRIMERO HACER UN REENVIO DEL FICHERO ENVIO, PARA QUE ME GENERE LA FACTURA
                        If tipo_programa.ToLower.Contains("blanco") Or tipo_programa.ToLower.Contains("cytalor") Or tipo_programa.ToLower.Contains("norvenia") Then
                            EnvioAutomaticoTicketbai(ID, Letra, verTB)
                        ElseIf tipo_programa.ToLower.Contains("facturacion") Or tipo_programa.ToLower.Contains("brarito") Or tipo_programa.ToLower.Contains("briravia") Then
                            EnvioAutomaticoTicketbai_Facturacion(ID, Letra, verTB)
                        Else
                            EnvioAutomaticoTicketbai_tpv(ID, Letra, verTB)
                        End If

                        ' The same update is run again after the send routine returns, so the flag
                        ' is written both before and after the send.
                        bd.Update_BD_Local("FACTURAS", "", "", False, mi_select_envio, False, "", "", "", -1L)

                        ' Shown unconditionally once the send routine returns without an
                        ' exception.
                        MsgBox("Documento generado correctamente.", MsgBoxStyle.OkOnly)
                    End If
                End If
            Else
                'COPIAR RESPUESTA
                Dim respuesta As String = Convert.ToString(grid_Facturas.Rows(e.RowIndex).Cells("RESPUESTA").Value)
                ' An empty response leaves the clipboard and the panel unchanged.
                If respuesta.Length > 0 Then
                    g_TBAI = grid_Facturas.Rows(e.RowIndex).Cells("Num").Value
                    ' Only a response ending in ";" gets the CRC8 of the whole string appended.
                    ' For example, "X;" becomes "X;" followed by its checksum, and responses
                    ' without the trailing semicolon are copied unchanged.
                    If respuesta.Substring(respuesta.Length - 1) = ";" Then

                        Dim sCheck As String = CRC8.calculate(respuesta)
                        respuesta += sCheck

                    End If
                    My.Computer.Clipboard.SetText(respuesta)
                    Panel1.Visible = True
                    TextBox1.Text = respuesta
                    TextBox1.BackColor = Color.Yellow
                    ' The text box is placed 5 pixels right of Label6, and btnComprobar 5 pixels
                    ' right of the text box.
                    TextBox1.Left = Label6.Left + Label6.Width + 5
                    btnComprobar.Left = TextBox1.Left + TextBox1.Width + 5
                    TextBox1.Focus()

                End If
            End If

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds the file name from the id plus a suffix: tipo "A" adds "_ticket_bai", tipo "G" adds
    ''' "_DEV", and verTB adds "_ticket_bai" again. So id 15, tipo "A" with verTB True looks for
    ''' "15_ticket_bai_ticket_bai.xml". It returns "" when the folder, the file or the code is
    ''' missing.
    ''' </summary>
    Private Function ObtenerMotivoErrorPrimerFichero(idFActura As String, tipo As String) As String
        Dim respuesta As String = ""
        If System.IO.Directory.Exists(Application.StartupPath + "\FacturasTicketBai") Then
            Dim consulta As String = idFActura
            Select Case tipo
                Case "A"
                    consulta += "_ticket_bai"
                Case "G"
                    consulta += "_DEV"

            End Select
            If verTB Then
                consulta += "_ticket_bai"
            End If

            Dim archivo As String = Application.StartupPath & "\FacturasTicketBai\" & consulta & ".xml"
            If (System.IO.File.Exists(archivo) = True) Then
                Dim xmlDocument As New XmlDocument
                ' With no resolver, external DTDs and entities referenced by the file are not
                ' fetched during Load.
                xmlDocument.XmlResolver = Nothing
                xmlDocument.Load(archivo)

                ' Only the first element named exactly "motivoerror" is read. If there is none,
                ' the error code is taken as empty.
                Dim motivoError As String = If(xmlDocument.GetElementsByTagName("motivoerror")(0)?.InnerText, "")
                If motivoError.Length > 0 Then
                    ' A code that ObtenerDescripcionError does not know also yields "".
                    respuesta = ObtenerDescripcionError(motivoError)
                End If

            End If
        End If
        Return respuesta
    End Function


    ''' <summary>
    ''' Matches codes exactly, so case and prefix matter ("TBAI-" versus "TBKO-"), and any unlisted
    ''' code returns an empty string.
    ''' </summary>
    Public Function ObtenerDescripcionError(ByVal codError As String) As String
        Dim respuesta As String = ""
        Select Case codError
            Case "TBAI-3004"
                respuesta = "Check incorrecto temporalmente"
            Case "TBAI-3007"
                respuesta = "ID de factura repetido"
            Case "TBKO-3015"
                respuesta = "Formato incorrecto del campo Detalle de la Factura"
            Case "TBKO-3030"
                respuesta = "CIF no corresponde del Establecimiento"
            Case "TBKO-3020"
                respuesta = "El tipo de factura, campo TipoFactura proporcionado no es conocido"
            Case "TBKO-3013"
                respuesta = "Fecha de generación de la factura incorrecta. El formato de la fecha de expedición ha de ser (dd-MM-yyyy)"
            Case "TBKO-3006"
                respuesta = "Formato incorrecto del campo ID de la Factura."

        End Select
        Return respuesta
    End Function


End Class
