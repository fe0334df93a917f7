''' <summary>
''' Manages per-line lot assignments for sales in the Lotes, LoteVentaLis, LoteFacturaRealLis and
''' HistoricoStock_Lote tables, building SQL text with values concatenated in and sending it through
''' a ConexionNet. A draft sale (NumVenta in LoteVentaLis) gets its lot in one of two ways: by FIFO
''' through ObtenerLoteFIFO, called from GetOrCreateLoteSeleccionado or AsegurarLoteParaLineaTemp,
''' or by an explicit choice in SetLoteSeleccionado or GuardarLoteEnLineaTemp. To edit a saved
''' invoice, PasarLotes_Factura_a_Temp copies its rows into the draft.
''' Comprobacion_Guardar_Lotes_Modificacion then compares draft quantities with the saved ones and
''' adjusts Lotes.Stock, and GuardarLotesFacturaDesdeTemp replaces the saved rows with the draft.
''' Text values pass through TextoSql, and numbers are formatted with the invariant culture while
''' dates use the current culture's short format.
''' </summary>
Public Module FuncionesProductosLotes

    ' ============================================================
    '  FUNCIONES LOTEVENTALIS (ventas TEMP)
    ' ============================================================

    ''' <summary>
    ''' Devuelve el Lote que cumple FIFO para un producto dado:
    ''' el más antiguo (por FechaCaducidad) con Stock > 0.
    ''' Si no hay lotes, devuelve Nothing.
    ''' </summary>
    Private Function TextoSql(valor As String) As String
        ' Nothing becomes an empty string and each single quote is doubled, so a'b is returned as
        ' a''b and can sit inside a quoted SQL literal.
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Picks the in-stock lot of the product with the earliest FechaCaducidad and breaks ties by
    ''' the lower Idlote, so of two lots with the same expiry the one with the smaller id is chosen.
    ''' Returns Nothing when the product has no lot with Stock above zero. Cantidad is set to 0
    ''' because the result describes a lot, not a quantity taken from it.
    ''' </summary>
    Public Function ObtenerLoteFIFO(bd As ConexionNet, codigo As Long) As LoteConsumo
        Dim sql = "SELECT TOP 1 Idlote, Lote, FechaCaducidad, Stock, Coste, Precio" &
                  " FROM Lotes WHERE CodigoProducto = " & codigo &
                  " AND Stock > 0 ORDER BY FechaCaducidad ASC, Idlote ASC"
        Dim dr = bd.ConsultaBD_DataTableReader(sql)
        If Not dr.Read() Then
            Return Nothing
        End If
        ' A null Lote, Coste or Precio reads as empty text or 0, and a null FechaCaducidad becomes
        ' an empty Date?.
        Dim lote As New LoteConsumo With {
            .IdLote = dr("Idlote"),
            .Lote = If(IsDBNull(dr("Lote")), "", CStr(dr("Lote"))),
            .FechaCaducidad = If(IsDBNull(dr("FechaCaducidad")), New Date?, CDate(dr("FechaCaducidad"))),
            .Coste = If(IsDBNull(dr("Coste")), 0.0, CDbl(dr("Coste"))),
            .Precio = If(IsDBNull(dr("Precio")), 0.0, CDbl(dr("Precio"))),
            .Cantidad = 0
        }
        Return lote
    End Function

    ''' <summary>
    ''' Obtiene o asigna (FIFO lazy) un Lote para una línea de venta TEMP.
    ''' </summary>
    Public Function GetOrCreateLoteSeleccionado(bd As ConexionNet, numVentaTemp As Long, indiceLinea As Long, codigo As Long) As LoteConsumo
        ' 1) Si ya existe en LoteVentaLis → devolverlo directamente
        Dim sql As String = "SELECT * FROM LoteVentaLis WHERE NumVenta = " & numVentaTemp & " AND IndiceLinea = " & indiceLinea
        ' The lookup uses only the sale and line, so an existing row is returned whatever its
        ' CodigoProducto; codigo matters only when FIFO has to pick a lot.
        Dim dr = bd.ConsultaBD_DataTableReader(sql)
        ' Only the first matching row is used.
        If dr.Read() Then
            Dim sel As LoteConsumo = New LoteConsumo()
            sel.IdLote = dr("Idlote")
            sel.Lote = If(IsDBNull(dr("Lote")), "", CStr(dr("Lote")))
            sel.FechaCaducidad = If(IsDBNull(dr("FechaCaducidad")), New Date?, CDate(dr("FechaCaducidad")))
            sel.Coste = If(IsDBNull(dr("Coste")), 0.0, CDbl(dr("Coste")))
            sel.Precio = If(IsDBNull(dr("Precio")), 0.0, CDbl(dr("Precio")))
            dr.Close()
            Return sel
        End If
        dr.Close()
        ' 2) No existe → calcular FIFO y guardar
        Dim loteFIFO = ObtenerLoteFIFO(bd, codigo)
        ' When no lot is in stock nothing is written and Nothing is returned, so the next call for
        ' this line tries FIFO again.
        If loteFIFO Is Nothing Then
            Return Nothing
        End If
        ' campos is a comma-terminated list of name = value pairs, the form every insert and
        ' update here passes to ConexionNet. Cantidad is not written.
        Dim campos As String = ""
        campos = campos & "NumVenta = " & numVentaTemp & ","
        campos = campos & " IndiceLinea = " & indiceLinea & ","
        campos = campos & " CodigoProducto = " & codigo & ","
        campos = campos & " Idlote = " & loteFIFO.IdLote & ","
        ' An empty lot name is stored as a single space, so reading it back later gives a space
        ' rather than an empty string.
        campos = campos & " Lote = '" & TextoSql(CStr(IIf(loteFIFO.Lote = "", " ", loteFIFO.Lote))) & "',"
        ' ToShortDateString follows the current culture. Coste and Precio use the invariant
        ' culture, so 2.5 is always written as 2.5.
        campos = campos & " FechaCaducidad = '" & If(loteFIFO.FechaCaducidad.HasValue, loteFIFO.FechaCaducidad.Value.ToShortDateString(), " ") & "',"
        campos = campos & " Coste = " & loteFIFO.Coste.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
        campos = campos & " Precio = " & loteFIFO.Precio.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
        ' The object returned is the FIFO lot itself, so its Cantidad is 0.
        bd.Insert_BD_Local("LoteVentaLis", campos, "", False, "")
        Return loteFIFO
    End Function

    ''' <summary>
    ''' Guarda o actualiza en LoteVentaLis el lote seleccionado por el usuario para una línea TEMP.
    ''' </summary>
    Public Sub SetLoteSeleccionado(bd As ConexionNet, numVentaTemp As Long, indiceLinea As Long, codigo As Long, idLote As Long, lote As String, fechaCad As Date?, coste As Double, precio As Double)
        ' Comprobar si ya existe
        Dim ds = bd.ConsultaBD_DataTable("SELECT * FROM LoteVentaLis WHERE NumVenta = " & numVentaTemp & " AND IndiceLinea = " & indiceLinea)
        ' One field list serves both branches. On update it overwrites the lot fields of the line
        ' and leaves NumVenta, IndiceLinea and Cantidad as they are.
        Dim condi As String = ""
        condi = condi & " CodigoProducto = " & codigo & ","
        condi = condi & " Idlote = " & idLote & ","
        condi = condi & " Lote = '" & TextoSql(CStr(IIf(lote = "", " ", lote))) & "',"
        condi = condi & " FechaCaducidad = '" & If(fechaCad.HasValue, fechaCad.Value.ToShortDateString(), " ") & "',"
        condi = condi & " Coste = " & Convert.ToString(coste, System.Globalization.CultureInfo.InvariantCulture) & ","
        condi = condi & " Precio = " & Convert.ToString(precio, System.Globalization.CultureInfo.InvariantCulture) & ","

        ' Upsert keyed on NumVenta and IndiceLinea: an existing line is updated through that same
        ' condition; otherwise a new row is inserted, still without Cantidad.
        If ds.Rows.Count > 0 Then
            bd.Update_BD_Local("LoteVentaLis", condi, "", False, "NumVenta = " & numVentaTemp & " AND IndiceLinea = " & indiceLinea, False, "", "", "", -1)
        Else
            ' The key fields are prefixed, so the insert list reads NumVenta = n, IndiceLinea = i,
            ' then the lot fields.
            condi = "NumVenta = " & numVentaTemp & ", IndiceLinea = " & indiceLinea & ", " & condi
            bd.Insert_BD_Local("LoteVentaLis", condi, "", False, "")
        End If
    End Sub

    ''' <summary>
    ''' Garantiza que la línea TEMP tiene un registro en LoteVentaLis (asignado por FIFO si no existe).
    ''' </summary>
    Public Sub AsegurarLoteParaLineaTemp(bd As ConexionNet, numVenta As Long, indiceLinea As Long, codigo As Long)
        ' Verificar si ya existe
        Dim sql = "SELECT * FROM LoteVentaLis WHERE NumVenta = " & numVenta & " AND IndiceLinea = " & indiceLinea & " AND CodigoProducto = " & codigo
        ' Unlike GetOrCreateLoteSeleccionado, this check also requires CodigoProducto. A row for
        ' the same line under another product code does not count, and a second row is then
        ' inserted.
        Dim dr = bd.ConsultaBD_DataTableReader(sql)
        Dim existe = dr.Read()
        dr.Close()
        ' Nothing changes when a row already exists or, below, when the product has no lot in
        ' stock; the caller is not told which case happened.
        If existe Then
            Exit Sub
        End If
        Dim loteFIFO = ObtenerLoteFIFO(bd, codigo)
        If loteFIFO Is Nothing Then
            Exit Sub
        End If
        ' Same fields and formatting as the insert in GetOrCreateLoteSeleccionado, again without
        ' Cantidad.
        Dim campos As String = ""
        campos = campos & "NumVenta = " & numVenta & ","
        campos = campos & " IndiceLinea = " & indiceLinea & ","
        campos = campos & " CodigoProducto = " & codigo & ","
        campos = campos & " Idlote = " & loteFIFO.IdLote & ","
        campos = campos & " Lote = '" & TextoSql(CStr(IIf(loteFIFO.Lote = "", " ", loteFIFO.Lote))) & "',"
        campos = campos & " FechaCaducidad = '" & If(loteFIFO.FechaCaducidad.HasValue, loteFIFO.FechaCaducidad.Value.ToShortDateString(), " ") & "',"
        campos = campos & " Coste = " & Convert.ToString(loteFIFO.Coste, System.Globalization.CultureInfo.InvariantCulture) & ","
        campos = campos & " Precio = " & Convert.ToString(loteFIFO.Precio, System.Globalization.CultureInfo.InvariantCulture) & ","
        bd.Insert_BD_Local("LoteVentaLis", campos, "", False, "")
    End Sub

    ''' <summary>
    ''' Comprueba si un producto usa lotes.
    ''' </summary>
    Public Function ProductoUsaLotes(bd As ConexionNet, codigo As Long) As Boolean
        ' A missing product and a null UsaLotes both mean the product does not use lots.
        Dim sql = "SELECT UsaLotes FROM maex_Arti WHERE CodigoProducto = " & codigo
        Dim dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read() Then
            Dim val As Object = dr("UsaLotes")
            dr.Close()
            If IsDBNull(val) Then
                Return False
            End If
            ' CBool handles both boolean and numeric columns, where any non-zero value such as 1
            ' or -1 gives True.
            Return CBool(val) OrElse (TypeOf val Is Integer AndAlso CInt(val) <> 0)
        End If
        dr.Close()
        Return False
    End Function

    ''' <summary>
    ''' Pasa los lotes de la FacturaReal a la Lista (VentaTemp).
    ''' </summary>
    Public Sub PasarLotes_Factura_a_Temp(bd As ConexionNet, numFacReal As Long, NumVentaTemp As Long)
        ' Borrar los lotes de la temporal
        bd.GrabacionBD("DELETE FROM LoteVentaLis WHERE NumVenta = " & NumVentaTemp)
        ' Pasar los lotes de la Factura Real a la temporal
        Dim sql As String = "INSERT INTO LoteVentaLis (NumVenta, IndiceLinea, CodigoProducto, Idlote, Lote, FechaCaducidad, Coste, Precio, Cantidad) " &
                            "SELECT " & NumVentaTemp & ", LoteFacturaRealLis.IndiceLinea, LoteFacturaRealLis.CodigoProducto, LoteFacturaRealLis.Idlote, LoteFacturaRealLis.Lote, " &
                            "LoteFacturaRealLis.FechaCaducidad, LoteFacturaRealLis.Coste, LoteFacturaRealLis.Precio, LoteFacturaRealLis.Cantidad FROM LoteFacturaRealLis " &
                            "WHERE LoteFacturaRealLis.NumVenta = " & numFacReal
        ' Every row of the invoice, whatever its NumVersion or EsBoleta, is copied with its own
        ' line, product, lot and Cantidad; only NumVenta is replaced by the draft number. The
        ' delete before it keeps old draft rows from mixing with the copy.
        bd.GrabacionBD(sql)
    End Sub

    ''' <summary>
    ''' Carries one lot's id, name, expiry, cost and price between the readers and writers here.
    ''' Only ObtenerLoteFIFO sets Cantidad, to 0; the other readers leave it at its default.
    ''' </summary>
    Public Class LoteConsumo
        Public Property IdLote As Long
        Public Property Lote As String
        Public Property FechaCaducidad As Date?
        Public Property Cantidad As Double
        Public Property Coste As Double
        Public Property Precio As Double
    End Class

    ''' <summary>
    ''' Reads the saved invoice row for a line and product, or Nothing when there is none. When
    ''' several rows match, for example one per version, only the first one the reader yields is
    ''' used.
    ''' </summary>
    Public Function LeerLoteFacturaReal(bd As ConexionNet, facturaReal As Long, indiceLinea As Long, codigo As Long) As LoteConsumo
        Dim sql = "SELECT * FROM LoteFacturaRealLis WHERE NumVenta = " & facturaReal & " AND IndiceLinea = " & indiceLinea & " AND CodigoProducto = " & codigo
        Dim dr = bd.ConsultaBD_DataTableReader(sql)
        If Not dr.Read() Then
            dr.Close()
            Return Nothing
        End If
        Dim lote As New LoteConsumo With {
        .IdLote = dr("Idlote"),
        .Lote = If(IsDBNull(dr("Lote")), "", CStr(dr("Lote"))),
        .FechaCaducidad = If(IsDBNull(dr("FechaCaducidad")), New Date?, CDate(dr("FechaCaducidad"))),
        .Coste = If(IsDBNull(dr("Coste")), 0.0, CDbl(dr("Coste"))),
        .Precio = If(IsDBNull(dr("Precio")), 0.0, CDbl(dr("Precio")))
        }
        dr.Close()
        Return lote
    End Function

    ''' <summary>
    ''' Reads the current Stock, adds the amount in code and writes the sum back; for example, 7
    ''' plus 3 writes 10. An unknown Idlote is ignored.
    ''' </summary>
    Public Sub SumarStockLote(bd As ConexionNet, idLote As Long, cantidad As Double)
        Dim ds = bd.ConsultaBD_DataTable("SELECT Stock FROM Lotes WHERE Idlote = " & idLote)
        If ds.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim stockAnterior As Double = ds.Rows(0)("Stock")
        bd.Update_BD_Local("Lotes",
            "Stock = " & (stockAnterior + cantidad).ToString(System.Globalization.CultureInfo.InvariantCulture) & ",",
            "",
            False,
            "Idlote = " & idLote,
            False, "", "", "", -1)
    End Sub

    ''' <summary>
    ''' Same pattern as SumarStockLote but subtracting, with no lower bound, so stock 3 minus 5
    ''' writes -2. DescontarStockLote is the variant that refuses when stock would go below the
    ''' amount.
    ''' </summary>
    Public Sub RestarStockLote(bd As ConexionNet, idLote As Long, cantidad As Double)
        Dim ds = bd.ConsultaBD_DataTable("SELECT Stock FROM Lotes WHERE Idlote = " & idLote)
        If ds.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim stockActual As Double = ds.Rows(0)("Stock")
        bd.Update_BD_Local("Lotes",
            "Stock = " & Convert.ToString((stockActual - cantidad), System.Globalization.CultureInfo.InvariantCulture) & ",",
            "",
            False,
            "Idlote = " & idLote,
            False, "", "", "", -1)
    End Sub

    Public Sub Comprobacion_Guardar_Lotes_Modificacion(bd As ConexionNet, NumVentaTemp As Long, facturaReal As Long, esBoleta As Boolean)

        ' 1) Leer ultima modificacion general
        Dim sql As String = "SELECT * FROM LoteFacturaRealLis WHERE LoteFacturaRealLis.NumVenta = " & facturaReal
        ' A result of -1 (no saved rows) or 0 keeps the unfiltered query, so rows of all versions
        ' of the invoice are compared.
        Dim numVer = ObtenerNumUltimaModificacionLotes(bd, facturaReal, esBoleta)
        If numVer > 0 Then
            sql = "SELECT * FROM LoteFacturaRealLis WHERE LoteFacturaRealLis.NumVenta = " & facturaReal & " AND LoteFacturaRealLis.NumVersion = " & numVer
        End If
        Dim drPrev = bd.ConsultaBD_DataTableReader(sql)
        ' The first pass walks the saved rows and matches each one to the draft by line and lot
        ' id, adjusting stock by the difference in Cantidad.
        While drPrev.Read()
            Dim prevLoteId As Long = drPrev("Idlote")
            Dim prevIndiceLinea As Long = drPrev("IndiceLinea")
            Dim prevCantidad As Double = drPrev("Cantidad")
            Dim prevCodigo As Long = drPrev("CodigoProducto")
            Dim sqlModVentaTemp As String = "SELECT * FROM LoteVentaLis WHERE LoteVentaLis.NumVenta = " & NumVentaTemp & " AND LoteVentaLis.Idlote = " & prevLoteId & " AND LoteVentaLis.IndiceLinea = " & prevIndiceLinea
            Dim drVenta = bd.ConsultaBD_DataTableReader(sqlModVentaTemp)
            If drVenta.Read() Then
                Dim listaCantidad As Double = drVenta("Cantidad")
                drVenta.Close()
                ' For example, saved 5 and draft 8 give +3, which is taken from the draft line's
                ' lot; saved 5 and draft 2 give -3, and 3 units go back to the lot of the saved
                ' row. Equal quantities change nothing.
                If listaCantidad <> prevCantidad Then
                    Dim incremento As Double = listaCantidad - prevCantidad
                    If incremento > 0 Then
                        ConsumirStockLoteLinea(bd, NumVentaTemp, prevIndiceLinea, prevLoteId, incremento)
                    Else
                        ' Stock que se libera → sumar de nuevo al lote
                        Dim loteABorrar = FuncionesProductosLotes.LeerLoteFacturaReal(bd, facturaReal, prevIndiceLinea, prevCodigo)
                        If loteABorrar IsNot Nothing Then
                            SumarStockLote(bd, loteABorrar.IdLote, Math.Abs(incremento))
                        End If
                    End If
                End If
            Else
                ' No draft row has this lot on this line, because the line was removed or moved to
                ' another lot, so the whole saved quantity goes back to the lot.
                drVenta.Close()
                ' No existe en la Lista → el lote queda libre, sumar todo
                Dim loteABorrar = FuncionesProductosLotes.LeerLoteFacturaReal(bd, facturaReal, prevIndiceLinea, prevCodigo)
                If loteABorrar IsNot Nothing Then
                    SumarStockLote(bd, loteABorrar.IdLote, prevCantidad)
                End If
            End If
        End While
        drPrev.Close()

        ' 2) COMPROBAR qué lotes hay en la Lista que NO estaban en la factura (nuevos lotes)
        Dim sqlNew As String = "SELECT * FROM LoteVentaLis WHERE LoteVentaLis.NumVenta = " & NumVentaTemp
        Dim drNew = bd.ConsultaBD_DataTableReader(sqlNew)
        While drNew.Read()
            Dim newLoteId As Long = drNew("Idlote")
            Dim newIndiceLinea As Long = drNew("IndiceLinea")
            Dim newCantidad As Double = drNew("Cantidad")

            ' Primero veo si en la factura original ya existia ese lote en esa linea
            Dim sqlOrig = "SELECT * FROM LoteFacturaRealLis WHERE LoteFacturaRealLis.NumVenta = " &
                          facturaReal & " AND LoteFacturaRealLis.Idlote = " & newLoteId &
                          " AND LoteFacturaRealLis.IndiceLinea = " & newIndiceLinea

            Dim drOrig = bd.ConsultaBD_DataTableReader(sqlOrig)
            Dim existeEnFactura As Boolean = drOrig.Read()
            drOrig.Close()

            If Not existeEnFactura Then
                ' Es un lote nuevo en la lista → consumir stock
                ConsumirStockLoteLinea(bd, NumVentaTemp, newIndiceLinea, newLoteId, newCantidad)
            End If
        End While
        drNew.Close()

    End Sub

    ''' <summary>
    ''' Returns the highest NumVersion stored for the invoice, or -1 when there are no rows or the
    ''' maximum is null.
    ''' </summary>
    Public Function ObtenerNumUltimaModificacionLotes(bd As ConexionNet, numFactura As Long, esBoleta As Boolean) As Long

        Dim NumVersion As Long = -1
        ' esBoleta is concatenated as its VB text, True or False.
        Dim sql As String = "SELECT MAX(Version) AS Version FROM " &
                            "(SELECT LoteFacturaRealLis.NumVersion AS Version FROM LoteFacturaRealLis " &
                            "WHERE LoteFacturaRealLis.NumVenta = " & numFactura & " AND EsBoleta = " & esBoleta &
                            ") AS TB"
        ' For Sybase connection strings the EsBoleta condition is left out, so the maximum covers
        ' every row with that NumVenta.
        If bd._conexion.ConnectionString.Contains("Sybase") Or bd._conexion.ConnectionString.Contains("ASEOLEDB") Or bd._conexion.ConnectionString.Contains("msdasybase") Then
            sql = "SELECT MAX(Version) AS Version FROM " &
                  "(SELECT LoteFacturaRealLis.NumVersion AS Version FROM LoteFacturaRealLis " &
                  "WHERE LoteFacturaRealLis.NumVenta = " & numFactura &
                  ") AS TB"
        End If
        ' The Informix query text is the same as the default one.
        If bd._conexion.ConnectionString.Contains("Informix") Or bd._conexion.ConnectionString.Contains("Ifxoledbc.2") Or bd._conexion.ConnectionString.Contains("Ifxoledbc") Or bd._conexion.ConnectionString.ToUpper().Contains("INFORMIX") Or bd._conexion.ConnectionString.ToUpper().Contains("IFXOLEDBC") Then
            sql = "SELECT MAX(Version) AS Version FROM " &
                  "(SELECT LoteFacturaRealLis.NumVersion AS Version FROM LoteFacturaRealLis " &
                  "WHERE LoteFacturaRealLis.NumVenta = " & numFactura & " AND EsBoleta = " & esBoleta &
                  ") AS TB"
        End If
        Dim dr = bd.ConsultaBD_DataTableReader(sql)

        If dr.Read AndAlso Not IsDBNull(dr("Version")) Then
            NumVersion = dr("Version")
        End If
        dr.Close()

        Return NumVersion
    End Function

    ''' <summary>
    ''' Finds the line's lot through GetOrCreateLoteSeleccionado, which may first assign and store a
    ''' FIFO lot, then subtracts cantidad from that lot's Stock with no floor. The codigo parameter
    ''' is only passed on, as the product code used for FIFO.
    ''' </summary>
    Private Sub ConsumirStockLoteLinea(bd As ConexionNet,
                                       numVentaTemp As Long,
                                       indiceLinea As Long,
                                       codigo As Long,
                                       cantidad As Double)
        Dim sel = GetOrCreateLoteSeleccionado(bd, numVentaTemp, indiceLinea, codigo)
        ' With no stored lot and none in stock, nothing is subtracted.
        If sel Is Nothing Then
            Return
        End If
        RestarStockLote(bd, sel.IdLote, cantidad)
    End Sub

    ''' <summary>
    ''' Removes every draft lot row of the sale, with the same statement as the first step of
    ''' PasarLotes_Factura_a_Temp.
    ''' </summary>
    Public Sub LimpiarLotesTemporales(bd As ConexionNet, numVentaTemp As Long)
        bd.GrabacionBD("DELETE FROM LoteVentaLis WHERE NumVenta = " & numVentaTemp)
    End Sub

    ''' <summary>
    ''' Writes one saved invoice row from a LoteConsumo, treating empty values the same way as the
    ''' draft inserts. Cantidad and NumVersion are not written, whereas GuardarLotesFacturaDesdeTemp
    ''' does copy Cantidad.
    ''' </summary>
    Public Sub InsertarLoteEnDetalleReal(bd As ConexionNet, numFacturaReal As Long, indiceLinea As Long, codigo As Long, sel As LoteConsumo)
        Dim campos As String = ""
        campos = campos & " NumVenta = " & numFacturaReal & ","
        campos = campos & " IndiceLinea = " & indiceLinea & ","
        campos = campos & " CodigoProducto = " & codigo & ","
        campos = campos & " Idlote = " & sel.IdLote & ","
        campos = campos & " Lote = '" & TextoSql(CStr(IIf(sel.Lote = "", " ", sel.Lote))) & "',"
        campos = campos & " FechaCaducidad = '" & If(sel.FechaCaducidad.HasValue, sel.FechaCaducidad.Value.ToShortDateString(), " ") & "',"
        campos = campos & " Coste = " & Convert.ToString(sel.Coste, System.Globalization.CultureInfo.InvariantCulture) & ","
        campos = campos & " Precio = " & Convert.ToString(sel.Precio, System.Globalization.CultureInfo.InvariantCulture) & ","
        bd.Insert_BD_Local("LoteFacturaRealLis", campos, "", False, "")
    End Sub

    ''' <summary>
    ''' Subtracts only when there is enough stock. Stock 3 with cantidad 5 leaves the row untouched
    ''' and gives the caller no signal; stock 5 with cantidad 5 writes 0.
    ''' </summary>
    Public Sub DescontarStockLote(bd As ConexionNet, idLote As Long, cantidad As Double)
        Dim ds = bd.ConsultaBD_DataTable("SELECT Stock FROM Lotes WHERE Idlote = " & idLote)
        If ds.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim stockActual As Double = ds.Rows(0)("Stock")
        If stockActual < cantidad Then
            Exit Sub
        End If
        Dim cicond As String = "Stock = " & Convert.ToString((stockActual - cantidad), System.Globalization.CultureInfo.InvariantCulture) & ","
        bd.Update_BD_Local("Lotes", cicond, "", False, "Idlote = " & idLote, False, "", "", "", -1)
    End Sub

    ''' <summary>
    ''' Appends one stock movement row to HistoricoStock_Lote. Unlike the other methods here, codigo
    ''' is text and is written quoted.
    ''' </summary>
    Public Sub GrabarSalidaHistoricoStock_Lote(bd As ConexionNet, codigo As String, producto As String,
                                               unidades As Double, numfacreal As Long, AbonoVenta As Boolean,
                                               idLote As Long, lote As String, fechaCad As Date?)
        Dim campos As String = ""
        campos = campos & " codigoarticulo = '" & TextoSql(codigo) & "',"
        campos = campos & " descripcion = '" & TextoSql(producto) & "',"
        campos = campos & " unidades = " & Convert.ToString(unidades, System.Globalization.CultureInfo.InvariantCulture) & ","
        ' The movement date is today, written in the current culture's short date format.
        campos = campos & " fecha_stock = '" & Date.Now.ToShortDateString() & "',"
        campos = campos & " numfactura = " & numfacreal & ","
        ' AbonoVenta only picks the type label; unidades is stored as given and its sign is not
        ' changed.
        If AbonoVenta Then
            campos = campos & " tipo = 'AbonoVenta',"
        Else
            campos = campos & " tipo = 'Venta',"
        End If
        campos = campos & " Idlote = " & idLote & ","
        campos = campos & " Lote = '" & TextoSql(CStr(IIf(lote = "", " ", lote))) & "',"
        campos = campos & " FechaCaducidad = '" & If(fechaCad.HasValue, fechaCad.Value.ToShortDateString(), " ") & "',"
        bd.Insert_BD_Local("HistoricoStock_Lote", campos, "", False, "")
    End Sub

    ''' <summary>
    ''' Same lookup as the first step of GetOrCreateLoteSeleccionado, but it never assigns a lot and
    ''' returns Nothing when there is no row. Stock in the returned LoteSel is not filled, so it
    ''' stays 0.
    ''' </summary>
    Public Function LeerLoteDeLineaTemp(bd As ConexionNet, numVentaTemp As Long, indiceLinea As Long) As LoteSel
        Dim sql As String = "SELECT * FROM LoteVentaLis WHERE NumVenta = " & numVentaTemp & " AND IndiceLinea = " & indiceLinea
        Dim dr = bd.ConsultaBD_DataTableReader(sql)
        If Not dr.Read() Then
            dr.Close()
            Return Nothing
        End If
        Dim lote As New LoteSel With {
            .IdLote = dr("Idlote"),
            .Lote = If(IsDBNull(dr("Lote")), "", CStr(dr("Lote"))),
            .FechaCaducidad = If(IsDBNull(dr("FechaCaducidad")), New Date?, CDate(dr("FechaCaducidad"))),
            .Coste = If(IsDBNull(dr("Coste")), 0.0, CDbl(dr("Coste"))),
            .Precio = If(IsDBNull(dr("Precio")), 0.0, CDbl(dr("Precio")))
        }
        dr.Close()
        Return lote
    End Function

    ''' <summary>
    ''' Performs the same upsert as SetLoteSeleccionado, with identical fields and formatting.
    ''' </summary>
    Public Sub GuardarLoteEnLineaTemp(bd As ConexionNet, numVentaTemp As Long, indiceLinea As Long,
                                      codigoProducto As Long, idLote As Long, lote As String,
                                      fechaCad As Date?, coste As Double, precio As Double)
        Dim existente = bd.ConsultaBD_DataTable("SELECT * FROM LoteVentaLis WHERE NumVenta = " &
                                                 numVentaTemp & " AND IndiceLinea = " & indiceLinea)
        Dim CiCond As String = ""
        CiCond = CiCond & " CodigoProducto = " & codigoProducto & ","
        CiCond = CiCond & " Idlote = " & idLote & ","
        CiCond = CiCond & " Lote = '" & TextoSql(CStr(IIf(lote = "", " ", lote))) & "',"
        CiCond = CiCond & " FechaCaducidad = '" & If(fechaCad.HasValue, fechaCad.Value.ToShortDateString(), " ") & "',"
        CiCond = CiCond & " Coste = " & Convert.ToString(coste, System.Globalization.CultureInfo.InvariantCulture) & ","
        CiCond = CiCond & " Precio = " & Convert.ToString(precio, System.Globalization.CultureInfo.InvariantCulture) & ","

        If existente.Rows.Count > 0 Then
            bd.Update_BD_Local("LoteVentaLis", CiCond, "", False,
                               "NumVenta = " & numVentaTemp & " AND IndiceLinea = " & indiceLinea,
                               False, "", "", "", -1)
        Else
            Dim camposFull As String = "NumVenta = " & numVentaTemp & ", IndiceLinea = " & indiceLinea & ", " & CiCond
            bd.Insert_BD_Local("LoteVentaLis", camposFull, "", False, "")
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the product does not use lots or the line has no lot row, so neither case
    ''' blocks the sale.
    ''' </summary>
    Public Function ComprobarStockLoteLinea(bd As ConexionNet, numVentaTemp As Long,
                                             indiceLinea As Long, codigo As Long,
                                             unidades As Double) As Boolean
        If Not ProductoUsaLotes(bd, codigo) Then
            Return True
        End If
        ' Joins the draft row of the line to its lot by Idlote and product, which yields the lot's
        ' Stock and the quantity already placed on the line.
        Dim sqlStock As String = "SELECT Lotes.Stock, LoteVentaLis.Cantidad FROM Lotes, LoteVentaLis " &
                                 "WHERE LoteVentaLis.NumVenta = " & numVentaTemp &
                                 " AND LoteVentaLis.IndiceLinea = " & indiceLinea &
                                 " AND Lotes.Idlote IN " &
                                 "(SELECT Idlote FROM LoteVentaLis " &
                                 "WHERE NumVenta = " & numVentaTemp &
                                 " AND IndiceLinea = " & indiceLinea & ") " &
                                 "AND Lotes.CodigoProducto = " & codigo
        Dim drTemp = bd.ConsultaBD_DataTableReader(sqlStock)
        If Not drTemp.Read() Then
            drTemp.Close()
            Return True  ' No hay lote asociado
        End If
        Dim stockDisponible As Double = If(IsDBNull(drTemp("Stock")), 0.0, CDbl(drTemp("Stock")))
        Dim stockYaUsado As Double = If(IsDBNull(drTemp("Cantidad")), 0.0, CDbl(drTemp("Cantidad")))
        drTemp.Close()
        ' For example, Stock 10 with 4 already on the line accepts 5 more units (10 >= 9) and
        ' rejects 7 (11 > 10). Null values count as 0.
        Return stockDisponible >= unidades + stockYaUsado
    End Function
    Public Sub GuardarLotesFacturaDesdeTemp(bd As ConexionNet, numFacturaReal As Long, numVentaTemp As Long)
        ' Every saved row of the invoice is removed before the draft rows are copied in.
        ' NumVersion is not carried over.
        Dim sqlDelete As String = "DELETE FROM LoteFacturaRealLis WHERE NumVenta = " & numFacturaReal
        bd.GrabacionBD(sqlDelete)
        Dim sqlSel As String = "SELECT Idlote, CodigoProducto, IndiceLinea, Lote, FechaCaducidad, Coste, Precio, Cantidad " &
                               "FROM LoteVentaLis WHERE NumVenta = " & numVentaTemp
        Dim drLista = bd.ConsultaBD_DataTableReader(sqlSel)
        While drLista.Read()
            Dim camposInsert As String = ""
            camposInsert = camposInsert & " NumVenta = " & numFacturaReal & ","
            camposInsert = camposInsert & " IndiceLinea = " & drLista("IndiceLinea") & ","
            camposInsert = camposInsert & " CodigoProducto = " & drLista("CodigoProducto") & ","
            camposInsert = camposInsert & " Idlote = " & drLista("Idlote") & ","
            ' A null lot name becomes a single space.
            camposInsert = camposInsert & " Lote = '" & TextoSql(CStr(IIf(IsDBNull(drLista("Lote")), " ", drLista("Lote")))) & "',"
            ' Here a null expiry is written as SQL null, whereas the single-row inserts in this
            ' module write a quoted space.
            If IsDBNull(drLista("FechaCaducidad")) Then
                camposInsert &= " FechaCaducidad = null,"
            Else
                camposInsert = camposInsert & " FechaCaducidad = '" & CDate(drLista("FechaCaducidad")).ToShortDateString() & "',"
            End If
            camposInsert = camposInsert & " Coste = " & Convert.ToString(If(IsDBNull(drLista("Coste")), 0.0, CDbl(drLista("Coste"))), System.Globalization.CultureInfo.InvariantCulture) & ","
            camposInsert = camposInsert & " Precio = " & Convert.ToString(If(IsDBNull(drLista("Precio")), 0.0, CDbl(drLista("Precio"))), System.Globalization.CultureInfo.InvariantCulture) & ","
            ' Unlike InsertarLoteEnDetalleReal, the copy carries each draft row's Cantidad, with
            ' null written as 0.
            camposInsert = camposInsert & " Cantidad = " & If(IsDBNull(drLista("Cantidad")), 0.0, CDbl(drLista("Cantidad"))).ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            bd.Insert_BD_Local("LoteFacturaRealLis", camposInsert, "", False, "")
        End While
        drLista.Close()
    End Sub
    ''' <summary>
    ''' Removes the draft lot rows of one line whatever their product, so the next
    ''' GetOrCreateLoteSeleccionado for that line runs FIFO again.
    ''' </summary>
    Public Sub BorrarLoteLineaTemp(bd As ConexionNet, numVentaTemp As Long, indiceLinea As Long)
        Dim sql As String = "DELETE FROM LoteVentaLis WHERE NumVenta = " & numVentaTemp & " AND IndiceLinea = " & indiceLinea
        bd.GrabacionBD(sql)
    End Sub
    ''' <summary>
    ''' Result type of LeerLoteDeLineaTemp; it mirrors LoteConsumo but has Stock where LoteConsumo
    ''' has Cantidad.
    ''' </summary>
    Public Class LoteSel
        Public Property IdLote As Long
        Public Property Lote As String
        Public Property FechaCaducidad As Date?
        Public Property Stock As Double
        Public Property Coste As Double
        Public Property Precio As Double
    End Class

End Module
