' Builds sale receipts for electronic invoicing and sends them to a Windows printer, a text
' printer or an on-screen preview. ImprimirVeriFactu chooses the path. With
' usarCustomLayoutPrinter set, it labels the document and calls ImprimirTextoVeriFactuPDNEW, which
' copies its arguments into the class fields and then calls ImprimirTextoVeriFactuPD.
' ImprimirTextoVeriFactuPD takes no arguments and reads the printer name from a field, so that
' field must be set before it is called. Otherwise the receipt is joined as tagged text from
' section builders. CrearDiseñoTicketPredefinido rebuilds the local table of tagged layout rows,
' and ObtenerModoImpresion reads the configured print mode, falling back to 3.
Imports System.Drawing.Printing
Imports BotonAyuda
Imports ComprobacionQR
Imports Newtonsoft.Json
Imports ComunicacionProsegur.Logs
Imports ComunicacionProsegur

Partial Public Class ImprimirVF_F
    ''' <summary>
    ''' Job values written by the mode-3 branch of ImprimirTextoVeriFactuPDNEW just before printing.
    ''' paramNumVenta is a String, so the integer sale number is converted to text when it is
    ''' assigned.
    ''' </summary>
    Dim paramNumVenta As String
    Dim paramImprimirPrinterName As String
    Dim paramNumCaracteres As Integer
    Dim paramFicticio As String
    Dim paramEntrega As String
    Dim paramCambio As String
    Dim paramImageQr As Image
    Dim paramSecuenciaCorte As String
    Dim paramImagenTicket As Image
    Dim paramConexionNet As ConexionNet
    ''' <summary>
    ''' Passed as the copies argument to every section builder called in this class.
    ''' </summary>
    Dim paramNumCopiasInt As Integer
    ''' <summary>
    ''' Chooses the custom-layout branch in ImprimirVeriFactu over the tagged-text branch.
    ''' </summary>
    Dim usarCustomLayoutPrinter As Boolean
    ''' <summary>
    ''' Source of the QR image for the custom layout; when it is Nothing, the layout receives no
    ''' image.
    ''' </summary>
    Dim PictureBox1 As PictureBox

    ''' <summary>
    ''' Writes the layout rows in order by tag number 0 to 16. Rows 0 to 4 come from the template
    ''' query, and the rest are fixed text and format markers.
    ''' </summary>
    Public Sub CrearDiseñoTicketPredefinido()
        ' Borramos los tickets existentes por si ya estan creados
        paramConexionNet.Delete_BD_Local(My.Resources.FE_Tickets, "", False, "")
        Dim ParamString2 As String
        ' ** Crear Diseño de todos los Tag que imprimimos. El final del Tag es Tag = TAG + fin_linea
        ' ** Cada linea una fila en la table Etiquetas_Tickets y un valor de TAG diferente
        Dim miDataTableReader As System.Data.DataTableReader = paramConexionNet.ConsultaBD_DataTableReader(My.Resources.FE_Plantilla_Ticket)
        ' Only the first row of the template query is used. If the query returns no row, rows 0 to
        ' 4 are skipped, but rows 5 to 16 are still inserted below.
        If miDataTableReader.Read = True Then
            ' { LINEA 0: }
            ' { ← CentroMitad}{← Negrita}{← xdado} ← CODIGOEMPRESA ← fin_linea
            ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 0 & My.Resources.FE_Tabulador
            ParamString2 = ParamString2 & My.Resources.FE_CentroMitad & My.Resources.FE_Negrita & miDataTableReader.Item(My.Resources.FE_codigoEmpresa) & My.Resources.FE_Tabulador
            paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")
            ' { LINEA 1: }
            '{ ← CentroMitad}{← Negrita}{← xdado} ← OficinaCOMERCIAL ← fin_linea
            ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 1 & My.Resources.FE_Tabulador
            ' A null column becomes FE_Nada, so the row is still written with only its markers.
            ' IIf evaluates both branches, but here both only read the same column.
            ParamString2 = ParamString2 & My.Resources.FE_CentroMitad & My.Resources.FE_Negrita & IIf(IsDBNull(miDataTableReader.Item(My.Resources.FE_Empresa_OficinaComercial)), My.Resources.FE_Nada, miDataTableReader.Item(My.Resources.FE_Empresa_OficinaComercial)) & My.Resources.FE_Tabulador
            paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")
            ' { LINEA 2: }
            '{ ← CentroMitad}{← Negrita}{← xdado} Telef:← EMPRESATELEFONO  Nº ← NUMEROTICKET  Fecha←FECHA ← fin_linea
            ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 2 & My.Resources.FE_Tabulador
            ' Phone and name are joined by FE_Espacios, and each becomes an empty string when the
            ' column is null.
            ParamString2 = ParamString2 & My.Resources.FE_CentroMitad & My.Resources.FE_Negrita & IIf(IsDBNull(miDataTableReader.Item(My.Resources.FE_Telefono)), "", miDataTableReader.Item(My.Resources.FE_Telefono)) & My.Resources.FE_Espacios & IIf(IsDBNull(miDataTableReader.Item(My.Resources.FE_Nombre)), "", miDataTableReader.Item(My.Resources.FE_Nombre)) & My.Resources.FE_Tabulador
            paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")
            ' { LINEA 3: }
            '{ ← CentroMitad}{← Negrita}{← xdado} ← EMPRESANOMBRE ← fin_linea
            ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 3 & My.Resources.FE_Tabulador
            ParamString2 = ParamString2 & My.Resources.FE_CentroMitad & My.Resources.FE_Negrita & ObtenerNombreEmpresa() & My.Resources.FE_Separador & IIf(IsDBNull(miDataTableReader.Item(My.Resources.FE_Empresa_Nombre)), "", miDataTableReader.Item(My.Resources.FE_Empresa_Nombre)) & My.Resources.FE_Tabulador
            paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")
            ' { LINEA 4: }
            '{ ← NOTRABAR}{← xdado} ← fin_linea
            ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 4 & My.Resources.FE_Tabulador
            ParamString2 = ParamString2 & My.Resources.FE_Nada & My.Resources.FE_Negrita & IIf(IsDBNull(miDataTableReader.Item(My.Resources.FE_Empresa_Nombre_Comer)), My.Resources.FE_Nada, miDataTableReader.Item(My.Resources.FE_Empresa_Nombre_Comer)) & My.Resources.FE_Tabulador

            paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        End If
        ' The reader is closed before the fixed rows are inserted, whether or not a row was read.
        miDataTableReader.Close()

        ' { LINEA 5: }
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 5 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & My.Resources.FE_EmpresaDIVISOR
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")
        ' { LINEA 6: }
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 6 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & My.Resources.FE_OperAuxDIVISOR
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        '7	{← xdado}OPERADOR:←OPERADOR{← Espacios}{← xdado}DEPENDIENTE:←DEPENDIENTE
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 7 & My.Resources.FE_Tabulador
        ' Operator and assistant values are fixed literals here, not read from the database.
        ParamString2 = ParamString2 & My.Resources.FE_Negrita & "OPERADOR:" & "98901" & My.Resources.FE_Espacios & My.Resources.FE_Negrita & "DEPENDIENTE:" & "AUXILIAR" & My.Resources.FE_Tabulador
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        ' { LINEA 8: }
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 8 & My.Resources.FE_Tabulador
        ' Here the tab comes before "ARTICULOS", so the text follows the separator instead of
        ' preceding it as in the other rows.
        ParamString2 = ParamString2 & My.Resources.FE_CentroMitad & My.Resources.FE_Negrita & My.Resources.FE_Tabulador & "ARTICULOS"
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        '9	{← xDOBLE}{← CentroMitad}
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 9 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & My.Resources.FE_CentroMitad & My.Resources.FE_xDOBLE
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        '10	Venta: 
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 10 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & "Venta: " & My.Resources.FE_Tabulador
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        '11	{← xdado}AV:←SERIE{← Importe:Separacion}{← xdado}Nº. Ticket: ←NUMEROTICKET{← Importe:Separacion}{← xdado}CAJA: ←CAJA
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 11 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & My.Resources.FE_Negrita & My.Resources.FE_Apartado_AV & My.Resources.FE_Tabulador & My.Resources.FE_Negrita & "Nº. Ticket:" & My.Resources.FE_Tabulador & My.Resources.FE_Negrita & "Caja:" & My.Resources.FE_Tabulador
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        '12	{← xdado}AV:←SERIE{← Importe:Separacion}{← xdado}Nº. Ticket: ←NUMEROTICKET{← Importe:Separacion}{← xdado}CAJA: ←CAJA
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 12 & My.Resources.FE_Tabulador
        ' Row 12 is built exactly like row 11.
        ParamString2 = ParamString2 & My.Resources.FE_Negrita & My.Resources.FE_Apartado_AV & My.Resources.FE_Tabulador & My.Resources.FE_Negrita & "Nº. Ticket:" & My.Resources.FE_Tabulador & My.Resources.FE_Negrita & "Caja:" & My.Resources.FE_Tabulador
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

        ' { LINEA 13: }
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 13 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & My.Resources.FE_Negrita & "Mercancia:" & My.Resources.FE_Tabulador
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")
        ' { LINEA 14: }
        '14	{← Negrita}N.Item    Descripcion              Precio  Uds  Importe
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 14 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & My.Resources.FE_Negrita
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")


        '15	{← NOTRABAR}{← Negrita}│ ←POS_LINNUM ←{← Importe:Separacion}PVPUNIDAD  ←CANTIDAD  ←IMPORTE │
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 15 & My.Resources.FE_Tabulador
        ' Column headings for price, quantity and amount, separated by tabs.
        ParamString2 = ParamString2 & My.Resources.FE_Nada & My.Resources.FE_Negrita & " " & "" & "." & My.Resources.FE_Tabulador & My.Resources.FE_Apartado_PVP & My.Resources.FE_Tabulador & My.Resources.FE_Apartado_Cantidad & My.Resources.FE_Tabulador & My.Resources.FE_Apartado_Importe & My.Resources.FE_Tabulador
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")


        '16	{← NOTRABAR}{← Negrita}│ ←POS_DSCSER
        ParamString2 = My.Resources.FE_Etiquetas_Tickets_Tag & 16 & My.Resources.FE_Tabulador
        ParamString2 = ParamString2 & My.Resources.FE_Nada & My.Resources.FE_Negrita & " " & "" & My.Resources.FE_Apartado_Descripcion & My.Resources.FE_Tabulador
        paramConexionNet.Insert_BD_Local(My.Resources.FE_Tickets, ParamString2, "", False, "")

    End Sub

    Public Function ObtenerModoImpresion() As Integer

        ' Saber si hay una impresora de tickets terminales
        Dim miDataTableReader As System.Data.DataTableReader = paramConexionNet.ConsultaBD_DataTableReader(My.Resources.FE_Codigo_OperadorTienda)
        ' 3 is the result both when the query returns no row and when the column is null.
        Dim modoImpresion As Integer = 3
        If miDataTableReader.Read = True Then
            ' IIf returns Object, so the stored value is converted to Integer on assignment.
            modoImpresion = IIf(IsDBNull(miDataTableReader.Item(My.Resources.FE_CajaTienda_ModoImpresion)), 3, miDataTableReader.Item(My.Resources.FE_CajaTienda_ModoImpresion))
        End If
        miDataTableReader.Close()
        Return modoImpresion
    End Function

    ''' <summary>
    ''' numVenta arrives as Long and is passed on as an Integer to ImprimirTextoVeriFactuPDNEW.
    ''' </summary>
    Public Sub ImprimirVeriFactu(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False, Optional esBoleta As Boolean = False, Optional abonoTicket As Boolean = False)

        If usarCustomLayoutPrinter Then
            Dim ticket As String = "TICKET"
            ' The label follows this priority: Abono over albaran over esBoleta, with "TICKET"
            ' when none is set.
            If Abono Then
                ticket = "ABONO"
            ElseIf albaran Then
                ticket = "ALBARAN"
            ElseIf esBoleta Then
                ticket = "BOLETA"
            End If
            ' Checked after the other flags, so abonoTicket overrides whichever label they chose.
            If abonoTicket Then
                ticket = "ABONO TICKET"
            End If
            Dim imageQr As Image = Nothing
            If Not IsNothing(PictureBox1) Then
                imageQr = PictureBox1.Image
            End If
            ' The label travels as the ficticio argument. Only the exact text "ABONO", in any
            ' case, later triggers the second double-height marker, so "ABONO TICKET" gets one.
            ImprimirTextoVeriFactuPDNEW(impresora, numCaracteres, secuenciaCorte, numVenta, ticket, entrega, cambio, imageQr)

        Else
            ' The encryption result decides whether the double-height markers are appended and is
            ' also passed to ImprimirProducto.
            Dim IsEncrypt As Boolean = IsEncryptNumVenta()
            Dim textoTicket As String = CabeceraVF_F(numCaracteres, numVenta, paramNumCopiasInt, Abono, False) &
             EmpresaVF_F(numCaracteres, numVenta, paramNumCopiasInt, Abono, False) &
             CuerpoVF_F(numCaracteres, numVenta, paramNumCopiasInt, Abono, albaran, entrega, cambio)
            ' Unencrypted text ends with one double-height marker, or two when Abono is set.
            If Not IsEncrypt Then
                textoTicket += "<DOUBLE-HEIGHT-ON>"
                If Abono Then
                    textoTicket += "<DOUBLE-HEIGHT-ON>"
                End If
            End If

            ' An empty printer name shows the text in a modal preview form instead of printing it.
            If impresora.Length > 0 Then
                ImprimirProducto(textoTicket, impresora, secuenciaCorte, IsEncrypt, numVenta, Nothing, 0)
            Else
                Dim ImprimirTicket As New frmTicketPantalla(textoTicket)
                ImprimirTicket.ShowDialog()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Realiza la impresión con el diseño customizable 
    ''' </summary>
    ''' <param name="impresora"></param>
    ''' <param name="numCaracteres"></param>
    ''' <param name="secuenciaCorte"></param>
    ''' <param name="numVenta"></param>
    ''' <param name="ficticio"></param>
    ''' <param name="entrega"></param>
    ''' <param name="cambio"></param>
    ''' <param name="imageQr"></param>
    Friend Sub ImprimirTextoVeriFactuPDNEW(impresora As String, numCaracteres As Integer, secuenciaCorte As String, numVenta As Integer, ficticio As String, entrega As String, cambio As String, imageQr As Image)
        ' Encryption is fixed off and the mode is fixed at 3 here, not read through
        ' ObtenerModoImpresion. So with a printer name, the mode-3 branch is the one taken.
        Dim IsEncrypt = False
        Dim modoImpresion As Integer = 3
        If impresora.Length > 0 Then
            ' Mode 1 does nothing.
            If modoImpresion = 1 Then
            ElseIf modoImpresion = 2 Then
                ' Mode 2 builds tagged text from the terminal header and body, then appends
                ' markers as in ImprimirVeriFactu.
                Dim ParamString3 As String = CabeceraVF_F_Termi(numCaracteres, numVenta, paramNumCopiasInt, ficticio) & CuerpoVF_F_Termi(numCaracteres, numVenta, paramNumCopiasInt, ficticio, entrega, cambio)
                If IsEncrypt = False Then
                    ParamString3 += "<DOUBLE-HEIGHT-ON>"
                    If UCase(ficticio) = "ABONO" Then
                        ParamString3 += "<DOUBLE-HEIGHT-ON>"
                    End If
                End If

                If impresora.Length > 0 Then
                    ' The QR image is cleared, so mode 2 prints without it.
                    imageQr = Nothing
                    ImprimirProducto(ParamString3, impresora, secuenciaCorte, IsEncrypt, numVenta, imageQr, 0)
                    ' The cut is sent only when a cut sequence was supplied.
                    If secuenciaCorte.Length > 0 Then
                        CortarTicket(impresora, secuenciaCorte, "")
                    End If
                Else
                    Dim ImprimirTicket As New frmTicketPantalla(ParamString3)
                    ImprimirTicket.ShowDialog()
                End If
            ElseIf modoImpresion = 3 Then
                ' The arguments are stored in the fields because ImprimirTextoVeriFactuPD takes no
                ' parameters.
                Me.paramNumVenta = numVenta
                paramImprimirPrinterName = impresora
                Me.paramNumCaracteres = numCaracteres
                Me.paramFicticio = ficticio
                Me.paramEntrega = entrega
                Me.paramCambio = cambio
                Me.paramImageQr = imageQr
                Me.paramSecuenciaCorte = secuenciaCorte
                ImprimirTextoVeriFactuPD()
                ' The cut is sent after ImprimirTextoVeriFactuPD returns from submitting the
                ' document.
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impresora, secuenciaCorte, "")
                End If
            End If
        Else

            ' With no printer name, the same terminal text is built and shown in the preview form.
            Dim ParamString3 As String = CabeceraVF_F_Termi(numCaracteres, numVenta, paramNumCopiasInt, ficticio) & CuerpoVF_F_Termi(numCaracteres, numVenta, paramNumCopiasInt, ficticio, entrega, cambio)
            If IsEncrypt = False Then
                ParamString3 += "<DOUBLE-HEIGHT-ON>"
                If UCase(ficticio) = "ABONO" Then
                    ParamString3 += "<DOUBLE-HEIGHT-ON>"
                End If
            End If

            Dim ImprimirTicket As New frmTicketPantalla(ParamString3)
            ImprimirTicket.ShowDialog()
        End If

    End Sub


    Public Sub ImprimirTextoVeriFactuPD()


        ' An empty printer name only shows a message, and nothing is printed.
        If paramImprimirPrinterName.Length > 0 Then
            ' A printer name containing "PDF", in any case, is skipped silently: no document and
            ' no message.
            If Not UCase(paramImprimirPrinterName).Contains("PDF") Then
                Dim Ticket As Printing.PrintDocument = New Printing.PrintDocument
                Ticket.PrinterSettings.PrinterName = paramImprimirPrinterName
                ' StandardPrintController prints without a progress dialog.
                Ticket.PrintController = New StandardPrintController()

                'Propiedades de impresión
                Dim tamanioPapel As New System.Drawing.Printing.PaperSource
                ' The paper source is set by name and raw kind on the default page settings before
                ' printing.
                tamanioPapel.SourceName = "Fanfold"
                tamanioPapel.RawKind = 276
                Ticket.DefaultPageSettings.PaperSource = tamanioPapel
                ' A new document is created on each call, so the handler is attached once per
                ' document.
                AddHandler Ticket.PrintPage, AddressOf Me.ImprimirFacturaVF
                Ticket.Print()
            End If
        Else
            MsgBox("No hay impresora configurada", vbInformation)
        End If
    End Sub


End Class
