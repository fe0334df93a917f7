Partial Class ImprimirVF_F

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property objConexion As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' The layout helpers this printer names in its own words: each hands on to the shared
    ' ticket layout (FormatoTexto).
    Private Function Ajustar_Texto(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarTextoAncho(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function AjustarTextoRecuadro(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function alinDerecha(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function AlineadoRight(ByVal a0, ByVal a1) As String
        Return FormatoTexto.AlinearDerecha(a0, a1)
    End Function
    Private Function CentraLinea(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function Centrar(Optional ByVal a0 = Nothing, Optional ByVal a1 = Nothing, Optional ByVal a2 = Nothing, Optional ByVal a3 = Nothing) As String
        Return FormatoTexto.Centrar(a0, a1)
    End Function
    Private Function Centrar_Texto(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function GenerarSeparadorDashes(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LineaSeparadora(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function LTCaracteresN(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function ProcesarLineaAlineada(ByVal a0, ByVal a1, ByVal a2, ByVal a3) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function ProcesarSeparador(ByVal a0) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function
    Private Function AlinearDerecha(ByVal texto As Object, ByVal ancho As Object) As String
        Return FormatoTexto.AlinearDerecha(texto, ancho)
    End Function

    ''' <summary>
    ''' The ticket's head: the company's trade name, name, tax id and address (EMPRESAS), each
    ''' centred, then a separator.
    ''' </summary>
    Private Function CabeceraVF_F(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal copias As Integer, ByVal abono As Boolean, ByVal albaran As Boolean) As String
        Dim texto As String = ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT EMP_NOMCOMERCIAL, nombre, EMP_CIF, EMP_DIRECCION, EMP_POBLACION, EMP_PROVINCIA FROM EMPRESAS")
        If dr.Read() Then
            For i As Integer = 0 To dr.FieldCount - 1
                If Not IsDBNull(dr(i)) AndAlso CStr(dr(i)).Trim.Length > 0 Then texto &= FormatoTexto.Centrar(CStr(dr(i)).Trim, numCaracteres) & vbCrLf
            Next
        End If
        dr.Close()
        Return texto & FormatoTexto.LineaSeparadora(numCaracteres) & vbCrLf
    End Function

    ''' <summary>
    ''' The document's own lines: what it is (a simplified invoice, or a credit note), its number and
    ''' the sale's date and time (VENTA_LINEA, or TICKET for a ticket).
    ''' </summary>
    Private Function EmpresaVF_F(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal copias As Integer, ByVal abono As Boolean, ByVal albaran As Boolean) As String
        Dim texto As String = FormatoTexto.Centrar(If(abono, "ABONO", "FACTURA SIMPLIFICADA"), numCaracteres) & vbCrLf
        texto &= FormatoTexto.AlinearTexto("Nº: " & numVenta, numCaracteres) & vbCrLf
        Dim fecha As Object = Nothing
        For Each tabla In {"VENTA_LINEA", "TICKET"}
            Dim comando As New OleDb.OleDbCommand("SELECT FECHA FROM " & tabla & " WHERE ID = ?", bd._conexion)
            comando.Parameters.AddWithValue("@id", numVenta)
            fecha = comando.ExecuteScalar()
            If fecha IsNot Nothing Then Exit For
        Next
        If fecha IsNot Nothing AndAlso Not IsDBNull(fecha) Then
            texto &= FormatoTexto.AlinearTexto("Fecha: " & CDate(fecha).ToString("dd/MM/yyyy HH:mm"), numCaracteres) & vbCrLf
        End If
        Return texto & FormatoTexto.LineaSeparadora(numCaracteres) & vbCrLf
    End Function

    ''' <summary>
    ''' The sale's lines (description, units and amount), its total, what was handed over and the
    ''' change, then the VERI*FACTU mark and the address of its QR when the record has one.
    ''' </summary>
    Private Function CuerpoVF_F(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal copias As Integer, ByVal abono As Boolean,
                                ByVal albaran As Boolean, ByVal entrega As String, ByVal cambio As String) As String
        Dim texto As String = ""
        Dim total As Double = 0
        Dim anchoImporte As Integer = Math.Min(10, Math.Max(numCaracteres \ 4, 1))
        For Each tabla In {"venta_linea_nutricion", "ticket_nutricion"}
            Dim comando As New OleDb.OleDbCommand("SELECT descripcion, unidades, importe_importe FROM " & tabla & " WHERE linea_id = ?", bd._conexion)
            comando.Parameters.AddWithValue("@linea", numVenta)
            Using dr = comando.ExecuteReader()
                While dr.Read()
                    Dim importe As Double = If(IsDBNull(dr("importe_importe")), 0, CDbl(dr("importe_importe")))
                    Dim linea As String = If(IsDBNull(dr("unidades")), "", CStr(dr("unidades")) & " ") & If(IsDBNull(dr("descripcion")), "", CStr(dr("descripcion")))
                    texto &= FormatoTexto.AlinearTexto(linea, numCaracteres - anchoImporte) & FormatoTexto.AlinearDerecha(FormatNumber(importe, numDecimales), anchoImporte) & vbCrLf
                    total += importe
                End While
            End Using
            If texto.Length > 0 Then Exit For
        Next
        texto &= FormatoTexto.LineaSeparadora(numCaracteres) & vbCrLf
        texto &= FormatoTexto.AlinearTexto("TOTAL", numCaracteres - anchoImporte) & FormatoTexto.AlinearDerecha(FormatNumber(If(abono, -Math.Abs(total), total), numDecimales), anchoImporte) & vbCrLf
        If Not albaran AndAlso Val(entrega) <> 0 Then
            texto &= FormatoTexto.AlinearTexto("Entregado", numCaracteres - anchoImporte) & FormatoTexto.AlinearDerecha(entrega, anchoImporte) & vbCrLf
            texto &= FormatoTexto.AlinearTexto("Cambio", numCaracteres - anchoImporte) & FormatoTexto.AlinearDerecha(cambio, anchoImporte) & vbCrLf
        End If
        texto &= vbCrLf & FormatoTexto.Centrar("VERI*FACTU", numCaracteres) & vbCrLf
        Dim qr As New OleDb.OleDbCommand("SELECT url_qr FROM facturas_electronicas_pvarios WHERE id_venta = ?", bd._conexion)
        qr.Parameters.AddWithValue("@venta", numVenta)
        Dim url As Object = qr.ExecuteScalar()
        If url IsNot Nothing AndAlso Not IsDBNull(url) Then texto &= FormatoTexto.AjustarTexto(CStr(url), numCaracteres) & vbCrLf
        Return texto
    End Function

    ''' <summary>Whether the sale number goes out encrypted: it does when the shop has an access key.</summary>
    Private Function IsEncryptNumVenta() As Boolean
        Return clave_acceso.Length > 0
    End Function

    ''' <summary>The sale's number on its own line (for the cut ticket to be told apart), then the cut.</summary>
    Private Sub CortarTicketNumero(ByVal impresora As String, ByVal numVenta As Long)
        RawPrinterHelper.SendStringToPrinter(impresora, vbCrLf & numVenta & vbCrLf & vbCrLf & Chr(29) & "V" & Chr(1))
    End Sub

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function AjustarTexto(ByVal a0 As Object, ByVal a1 As Object, Optional ByVal a2 As Object = Nothing, Optional ByVal a3 As HorizontalAlignment = HorizontalAlignment.Left) As String
        ' Wrapped to the width, or, called with the alignment arguments, aligned within it.
        If a2 Is Nothing Then Return FormatoTexto.AjustarTexto(a0, a1)
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function AlinearTexto(ByVal a0 As Object, Optional ByVal a1 As Object = 0, Optional ByVal a2 As Object = False, Optional ByVal a3 As HorizontalAlignment = HorizontalAlignment.Left) As String
        Return FormatoTexto.AlinearTexto(a0, a1, a2, a3)
    End Function
    Private Function Centrar_Texto_Punteado(ByVal a0 As Object) As String
        Return FormatoTexto.RepetirCaracter(a0, "."c)
    End Function
    Private Function DividirTextoEnLineas(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function Justificar_Texto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object) As String
        Return FormatoTexto.Extremos(a0, a1, a2)
    End Function
    Private Function PartirTextoEnLineas(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function PasarCaracteresExtranyosImpresora(ByVal a0 As Object) As String
        Return FormatoTexto.QuitarAcentos(a0)
    End Function
    Private Function PonerEnRenglones(ByVal a0 As Object, ByVal a1 As Object) As String
        Return FormatoTexto.AjustarTexto(a0, a1)
    End Function
    Private Function obtenerCadenaLineaHorizontal(ByVal a0 As Object) As String
        Return FormatoTexto.LineaSeparadora(a0)
    End Function

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private bFormatoAmplio As Object
    Private ConfigImp As Object
    Private formatoAncho As Object
    Private img_h As Object
    Private img_w As Object
    Private limiteCaracteresPorLineaProducto As Object
    Private logoAltoDestino As Object
    Private logoAnchoDestino As Object
    Private numeroLineasFactura As Object
    Private numeroRecibi As Object
    Private omitirCifNifEmpresa As Object

    ' More layout helpers under this printer's own names, handing on to the shared ticket layout.
    Private Function FormatearLineaImpuesto(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object) As String
        Return FormatoTexto.TresColumnas(a0, a1, a2, a3)
    End Function

End Class
