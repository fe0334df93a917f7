' Reads ticket-printing settings and lookup text from the database, builds ticket text, and sends
' printer control text. Most methods run one SELECT through BD.ConsultaBD_DataTableReader, read
' only the first row, fall back to a fixed default when there is no row or the value is DBNull,
' and close the reader before returning. A few methods also write to the database when a row or
' table is missing: they insert a default setting, or create the consecutive table.
' ImprimirCaracteresImpresora keeps the printer name, font name and size in shared fields, and the
' PrintPage handler reads them, so they must be set before Print is called.
Imports System.Data.SqlClient
Imports System.Management
Imports FacturacionElectronicaPV.ImprimirVF_R
Imports System.Drawing.Printing
Partial Public Class ImprimirVF_R
    ''' <summary>
    ''' Printer name set by ImprimirCaracteresImpresora and read later by pd_PrintPageLet, which
    ''' checks it for "p70" to choose the text it draws.
    ''' </summary>
    Dim impEstandar As String
    ''' <summary>
    ''' Company code that ObtenerTextoPreTicket passes to every ticket body builder it calls.
    ''' </summary>
    Dim CodigoEmpresa As Integer
    ''' <summary>
    ''' Font name and size (below) are stored here because the PrintPage handler gets no arguments
    ''' beyond the event, so values must travel through fields.
    ''' </summary>
    Dim strNomFuente As String
    Dim fontSize As Single

    ''' <summary>
    ''' Defaults to True. It returns False only when a row exists and its value equals 0. When no
    ''' row exists for concept 104106, it inserts one with value 1 and 'SI', so later calls find a
    ''' row, and it still returns True.
    ''' </summary>
    Public Function ObtenerFPagoCentrado(bd As ConexionNet) As Boolean
        Dim resu As Boolean = True

        Dim str As String = "select valor_parametro from  genconfig WITH (NOLOCK)  "
        str += "Where codigo_concepto = 104106  and cod_empresa_global = -1 "
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(str)
        If reader.Read() Then
            If Not IsDBNull(reader.Item("valor_parametro")) Then
                ' The comparison with 0 is late-bound, so the column value is converted before
                ' comparing. Any non-zero value gives True.
                If reader.Item("valor_parametro") = 0 Then
                    resu = False
                Else
                    resu = True
                End If
            End If
        Else
            bd.GrabacionBD("INSERT INTO genconfig VALUES (104106," & 1 & ",'SI',-1)")
        End If
        reader.Close()
        Return resu
    End Function

    ' Valor 0: no muestra el impuesto; valor 1: muestra el mensaje de impuesto.
    Public Function ObtenerImpuestoCentrado(bd As ConexionNet) As Boolean
        Dim resu As Boolean = True

        Dim str As String = "select valor_parametro as valor_parametro from  genconfig WITH (NOLOCK) "
        str += "Where codigo_concepto = 104365  and cod_empresa_global = -1 "
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(str)
        If reader.Read() Then
            If Not IsDBNull(reader.Item("valor_parametro")) Then
                If reader.Item("valor_parametro") = 0 Then
                    resu = False
                Else
                    resu = True
                End If
            End If
        Else
            bd.GrabacionBD("INSERT INTO genconfig VALUES (104365," & 1 & ",'SI',-1)")
        End If
        reader.Close()
        Return resu
    End Function

    ' Mensaje de gracias SI / NO
    Public Function ObtenerGraciasCentrado(bd As ConexionNet) As Boolean
        Dim resu As Boolean = True
        Dim str As String = "select valor_parametro as valor_parametro from  genconfig WITH (NOLOCK) "
        str += "Where codigo_concepto = 104636  and cod_empresa_global = -1 "
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(str)
        If reader.Read() Then
            If Not IsDBNull(reader.Item("valor_parametro")) Then
                If reader.Item("valor_parametro") = 0 Then
                    resu = False
                Else
                    resu = True
                End If
            End If
        Else
            bd.GrabacionBD("INSERT INTO genconfig VALUES (104636," & 1 & ",'SI',-1)")
        End If
        reader.Close()
        Return resu
    End Function

    ''' <summary>
    ''' Returns the last stored consecutive for a document type and company, or 0. The table check
    ''' runs first, so on a database without the table the table is created, the query finds no
    ''' rows, and the result is 0. Example: a stored value of 57 for "PV" and company 1 returns 57;
    ''' a DBNull value returns 0.
    ''' </summary>
    Private Function ObtenerUltimoConsecutivo(codEmpresa As Integer, documento As String) As Integer
        Dim resultado As Integer = 0
        If Not ExisteConsecutivoGenFacCon() Then Return resultado

        ' Single quotes in the document type are doubled so the value stays one SQL string
        ' literal.
        Dim str As String = "SELECT CON_VALOR_CONSECUTIVO_ULTIMO FROM GEN_FAC_CONSECUTIVO WHERE CON_TIPO_DOCUMENTO = '" & Replace(documento, "'", "''") & "' and COD_EMPRESA = " & codEmpresa
        Dim drEventos As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If drEventos.Read Then
            resultado = IIf(IsDBNull(drEventos("CON_VALOR_CONSECUTIVO_ULTIMO")), 0, drEventos("CON_VALOR_CONSECUTIVO_ULTIMO"))
        End If
        drEventos.Close()

        Return resultado
    End Function

    ''' <summary>
    ''' Looks the table up in INFORMATION_SCHEMA. When it is absent, the table is created with four
    ''' columns and True is returned, so callers always go on to query it.
    ''' </summary>
    Private Function ExisteConsecutivoGenFacCon() As Boolean
        Dim resultado As Boolean = False
        Dim drEventos As DataTableReader = BD.ConsultaBD_DataTableReader("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'GEN_FAC_CONSECUTIVO'")
        If drEventos.Read Then
            If Not IsDBNull(drEventos("TABLE_NAME")) Then
                If drEventos("TABLE_NAME") = "GEN_FAC_CONSECUTIVO" Then
                    resultado = True
                End If
            End If
        Else
            BD.GrabacionBD("CREATE TABLE GEN_FAC_CONSECUTIVO ( CODIGO_PV INT, CON_TIPO_DOCUMENTO VARCHAR(MAX), COD_EMPRESA INT, CON_VALOR_CONSECUTIVO_ULTIMO INT ) ")
            resultado = True
        End If
        drEventos.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Picks the ticket layout. A pre-ticket is 35 characters wide, uses prefix "PrePV", and passes
    ''' the optional subtotal, tax, surcharge and discount to ObtenerCuerpoTicketDoc. A final ticket
    ''' is 50 wide, uses "PV", and joins the item body and the payment body. The four amount
    ''' arguments are used only on the pre-ticket path.
    ''' </summary>
    Public Function ObtenerTextoPreTicket(ByVal numVenta As Integer, ByVal esPreticket As Boolean, Optional ByVal entrega As String = "0", Optional ByVal cambio As String = "0,00",
                                          Optional ByVal valSubtotal As Double = 0, Optional ByVal valImpuesto As Double = 0, Optional ByVal valrecargo As Double = 0, Optional ByVal valdescuento As Double = 0) As String
        Dim cantCaracteres As Integer = 35
        Dim textoTicket As String = ""
        Dim consec As String = "PV"

        If esPreticket Then
            consec = "PrePV"
            textoTicket = ObtenerCuerpoTicketDoc(cantCaracteres, numVenta, CodigoEmpresa, consec, entrega, cambio, valSubtotal, valImpuesto, valrecargo, valdescuento)
        Else
            cantCaracteres = 50
            textoTicket = ObtenerCuerpoTicketCom(cantCaracteres, numVenta, CodigoEmpresa, consec) + ObtenerCuerpoTicketPago(cantCaracteres, numVenta, CodigoEmpresa, consec, entrega, cambio)
        End If

        Return textoTicket
    End Function

    ''' <summary>
    ''' Removes every occurrence of the text "null" and returns what is left. For example, "Res null
    ''' 18764" becomes "Res  18764", and "null" alone becomes an empty string.
    ''' </summary>
    Private Function ComprobarResolucionValidez(ByVal strValor As String) As String
        Dim resultado As String = ""

        If IsDBNull(strValor) Then
            strValor = ""
        End If
        If strValor.Contains("null") Then
            strValor = strValor.Replace("null", "")
        End If
        If strValor.Length > 0 Then
            resultado = strValor
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' True only when the stored value is exactly "SI". This lookup also requires
    ''' cod_sucursal_global = -1. No row is inserted when the setting is missing, so the result is
    ''' then False.
    ''' </summary>
    Private Function MostrarVtoResolucionDIAN() As Boolean
        Dim resultado As Boolean = False
        Dim strValor As String = "select valor_parametro from  genconfig WITH (NOLOCK)"
        strValor += " Where codigo_concepto = 193653 and cod_empresa_global = -1 and cod_sucursal_global = -1"
        Dim reader As DataTableReader = BD.ConsultaBD_DataTableReader(strValor)
        If reader.Read Then
            If Not IsDBNull(reader.Item("valor_parametro")) Then
                If reader.Item("valor_parametro") = "SI" Then
                    resultado = True
                End If
            End If
        End If
        reader.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Same exact "SI" test as MostrarVtoResolucionDIAN, filtered only by concept 103656 and
    ''' company -1. A missing or null value gives False.
    ''' </summary>
    Private Function MostrarTarjetaPosFactura_PreTicket() As Boolean
        Dim resultado As Boolean = False
        Dim strValor As String = "select valor_parametro from  genconfig WITH (NOLOCK)"
        strValor += " Where codigo_concepto = 103656 and cod_empresa_global = -1"
        Dim reader As DataTableReader = BD.ConsultaBD_DataTableReader(strValor)
        If reader.Read Then
            If Not IsDBNull(reader.Item("valor_parametro")) Then
                If reader.Item("valor_parametro") = "SI" Then
                    resultado = True
                End If
            End If
        End If
        reader.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Returns the resolution text of the first row marked FACE_VIGENTE = 1. The fixed text is kept
    ''' when there is no such row or the column is DBNull.
    ''' </summary>
    Private Function ObtenerNumeroResolucionFactura() As String
        Dim numres As String = "DE: FACTURACION ELECTRONICA"
        Dim str As String = "select top 1 FACE_RESOLUCION_FACTURA  FROM PV_FACTURACION_ELECTRONICA_METODOS WHERE FACE_VIGENTE = 1  "
        Dim drDoctos As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If drDoctos.Read Then
            If Not IsDBNull(drDoctos("FACE_RESOLUCION_FACTURA")) Then
                numres = drDoctos("FACE_RESOLUCION_FACTURA")
            End If
        End If
        drDoctos.Close()
        Return numres
    End Function

    ''' <summary>
    ''' Both equivalence columns are selected, but only FACE_EQUIVALE_1 is returned. "DE: " is the
    ''' fallback.
    ''' </summary>
    Private Function ObtenerEtiquetaVtoResDian() As String
        Dim numres As String = "DE: "
        Dim str As String = "select top 1 FACE_EQUIVALE_1, FACE_EQUIVALE_2  FROM PV_FACTURACION_ELECTRONICA_METODOS WHERE FACE_VIGENTE = 1  "
        Dim drDoctos As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If drDoctos.Read Then
            If Not IsDBNull(drDoctos("FACE_EQUIVALE_1")) Then
                numres = drDoctos("FACE_EQUIVALE_1")
            End If
        End If
        drDoctos.Close()
        Return numres
    End Function

    ''' <summary>
    ''' Counterpart of ObtenerEtiquetaVtoResDian that returns FACE_EQUIVALE_2, with the same "DE: "
    ''' fallback.
    ''' </summary>
    Private Function ObtenerNumeroResolucionVtoResDian() As String
        Dim numres As String = "DE: "
        Dim str As String = "select top 1 FACE_EQUIVALE_2  FROM PV_FACTURACION_ELECTRONICA_METODOS WHERE FACE_VIGENTE = 1  "
        Dim drDoctos As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If drDoctos.Read Then
            If Not IsDBNull(drDoctos("FACE_EQUIVALE_2")) Then
                numres = drDoctos("FACE_EQUIVALE_2")
            End If
        End If
        drDoctos.Close()
        Return numres
    End Function

    ''' <summary>
    ''' Two-step lookup. The subquery takes VALOR_ENTERO from concept 101602 as a third-party code,
    ''' and the outer query reads that party's resolution text from GEN_TER.
    ''' </summary>
    Private Function ObtenerNumeroResolucion() As String
        Dim numres As String = "DE: "
        Dim str As String = "SELECT TOP 1 TER_RESOLUCION_FACTURACION FROM GEN_TER WHERE COD_TERCERO = (SELECT TOP 1 VALOR_ENTERO FROM GENCONFIG WHERE CODIGO_CONCEPTO = '101602')"
        Dim drDoctos As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If drDoctos.Read Then
            If Not IsDBNull(drDoctos("TER_RESOLUCION_FACTURACION")) Then
                numres = drDoctos("TER_RESOLUCION_FACTURACION")
            End If
        End If
        drDoctos.Close()
        Return numres
    End Function

    ''' <summary>
    ''' Returns "" when the company has no row, but "0" when the row exists with a DBNull value.
    ''' Callers can see either result.
    ''' </summary>
    Private Function ObtenerDirTer_GC_PV(codEmpresa As Integer) As String
        Dim valor As String = ""
        Dim str As String = "select valor_caracter as Valor from genconfig WITH (NOLOCK) "
        str += "Where codigo_concepto = 105500 and cod_empresa_global = " & codEmpresa
        Dim rs As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If rs.Read Then
            valor = IIf(IsDBNull(rs("Valor")), "0", rs("Valor"))
        End If
        rs.Close()
        Return valor
    End Function

    ''' <summary>
    ''' Unlike ObtenerDirTer_GC_PV, a missing row and a DBNull value both give an empty string.
    ''' </summary>
    Private Function ObtenerImpConsum_GC_PV(codEmpresa As Integer) As String
        Dim valor As String = ""
        Dim str As String = "select valor_caracter as Valor from genconfig WITH (NOLOCK) "
        str += "Where codigo_concepto = 105604 and cod_empresa_global = " & codEmpresa
        Dim rs As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If rs.Read() Then
            valor = IIf(IsDBNull(rs("Valor")), "", rs("Valor"))
        End If
        rs.Close()
        Return valor
    End Function

    ''' <summary>
    ''' Only checks that a row exists for either concept; the stored value itself is never read.
    ''' </summary>
    Public Function PonerLineaPropina() As Boolean
        Dim resultado As Boolean = False
        Dim reader As DataTableReader = BD.ConsultaBD_DataTableReader("select valor_parametro from  genconfig WITH (NOLOCK) Where codigo_concepto in (103940, 50890)")
        If reader.Read Then
            resultado = True
        End If
        reader.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Codes of 0 or below return 0 without querying. A missing row or a DBNull value also gives 0.
    ''' </summary>
    Public Function ObtenerRecargoSalon(ByVal codigo As Long) As Double
        Dim resultado As Double = 0
        If codigo > 0 Then
            Dim strValor As String = "SELECT VALOR_CONCEPTO FROM PV_RECARGO WHERE COD_RECARGO = " & codigo
            Dim reader As DataTableReader = BD.ConsultaBD_DataTableReader(strValor)
            If reader.Read Then
                resultado = IIf(IsDBNull(reader.Item("VALOR_CONCEPTO")), 0, reader.Item("VALOR_CONCEPTO"))
            End If
            reader.Close()
        End If
        Return resultado
    End Function
    ''' <summary>
    ''' Codes of 0 or below, a missing row, and a DBNull name all give the label "Recargo".
    ''' </summary>
    Public Function ObtenerNombreRecargoSalon(ByVal codigo As Long) As String
        Dim resultado As String = "Recargo"
        If codigo > 0 Then
            Dim strValor As String = "SELECT NOM_RECARGO FROM PV_RECARGO WHERE COD_RECARGO = " & codigo
            Dim reader As DataTableReader = BD.ConsultaBD_DataTableReader(strValor)
            If reader.Read Then
                resultado = IIf(IsDBNull(reader.Item("NOM_RECARGO")), "Recargo", reader.Item("NOM_RECARGO"))
            End If
            reader.Close()
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Returns a label and fills the two ByRef outputs. The outputs are reset to 0 and "SUBTOTAL"
    ''' first, so callers get defaults when no row exists; the label is then empty. Example:
    ''' NOMBRE_CODIGO empty and valor_entero 10 give "Propina 10 %".
    ''' </summary>
    Public Function ObtenerConceptoPropina(ByRef importe As Double, ByRef CalculoSobre As String) As String
        Dim str As String = "select NOMBRE_CODIGO,SOBRE_CALCULO,valor_entero FROM GENCONFIG WHERE CODIGO_CONCEPTO =103940" ' propina
        Dim strresult As String = ""
        CalculoSobre = "SUBTOTAL"
        importe = 0
        Dim reader As DataTableReader = BD.ConsultaBD_DataTableReader(str)
        If reader.Read() Then
            strresult = IIf(IsDBNull(reader.Item("NOMBRE_CODIGO")), "", reader.Item("NOMBRE_CODIGO"))
            If Len(strresult) = 0 Then strresult = "Propina"
            importe = IIf(IsDBNull(reader.Item("valor_entero")), 0, reader.Item("valor_entero"))
            CalculoSobre = IIf(IsDBNull(reader.Item("SOBRE_CALCULO")), "SUBTOTAL", reader.Item("SOBRE_CALCULO"))
            ' CStr of a whole Double has no decimals, so 10 becomes "10".
            strresult = strresult + " " + CStr(importe) + " %"
        End If
        reader.Close()
        Return strresult
    End Function


    ''' <summary>
    ''' True when any of the three queries returns at least one row. Each reader is closed before
    ''' the variable is reused for the next query.
    ''' </summary>
    Public Function CargarSugerenciasPropina() As Boolean
        Dim resultado As Boolean = False
        Dim reader As DataTableReader = BD.ConsultaBD_DataTableReader("select COD_PROPINA, NOM_PROPINA FROM PV_TIPO_PROPINA  WHERE TPR_ESTADO = 'A'")
        If reader.Read Then
            resultado = True
        End If
        reader.Close()
        reader = BD.ConsultaBD_DataTableReader("SELECT COD_CREDITO, NOM_CREDITO FROM pv_creditos WHERE esta_vigente = 1")
        If reader.Read Then
            resultado = True
        End If
        reader.Close()
        reader = BD.ConsultaBD_DataTableReader("select COD_PROPINA, NOM_PROPINA from PV_TIPO_PROPINA where tpr_estado = 'A'")
        If reader.Read Then
            resultado = True
        End If
        reader.Close()

        Return resultado
    End Function

    ' Letras de control de impresora.
    Public Sub ImprimirCaracteresImpresoraGenerica(impresora As String, secuenciaCorte As String, puerto As String, Optional nomFuente As String = "Consolas", Optional tamLetra As String = "72")
        If impresora.Length > 0 Then
            Dim strCadena As String = Chr(&H1B) & "!x"
            If LCase(impresora).Contains("p70") Then
                strCadena += Chr(&O226) & "x"
            End If
            RawPrinterHelper.SendStringToPrinter(impresora, strCadena)
            ' The cut runs only when both the cut sequence and the port are non-empty. VB's And
            ' evaluates both lengths.
            If secuenciaCorte.Length > 0 And puerto.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, puerto)
            End If
        Else
            MsgBox("Verificar que exista algún dispositivo de impresión instalado.", vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Prints one page of control text through the Windows print system rather than raw output.
    ''' Printers whose name contains "p70" are skipped entirely, with no print and no message. The
    ''' size text is in tenths of a point: "72" becomes 7.2. Non-numeric size text makes
    ''' Convert.ToSingle throw.
    ''' </summary>
    Public Sub ImprimirCaracteresImpresora(impresora As String, secuenciaCorte As String, puerto As String, Optional nomFuente As String = "Consolas", Optional tamLetra As String = "72")
        ' Stored in the field before printing because pd_PrintPageLet reads it during Print.
        impEstandar = impresora
        If impEstandar.Length > 0 Then
            If Not LCase(impEstandar).Contains("p70") Then
                fontSize = Convert.ToSingle(tamLetra)
                fontSize = fontSize / 10
                strNomFuente = nomFuente

                Dim ps As Printing.PrintDocument = New Printing.PrintDocument
                ps.PrinterSettings.PrinterName = impEstandar
                ' StandardPrintController prints without showing the progress dialog.
                ps.PrintController = New Printing.StandardPrintController()
                Dim pk As Printing.PaperSource = New Printing.PaperSource()
                pk.SourceName = "Custom"
                ' The paper source is chosen by its raw kind number; the name is only a label.
                pk.RawKind = 276
                ps.DefaultPageSettings.PaperSource = pk

                ' A new PrintDocument is built on each call, so the handler is attached once per
                ' document.
                AddHandler ps.PrintPage, AddressOf pd_PrintPageLet

                ps.Print()
            End If
        Else
            MsgBox("Verificar que exista algún dispositivo de impresión instalado.", vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Draws the control text at the top-left corner with the font stored by
    ''' ImprimirCaracteresImpresora. HasMorePages is never set, so exactly one page prints. The font
    ''' is disposed after each page.
    ''' </summary>
    Private Sub pd_PrintPageLet(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim impEstandarP As String = "\x1B!x"
        If LCase(impEstandar).Contains("p70") Then impEstandarP += "\226x"

        Dim fuente As Font = New Font(strNomFuente, fontSize)
        ev.Graphics.DrawString(impEstandarP, fuente, Brushes.Black, 0, 0)
        fuente.Dispose()
    End Sub
End Class
