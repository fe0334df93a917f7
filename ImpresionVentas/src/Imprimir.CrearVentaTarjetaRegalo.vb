' Builds the plain-text ticket for a gift card sale and sends a print job for it to a named
' printer. CrearVentaTarjetaRegalo reads the legal text and the logo fields from
' ParametrosTextoTRegalo, and the card's amount and expiry from TarjetaRegalo, through _database.
' It then lays out the logo, centred banners, the amount, the card number, the closing text and
' trailing blank lines at numCaracteres width. Each reader is closed before the variable is reused
' for the next query. ImprimirTextoVentaTarjetaRegaloPD prints through a PrintDocument whose page
' content comes from its PrintPage handler.
Imports FacturacionElectronicaPV
Partial Public Class Imprimir

    'Objetos de impresion

    'parametros de impresion    


    Private Function CrearVentaTarjetaRegalo(numCaracteres As Integer, numTarjetaRegalo As Long) As String
        Dim celdaLegal As String = ""
        Dim sTicket As String = ""

        'OBTENER EL LEGAL
        Dim dt As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT Texto FROM ParametrosTextoTRegalo WHERE Tipo = 'LegalTR'")
        If dt.Read Then
            ' A NULL text becomes an empty string, and the legal text stays empty when no
            ' 'LegalTR' row exists. It is printed only in the default closing text below.
            celdaLegal = IIf(IsDBNull(dt("Texto")), "", dt("Texto"))
        End If
        dt.Close()

        'OBTENER EL LOGO  
        dt = _database.ConsultaBD_DataTableReader("SELECT * FROM ParametrosTextoTRegalo WHERE Tipo = 'Logo'")

        Dim importeConsumo As Double
        Dim fechaCaducidad As DateTime

        If dt.Read Then
            ' Each logo field is written with the same italic flag but its own alignment, and a
            ' NULL field is passed on as an empty string.
            Dim bItalic As Boolean = CBool(dt("Italic"))
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("Texto")), "", dt("Texto")), numCaracteres, bItalic, HorizontalAlignment.Left)
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("Tamano")), "", dt("Tamano")), numCaracteres, bItalic, HorizontalAlignment.Center)
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("Fuente")), "", dt("Fuente")), numCaracteres, bItalic, HorizontalAlignment.Center)
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("Columna")), "", dt("Columna")), numCaracteres, bItalic, HorizontalAlignment.Right)
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("Fila")), "", dt("Fila")), numCaracteres, bItalic, HorizontalAlignment.Left)
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("ColorFV")), "", dt("ColorFV")), numCaracteres, bItalic, HorizontalAlignment.Left)
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("ModoImpresion")), "", dt("ModoImpresion")), numCaracteres, bItalic, HorizontalAlignment.Left)
            sTicket &= AddTextoOnOff(IIf(IsDBNull(dt("Negrita")), "", dt("Negrita")), numCaracteres, bItalic, HorizontalAlignment.Left)
        End If
        dt.Close()
        sTicket &= vbNewLine

        'OBTENER EL IMPORTE DE LA TARJETA REGALO
        importeConsumo = 0.0
        ' 1970-01-01 marks "no expiry". If the card number has no row, the amount stays 0 and no
        ' validity line is printed.
        fechaCaducidad = New DateTime(1970, 1, 1)
        dt = _database.ConsultaBD_DataTableReader(
        "SELECT
         TarjetaRegalo.numtarjeta AS numtarjeta,
         TarjetaRegalo.ImporteConsumo AS ImporteConsumo,         
         TarjetaRegalo.fechaCaducidad AS fechaCaducidad         
         FROM TarjetaRegalo
         WHERE TarjetaRegalo.numtarjeta = " & numTarjetaRegalo)
        If dt.Read Then
            importeConsumo = CDbl(dt("ImporteConsumo"))
            fechaCaducidad = CDate(dt("fechaCaducidad"))
        End If
        dt.Close()

        'CREAR EL TICKET CON LOS DATOS OBTENIDOS               
        sTicket = sTicket & TextoCentro("*TARJETA REGALO*", numCaracteres)
        sTicket = sTicket & vbNewLine
        Dim sTextoCambio As String = "***   TOTALMENTE   ****"
        sTicket = sTicket & TextoCentro(sTextoCambio, numCaracteres)
        sTicket = sTicket & vbNewLine
        sTicket = sTicket & TextoCentro("*    PAGADO    *", numCaracteres)

        sTicket = sTicket & vbNewLine
        ' The amount is formatted with numDecimales decimals, a leading zero, no parentheses for
        ' negatives and digit grouping.
        Dim sResultado As String = FormatNumber(importeConsumo, numDecimales, TriState.True, TriState.False, TriState.True)
        ' The banner is 23 characters long, so the amount is centred in 22 columns and then framed
        ' by asterisks. This keeps it roughly in line with the banner rows above and below.
        sResultado = TextoCentro((sResultado), sTextoCambio.Length - 1)
        sResultado = "*" + sResultado + "*"
        sTicket = sTicket & TextoCentro((sResultado), numCaracteres)
        sTicket = sTicket & vbNewLine
        sTicket = sTicket & TextoCentro("*    PAGADO    *", numCaracteres)
        sTicket = sTicket & vbNewLine
        sTicket = sTicket & TextoCentro(sTextoCambio, numCaracteres)
        sTicket = sTicket & vbNewLine

        sTicket = sTicket & TextoCentro("TARJETA: " + CStr(numTarjetaRegalo), numCaracteres)
        sTicket = sTicket & vbNewLine

        Dim textoAuxiliarTR As String = ObtenerObsFinalesTRegalo()
        ' If no final observations are configured, the fixed wording and the legal text are
        ' printed. Otherwise only the configured text is printed, wrapped to numCaracteres.
        If textoAuxiliarTR.Length = 0 Then
            sTicket &= "ESTA TARJETA NO ES CANJEABLE POR DINERO" & vbNewLine
            sTicket &= "NI REEMBOLSABLE EN CASO DE PERDIDA O ROBO" & vbNewLine
            sTicket = sTicket & "(CONSERVE SU TICKET) " & celdaLegal & vbNewLine
            sTicket &= vbNewLine
            sTicket &= "GRACIAS POR SU VISITA" & vbNewLine
        Else
            sTicket += CortarTextoLargo(numCaracteres, textoAuxiliarTR)
        End If

        sTicket = sTicket + vbNewLine
        If fechaCaducidad > New DateTime(1970, 1, 1) Then
            ' The issue date is the current machine date, not a stored one. The expiry date is
            ' shown in the default string form of the date.
            sTicket = sTicket & "FECHA EMISION: " & DateTime.Now.ToShortDateString() & " - VALIDA HASTA: " & CStr(fechaCaducidad) & "."
        End If

        Dim numelementosBlanco As Integer = ObtenerNumLineasEnBlanco()
        ' The range is inclusive, so it adds one more line break than configured. For example, 3
        ' gives 4 CR/LF pairs.
        For i = 0 To numelementosBlanco
            sTicket &= Chr(13) & Chr(10)
        Next
        Return sTicket

    End Function

    Private Sub ImprimirTextoVentaTarjetaRegaloPD()
        'Send the printthread an Apartment object to print
        If (Me.ImpresoraPD.Length > 0) Then
                ' StandardPrintController prints without showing the progress dialog.
                Dim pd As Printing.PrintDocument = New Printing.PrintDocument()
                pd.PrinterSettings.PrinterName = Me.ImpresoraPD
                pd.PrintController = New System.Drawing.Printing.StandardPrintController()

                Dim psCustomPaperSource As New Printing.PaperSource
                psCustomPaperSource.SourceName = "SecondBin"
                psCustomPaperSource.RawKind = Printing.PaperSourceKind.Custom
                pd.DefaultPageSettings.PaperSource = psCustomPaperSource

                ' The handler must be attached before Print, because Print raises PrintPage for
                ' each page it renders.
                AddHandler pd.PrintPage, AddressOf pd_PrintVentaTarjetatRegaloPD
                pd.Print()
        Else
            ' An empty printer name only shows a warning box, and nothing is printed.
            MsgBox(
        "No hay impresoras instaladas",
        MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Application.ProductName)
        End If
    End Sub

End Class
