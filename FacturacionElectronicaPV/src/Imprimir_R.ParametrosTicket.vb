' Reads and seeds ticket-layout settings from the ParamVenta, PARAMETRO and TipoDocumento tables,
' builds pre-ticket text, and sends setup characters to a printer. Most readers follow one
' pattern: query one row, use only the first row, fall back to a default when no row or a DBNull
' comes back, and close the reader before returning. Several readers insert a default row when
' none exists, so calling them changes the database. The printing part has two paths: raw
' characters go straight to the device, or the same characters are drawn through a PrintDocument
' whose page handler reads the three fields below.
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class Imprimir_R
    ''' <summary>
    ''' Printer name stored by ImprimirCaracteresImpresora so that doc_PrintPage, which runs later
    ''' during pd.Print, can read it.
    ''' </summary>
    Private impresoraCaracteres As String
    Private nombreFuente As String
    ''' <summary>
    ''' Font size in points, taken as the tamLetra string divided by ten.
    ''' </summary>
    Private tamanoFuenteMedia As Single


    ''' <summary>
    ''' Row 104106 decides the result: Valor 0 gives False, any other value or DBNull gives True.
    ''' When the row is missing, one is inserted with Valor 1 and True is returned, so later calls
    ''' find the row.
    ''' </summary>
    Public Function ObtenerFPagoCentrado(ByVal bd As ConexionNet) As Boolean
        Dim centrado As Boolean = True

        Dim q0 = "select * from ParamVenta where Codigo=104106"

        Dim dr0 As DataTableReader = bd.ConsultaBD_DataTableReader(q0)
        If dr0.Read Then
            If Not IsDBNull(dr0("Valor")) Then
                If dr0("Valor") = 0 Then
                    centrado = False
                Else
                    centrado = True
                End If
            End If
        Else
            Call bd.GrabacionBD("insert into ParamVenta(Codigo,Texto,Valor) values (104106,'Centrar bloque FPago',1)")
        End If
        dr0.Close()
        Return centrado
    End Function

    ''' <summary>
    ''' Follows the same pattern as ObtenerFPagoCentrado for row 104365, seeding Valor 1 when the
    ''' row is absent.
    ''' </summary>
    Public Function ObtenerImpuestoCentrado(ByVal bd As ConexionNet) As Boolean
        Dim centrado As Boolean = True

        Dim q0 = "select * from ParamVenta where Codigo=104365"

        Dim dr0 As DataTableReader = bd.ConsultaBD_DataTableReader(q0)
        If dr0.Read Then
            If Not IsDBNull(dr0("Valor")) Then
                If dr0("Valor") = 0 Then
                    centrado = False
                Else
                    centrado = True
                End If
            End If
        Else
            Call bd.GrabacionBD("insert into ParamVenta(Codigo,Texto,Valor) values (104365,'Centrar bloque Imp',1)")
        End If
        dr0.Close()
        Return centrado
    End Function

    ''' <summary>
    ''' Follows the same pattern as ObtenerFPagoCentrado for row 104636.
    ''' </summary>
    Public Function ObtenerGraciasCentrado(ByVal bd As ConexionNet) As Boolean
        Dim centrado As Boolean = True

        Dim q0 = "select * from ParamVenta where Codigo=104636"

        Dim dr0 As DataTableReader = bd.ConsultaBD_DataTableReader(q0)
        If dr0.Read Then
            If Not IsDBNull(dr0("Valor")) Then
                If dr0("Valor") = 0 Then
                    centrado = False
                Else
                    centrado = True
                End If
            End If
        Else
            Call bd.GrabacionBD("insert into ParamVenta(Codigo,Texto,Valor) values (104636,'Centrar bloque Gracias',1)")
        End If
        dr0.Close()
        Return centrado
    End Function

    ''' <summary>
    ''' Returns 0 unless hayAltasDocumentos is true. Otherwise the count comes from the 104903 row
    ''' that matches both the group and the document type. For example, group "TK" and type 3 read
    ''' the row with Texto='TK' and Entero1=3. A missing row or a DBNull Valor gives 0.
    ''' </summary>
    Private Function numCopiasTicket(ByVal tipoDocTX As Integer, ByVal grupotarjetaTX As String) As Integer
        Dim numCopias As Integer = 0

        If Not hayAltasDocumentos() Then
            Return numCopias
        End If

        ' Single quotes in the group text are doubled so the value stays inside its SQL string
        ' literal.
        Dim sql = "select Valor From ParamVenta Where Codigo=104903 and Texto='" & Replace(grupotarjetaTX, "'", "''") & "' and Entero1=" & tipoDocTX
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(sql)

        If rd.Read Then
            numCopias = IIf(IsDBNull(rd("Valor")), 0, rd("Valor"))
        End If
        rd.Close()
        Return numCopias
    End Function

    ''' <summary>
    ''' Only the first TipoDocumento row with AltaPuntoVenta='S' is checked, and the result is true
    ''' only when its Codigo is "TK". When there are no such rows, a TK row is inserted and true is
    ''' returned, so the next call finds that row.
    ''' </summary>
    Private Function hayAltasDocumentos() As Boolean
        Dim ahora As Boolean = False

        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("select * From TipoDocumento Where AltaPuntoVenta='S'")
        If rd.Read Then
            If Not IsDBNull(rd("Codigo")) Then
                If rd("Codigo") = "TK" Then
                    ahora = True
                End If
            End If
        Else
            conexionDatos.GrabacionBD("insert into TipoDocumento (Codigo,Descripcion,AltaPuntoVenta) values ('TK','Ticket','S')")
            ahora = True
        End If
        rd.Close()
        Return ahora
    End Function

    ''' <summary>
    ''' A pre-ticket uses a 35-character line and group "PT" and is built by a single call.
    ''' Otherwise the line is 50 characters wide, the group stays "TK", and the text joins the A4
    ''' header output with the A4 closing output. The entrega and cambio strings are only passed to
    ''' the closing part, and the subtotal and amount arguments are used only on the pre-ticket
    ''' path.
    ''' </summary>
    Public Function ObtenerTextoPreTicket(ByVal numVenta As Integer, ByVal esPreticket As Boolean, Optional ByVal entrega As String = "0", Optional ByVal cambio As String = "0,00", Optional ByVal valSubtotal As Double = 0, Optional ByVal valImpuesto As Double = 0, Optional ByVal valrecargo As Double = 0, Optional ByVal valdescuento As Double = 0) As String
        Dim longLinea As Integer = 35
        Dim cadena As String = ""

        Dim grupoTarjeta = "TK"
        If esPreticket Then
            grupoTarjeta = "PT"
            cadena = ImprimirTicket_PrefacturaNue(longLinea, numVenta, decimalesImpresion, grupoTarjeta, entrega, cambio, valSubtotal, valImpuesto, valrecargo, valdescuento)

        Else
            longLinea = 50
            cadena = ImprimirFacturaA4_PrefacturaNue(longLinea, numVenta, decimalesImpresion, grupoTarjeta) & ImprimirFacturaA4_PrefacturaFinNue(longLinea, numVenta, decimalesImpresion, grupoTarjeta, entrega, cambio)

        End If

        Return cadena
    End Function

    ''' <summary>
    ''' Strips every "MKT" occurrence from the serial. For example, "MKT123" becomes "123", and an
    ''' input that was only "MKT" becomes an empty string.
    ''' </summary>
    Private Function NumSerieDGI(ByVal numSerieDGI0 As String) As String
        Dim serie As String = ""
        If IsDBNull(numSerieDGI0) Then
            numSerieDGI0 = ""
        End If
        If numSerieDGI0.Contains("MKT") Then
            numSerieDGI0 = numSerieDGI0.Replace("MKT", "")
        End If
        If numSerieDGI0.Length > 0 Then
            serie = numSerieDGI0
        End If
        Return serie
    End Function

    ''' <summary>
    ''' True only when the first 51700 row has a non-null Valor equal to "27". The comparison is
    ''' late-bound, and a missing row gives False.
    ''' </summary>
    Private Function ParamTurismo() As Boolean
        Dim modoTurismo As Boolean = False

        Dim q1 = "select valor FROM PARAMVENTA Where CODIGO=51700"
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            If Not IsDBNull(rd("Valor")) Then
                If rd("Valor") = "27" Then
                    modoTurismo = True
                End If
            End If
        End If
        rd.Close()
        Return modoTurismo
    End Function

    ''' <summary>
    ''' Same shape as ParamTurismo, checking row 105273 against "25".
    ''' </summary>
    Private Function ParamComida() As Boolean
        Dim modoComida As Boolean = False

        Dim q1 = "select valor FROM PARAMVENTA Where CODIGO=105273"
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            If Not IsDBNull(rd("Valor")) Then
                If rd("Valor") = "25" Then
                    modoComida = True
                End If
            End If
        End If
        rd.Close()
        Return modoComida
    End Function

    ''' <summary>
    ''' Returns VALTEXTO of PARAMETRO row 51807, or the built-in path when the row is missing or
    ''' null.
    ''' </summary>
    Private Function microprint() As String
        Dim ruta As String = "C:\SC\Tickets.txt"
        Dim q1 = "select VALTEXTO FROM PARAMETRO Where CODIGO=51807"
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            If Not IsDBNull(rd("VALTEXTO")) Then
                ruta = rd("VALTEXTO")
            End If
        End If
        rd.Close()
        Return ruta
    End Function

    ''' <summary>
    ''' Returns VALTEXTO of row 51942, or "Tickets" when it is missing or null.
    ''' </summary>
    Private Function microprintPrefijoNombre() As String
        Dim microprint As String = "Tickets"
        Dim q1 = "select VALTEXTO FROM PARAMETRO Where CODIGO=51942"
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            If Not IsDBNull(rd("VALTEXTO")) Then
                microprint = rd("VALTEXTO")
            End If
        End If
        rd.Close()
        Return microprint
    End Function

    ''' <summary>
    ''' Same lookup for row 52072, also defaulting to "Tickets".
    ''' </summary>
    Private Function microprintPrefijoNombreComun() As String
        Dim microprint As String = "Tickets"
        Dim q1 = "select VALTEXTO FROM PARAMETRO Where CODIGO=52072"
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            If Not IsDBNull(rd("VALTEXTO")) Then
                microprint = rd("VALTEXTO")
            End If
        End If
        rd.Close()
        Return microprint
    End Function

    ''' <summary>
    ''' Reads VALTEXTO of row 105370, and its fallback is also the text "Tickets".
    ''' </summary>
    Private Function DireccionImagenCabeceraTicket() As String
        Dim microprint As String = "Tickets"
        Dim q1 = "select VALTEXTO FROM PARAMETRO Where CODIGO=105370"
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            If Not IsDBNull(rd("VALTEXTO")) Then
                microprint = rd("VALTEXTO")
            End If
        End If
        rd.Close()
        Return microprint
    End Function

    ''' <summary>
    ''' No matching row gives an empty string, and a null Valor gives the CHR_0_167_A3 constant, so
    ''' the two cases can be told apart.
    ''' </summary>
    Private Function ParamAltaCodigoNomenclador(ByVal codigo As Integer) As String
        Dim ParamAlta As String = ""
        Dim q1 = "select Valor from ParamVenta where Codigo=105500 and Entero1=" & codigo
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            ParamAlta = IIf(IsDBNull(rd("Valor")), CHR_0_167_A3, rd("Valor"))
        End If
        rd.Close()
        Return ParamAlta
    End Function

    ''' <summary>
    ''' Returns Texto of the 105604 row whose Entero1 equals the code, or an empty string when the
    ''' row is missing or null.
    ''' </summary>
    Private Function ParamAltaNombreNomenclador(ByVal codigo As Integer) As String
        Dim ParamAlta As String = ""
        Dim q1 = "SELECT Texto   FROM ParamVenta  WHERE Codigo=105604 AND Entero1=" & codigo
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)
        If rd.Read Then
            ParamAlta = IIf(IsDBNull(rd("Texto")), "", rd("Texto"))
        End If
        rd.Close()
        Return ParamAlta
    End Function

    ''' <summary>
    ''' Only the presence of row 105702 matters here, and none of its columns are read.
    ''' </summary>
    Public Function PonerLineaPropina() As Boolean
        Dim AltaPropinas As Boolean = False
        Dim rd As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("select * From ParamVenta where Codigo=105702")
        If rd.Read Then
            AltaPropinas = True
        End If
        rd.Close()
        Return AltaPropinas
    End Function

    ''' <summary>
    ''' A code of zero or less skips the query and returns 0, as does a missing row or a null
    ''' Importe.
    ''' </summary>
    Public Function ObtenerRecargoSalon(ByVal codigo As Long) As Double
        Dim importeRecargo As Double = 0

        If codigo > 0 Then
            Dim q2 = "select Importe   from RecargoPV r where TipoDocumento='REC PV' And CodigoArticulo=" & codigo
            Dim dr2 As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q2)
            If dr2.Read Then
                importeRecargo = IIf(IsDBNull(dr2("Importe")), 0, dr2("Importe"))
            End If
            dr2.Close()
        End If
        Return importeRecargo
    End Function

    ''' <summary>
    ''' Joins the surcharge to tabla_clau to get its upper-cased text, and keeps "RECARGO" when the
    ''' code is zero or less, no row matches, or the text is null.
    ''' </summary>
    Public Function ObtenerNombreRecargoSalon(ByVal codigo As Long) As String
        Dim NombreRecargo As String = "RECARGO"
        If codigo > 0 Then
            Dim q2 = "select UPPER(t2.Texto) Texto from RecargoPV r INNER JOIN tabla_clau t2 ON t2.Codigo= r.CodigoArticulo where TipoDocumento='REC PV' And CodigoArticulo=" & codigo
            Dim dr2 As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q2)
            If dr2.Read Then
                NombreRecargo = IIf(IsDBNull(dr2("Texto")), "RECARGO", dr2("Texto"))
            End If
            dr2.Close()
        End If
        Return NombreRecargo
    End Function

    ''' <summary>
    ''' Both ByRef arguments are reset first, so callers get defined values even when row 93984 is
    ''' missing: an empty concept, an amount of 0 and "Neto por Impuesto". When the row exists but
    ''' Texto1 is null, the fallback is the different text "Sobre neto por impuesto".
    ''' </summary>
    Public Function ObtenerConceptoPropina(ByRef importe As Double, ByRef CalculoSobre As String) As String

        Dim q1 = "select * From ParamVenta where Codigo=93984"
        Dim concepto As String
        concepto = ""
        CalculoSobre = "Neto por Impuesto"
        importe = 0
        Dim dr As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(q1)

        If dr.Read Then
            concepto = IIf(IsDBNull(dr("Texto")), "", dr("Texto"))
            If Len(concepto) = 0 Then
                concepto = "Propina"
            End If
            importe = IIf(IsDBNull(dr("Valor")), 0, dr("Valor"))
            CalculoSobre = IIf(IsDBNull(dr("Texto1")), "Sobre neto por impuesto", dr("Texto1"))
            ' For example, a null Texto with Valor 10 gives "Propina (10  %)".
            concepto &= " (" & importe & "  %)"
        End If
        dr.Close()

        Return concepto

    End Function

    ''' <summary>
    ''' Returns true if any of rows 106096, 106230 or 106364 exists. All three queries run every
    ''' time, and each reader is closed before the variable is reused.
    ''' </summary>
    Public Function CargarSugerenciasPropina() As Boolean

        Dim ExisteSugerencia As Boolean = False

        Dim dr As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("select * From ParamVenta where Codigo=106096")
        If dr.Read Then
            ExisteSugerencia = True
        End If
        dr.Close()

        dr = conexionDatos.ConsultaBD_DataTableReader("select * From ParamVenta where Codigo=106230")
        If dr.Read Then
            ExisteSugerencia = True
        End If
        dr.Close()

        dr = conexionDatos.ConsultaBD_DataTableReader("select * From ParamVenta where Codigo=106364")
        If dr.Read Then
            ExisteSugerencia = True
        End If
        dr.Close()

        Return ExisteSugerencia
    End Function

    ''' <summary>
    ''' Sends the setup characters directly as a raw string, with no Windows print job. A line feed
    ''' is added when the printer name contains the ticketera text. The cut is sent only when both
    ''' the cut sequence and the port are non-empty.
    ''' </summary>
    Public Sub ImprimirCaracteresImpresoraGenerica(ByVal impresora As String, ByVal secuenciaCorte As String, ByVal puerto As String, Optional ByVal nomFuente As String = "Consolas", Optional ByVal tamLetra As String = "72")
        If impresora.Length > 0 Then
            Dim texto As String = CHR_27_264_CHR_2 & CHR_27_116 & CHR_2 & CHR_27_77
            If LCase(impresora).Contains(ticketera) Then
                'caracteres de fin de linea en en la impresora térmica
                texto &= CHR_10
            End If
            RawPrinterHelper.SendStringToPrinter(impresora, texto)
            If secuenciaCorte.Length > 0 And puerto.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, puerto)
            End If
        Else
            MsgBox("Seleccione una impresora para imprimir." & vbCrLf, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Prints only when the printer name does not contain the ticketera text; otherwise nothing
    ''' happens. The fields are set before pd.Print because doc_PrintPage reads them during
    ''' printing. For example, tamLetra "72" becomes a 7.2-point font.
    ''' </summary>
    Public Sub ImprimirCaracteresImpresora(ByVal impresora As String, ByVal secuenciaCorte As String, ByVal puerto As String, Optional ByVal nomFuente As String = "Consolas", Optional ByVal tamLetra As String = "72")
        Me.impresoraCaracteres = impresora
        If impresoraCaracteres.Length > 0 Then
            If Not LCase(impresoraCaracteres).Contains(ticketera) Then
                Me.tamanoFuenteMedia = Convert.ToSingle(tamLetra)
                Me.tamanoFuenteMedia /= 10
                Me.nombreFuente = nomFuente
                Dim pd As New PrintDocument()
                pd.PrinterSettings.PrinterName = Me.impresoraCaracteres
                ' StandardPrintController prints without showing the progress dialog.
                pd.PrintController = New StandardPrintController()
                Dim PaperSource As PaperSource
                PaperSource = New PaperSource()
                PaperSource.SourceName = "Continius_77"
                PaperSource.RawKind = 276

                ' The paper source uses a fixed name and RawKind for the target printer's paper
                ' feed.
                pd.DefaultPageSettings.PaperSource = PaperSource
                AddHandler pd.PrintPage, New PrintPageEventHandler(AddressOf doc_PrintPage)
                pd.Print()

            End If
        Else
            MsgBox("Seleccione una impresora para imprimir." & vbCrLf, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Draws the setup string once at the page origin. HasMorePages is left false, so the job is a
    ''' single page. The font is created from the stored name and size, and it is disposed once the
    ''' text is drawn.
    ''' </summary>
    Private Sub doc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim texto As String = CHR_27_264_CHR_2 & CHR_27_116 & CHR_2 & CHR_27_77

        If LCase(impresoraCaracteres).Contains(ticketera) Then
            'caracteres de fin de linea en en la impresora térmica
            texto &= CHR_10
        End If
        Dim font As New Font(nombreFuente, Me.tamanoFuenteMedia)
        e.Graphics.DrawString(texto, font, Brushes.Black, 0, 0)
        font.Dispose()
    End Sub

End Class
