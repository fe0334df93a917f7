''' <summary>
''' Reads sales invoices and receipts (boletas) and copies their header and line rows into
''' rectifying tables, and hands out the numbers those rectifications carry. Every lookup builds its
''' SQL by concatenating the given number, reads only the first row through
''' ConsultaBD_DataTableReader, and falls back to a default when no row or a null comes back. Each
''' Grabar routine comes as a header and detail pair: the header inserts one row, and the detail
''' inserts one row per source line through Insert_BD_Local, whose value list is a run of
''' name='value', pieces. Numbering uses per-name counter rows in Factura_Modificaciones.
''' ObtenerNumFactRetificativa brackets its work with the "Rect" flag routines and reconciles the
''' counter with the highest existing number and, when VeriFactu is active, with a per-database
''' series. Some routines take the rectifying number from FuncionesComunes.numFactRectificativa
''' rather than a parameter, so that shared value must be set before they run.
''' </summary>
Public Module FuncionesModificacionFacturas

    ''' <summary>
    ''' Looks the sale up by Codigo_Atributo in facturas, or in boletas when esBoleta is set, and
    ''' returns its Factura column. The result is 0 when no row matches or the column is null.
    ''' </summary>
    Public Function NumFacturaxNumAbono(bd As ConexionNet, numAbono As Long, esBoleta As Boolean) As Long
        NumFacturaxNumAbono = 0
        Dim sql As String = "select * from facturas where Codigo_Atributo=" & numAbono
        If esBoleta Then
            sql = "select * from boletas where Codigo_Atributo=" & numAbono

        End If
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            NumFacturaxNumAbono = IIf(IsDBNull(lector("Factura")), 0, lector("Factura"))
        End If
        lector.Close()
    End Function

    ''' <summary>
    ''' Returns num_modificacion from the first Facturas_Rectificativas row whose Codigo_Atributo
    ''' equals numAbono, or 0 when there is none. The query is the same whatever esBoleta holds.
    ''' </summary>
    Public Function NumFacturaRecxNumAbono(bd As ConexionNet, numAbono As Long, esBoleta As Boolean) As Long
        NumFacturaRecxNumAbono = 0
        Dim sql As String = "select * from Facturas_Rectificativas where Codigo_Atributo=" & numAbono
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            NumFacturaRecxNumAbono = IIf(IsDBNull(lector("num_modificacion")), 0, lector("num_modificacion"))
        End If
        lector.Close()
    End Function


    ''' <summary>
    ''' Because "top 1" has no ordering, the row chosen when several history rows share the
    ''' rectifying number is whichever the database returns first. The result is 0 on no row or a
    ''' null value.
    ''' </summary>
    Public Function NumModificacionxNumFactura(bd As ConexionNet, numAbono As Long, esBoleta As Boolean) As Long
        NumModificacionxNumFactura = 0
        Dim sql As String = "select top 1 num_modificacion from Facturas_historial where num_factura_rectificativa=" & numAbono
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            NumModificacionxNumFactura = IIf(IsDBNull(lector("num_modificacion")), 0, lector("num_modificacion"))
        End If
        lector.Close()
    End Function
    ''' <summary>
    ''' The default "M" is returned when nothing matches or Tipofactura is null. Invoices are
    ''' matched on num_venta_factura in the rectifying table, but boletas are matched on
    ''' Codigo_Atributo in the boletas table itself.
    ''' </summary>
    Public Function TipoAbonoxNumAbono(bd As ConexionNet, numAbono As Long, esBoleta As Boolean) As String
        TipoAbonoxNumAbono = "M"
        Dim sql As String = "select * from Facturas_Rectificativas where num_venta_factura=" & numAbono
        If esBoleta Then
            sql = "select * from boletas where Codigo_Atributo=" & numAbono

        End If
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            TipoAbonoxNumAbono = IIf(IsDBNull(lector("Tipofactura")), "M", lector("Tipofactura"))
        End If
        lector.Close()
    End Function

    ''' <summary>
    ''' Deletes the header rows first and then the detail rows, each filtered by a fragment that
    ''' starts with " and ". For boletas the filter uses the shared
    ''' FuncionesComunes.numFactRectificativa rather than numero, so that value must already hold
    ''' the number to remove.
    ''' </summary>
    Public Sub BorrarCabeceraDetalleRectificativa(bd As ConexionNet, numero As Long, Optional esBoleta As Boolean = False)
        If Not esBoleta Then
            bd.Delete_BD_Local("Facturas_Rectificativas", "", False, " and num_factura_rectificativa=" & numero)
            bd.Delete_BD_Local("Detalle_Facturas_Rectificativas", "", False, " and num_factura_rectificativa=" & numero)
        Else
            bd.Delete_BD_Local("Boletas_Rectificativas", "", False, " and num_factura_rectificativa=" & FuncionesComunes.numFactRectificativa)
            bd.Delete_BD_Local("Detalle_Boletas_Rectificativas", "", False, " and num_factura_rectificativa=" & FuncionesComunes.numFactRectificativa)

        End If
    End Sub

    ''' <summary>
    ''' Writes numero + 1 into the counter row named for the document kind. For example, after
    ''' rectifying number 57 is used, ultimo_numero becomes '58', which is what
    ''' ObtenerNumFactRetificativa reads as the next candidate.
    ''' </summary>
    Public Sub ActualizarNumFacturaRectificativa(bd As ConexionNet, numero As Long, Optional esBoleta As Boolean = False)
        Dim tipoFact As String
        tipoFact = "Fra_Rectificativa"
        If esBoleta Then
            tipoFact = "Bol_Rectificativa"
        End If
        bd.Update_BD_Local("Factura_Modificaciones", " set ultimo_numero='" & numero + 1 & "',", "", False, " where nombre='" & tipoFact & "'", False, "", "", "", -1)
    End Sub
    ''' <summary>
    ''' Returns the current NumFacConsecutivo value and advances the stored value by one: a stored
    ''' 10 returns 10 and leaves 11. On the first call there is no row, so it inserts ultimo_numero
    ''' 2 and returns 1. None of the "Rect" flag routines guard this read and update.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo(bd As ConexionNet) As Long
        Dim numero As Long = 1
        Dim tipo As String = "NumFacConsecutivo"

        Dim Lector As DataTableReader

        Lector = bd.ConsultaBD_DataTableReader("Select * from Factura_Modificaciones where nombre='" & tipo & "'")
        If Lector.Read Then
            numero = Lector("ultimo_numero")
            bd.Update_BD_Local("Factura_Modificaciones", " set ultimo_numero='" & numero + 1 & "',", "", False, " where nombre='" & tipo & "'", False, "", "", "", -1)

        Else
            bd.Insert_BD_Local("Factura_Modificaciones", "nombre='" & tipo & "',ultimo_numero='" & numero + 1 & "',", "", False, "")
        End If
        Lector.Close()
        Return numero
    End Function


    ''' <summary>
    ''' Adds one history row that links the rectifying number, the modification number and the real
    ''' invoice number, stamped with the server time through getdate(). tipo_factura is 3 for
    ''' invoices and 4 for boletas.
    ''' </summary>
    Public Sub GuardarModificacionFactura(bd As ConexionNet, numFactRectificativa As Long, numeroConsecutivo As Long, NumeroFacturaReal As Long, Optional esBoleta As Boolean = False)
        Dim sql As String = ""
        sql = "fecha=getdate(),"
        sql = sql + "num_factura_rectificativa='" & numFactRectificativa & "',"
        sql = sql + "num_modificacion='" & numeroConsecutivo & "',"
        sql &= "tipo_factura='" & IIf(esBoleta = False, 3, 4) & "',"
        sql = sql + "NumFacturaReal='" & NumeroFacturaReal & "',"
        bd.Insert_BD_Local("Facturas_Historial", sql, "", False, "")

    End Sub

    ''' <summary>
    ''' Copies every line of the source document into Detalle_Facturas_Rectificativas, tagging each
    ''' line with numFacturaReal and numAbono. The source is Detalle_Facturas, or Detalle_boletas
    ''' when esBoleta is set. esAbono is tested last, so it overrides both and reads the lines
    ''' already stored for an earlier rectification. If the source has no lines, nothing is
    ''' inserted.
    ''' </summary>
    Public Sub GrabarDetalle_Rectificativa(bd As ConexionNet, numAbono As Long, NumFactura As Long, numFacturaReal As Long, esBoleta As Boolean, Optional NumAbonoReal As Long = 0, Optional esAbono As Boolean = False)
        Dim sql As String = ""
        Dim ua, ub As Integer
        Dim novedad As String = ""
        Dim lector As DataTableReader

        Dim stringSelec As String = "Select * from Detalle_Facturas where Factura=" & NumFactura
        If esBoleta Then
            stringSelec = "Select * from Detalle_boletas where Factura=" & NumFactura
        End If
        If esAbono Then
            stringSelec = "Select * from Detalle_Facturas_Rectificativas where num_factura_rectificativa=" & NumFactura
        End If
        lector = bd.ConsultaBD_DataTableReader(stringSelec)
        While lector.Read
            sql = "num_factura='" & numFacturaReal & "',"
            sql = sql & "num_factura_rectificativa='" & numAbono & "',"

            sql = sql & "articulo='" & TextoSql(lector("articulo")) & "',"
            sql = sql & "cantidad='" & lector("cantidad") & "',"
            sql = sql & "Atributos='" & TextoSql(lector("Atributos")) & "',"
            sql = sql & "Total='" & lector("Total") & "',"
            sql = sql & "Iva='" & lector("Iva") & "',"
            sql = sql & "TotalSiva='" & lector("TotalSiva") & "',"
            sql = sql & "costo='" & lector("costo") & "',"
            ' The three flag columns are normalised so that -1 is kept and any other value is
            ' stored as 0.
            sql = sql & "EsIva='" & IIf(lector("EsIva") = -1, -1, 0) & "',"
            sql = sql & "EsRecargo='" & IIf(lector("EsRecargo") = -1, -1, 0) & "',"
            sql = sql & "EsPaquete='" & IIf(lector("EsPaquete") = -1, -1, 0) & "',"

            ' When the source date is null, the word NULL is placed between the quotes in place of
            ' a date.
            sql = sql & "fecha='" & IIf(IsDBNull(lector("fecha")), "NULL", lector("fecha")) & "',"
            sql = sql & "Total_Iva='" & lector("Total_IVA") & "',"
            sql = sql & "BaseImponible='" & lector("BaseImponible") & "',"
            sql = sql & "Margen_Ben='" & lector("Margen_Ben") & "',"
            sql = sql & "Tipo_IVA='" & lector("Tipo_IVA") & "',"

            If esAbono Then
                novedad = ", num_abono='" & NumAbonoReal & "',"
            End If
            ' One insert runs per source line inside the loop. DataTableReader walks an in-memory
            ' DataTable, so these writes do not compete with an open database cursor.
            bd.Insert_BD_Local("Detalle_Facturas_Rectificativas", sql, "", False, "")
        End While
        lector.Close()


    End Sub

    ''' <summary>
    ''' Copies one source header into Facturas_Rectificativas, giving it numAbono as its rectifying
    ''' number and NumFacturaAbono as num_venta_factura. Every other value is taken from the source
    ''' row: facturas or boletas by Codigo_Atributo, or, when esAbono is set, an existing rectifying
    ''' header found by num_venta_factura. When no row matches, nothing is inserted.
    ''' </summary>
    Public Sub GrabarCabecera_Rectificativa(bd As ConexionNet, identificador As String, numAbono As Long, NumVenta As Long, formaPago As Long, EntregaTarjeta As Double, NumFacturaAbono As Long, esBOleta As Boolean, Optional esAbono As Boolean = False)
        Dim sql As String

        Dim stringSelec As String = "Select * from facturas where Codigo_Atributo=" & NumVenta
        If esBOleta Then
            stringSelec = "Select * from boletas where Codigo_Atributo=" & NumVenta
        End If
        If esAbono Then
            stringSelec = "Select * from facturas_Rectificativas where num_venta_factura=" & NumVenta
        End If

        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(stringSelec)
        If lector.Read Then
            sql = "num_factura_rectificativa='" & numAbono & "',"
            sql = sql & "num_venta_factura='" & NumFacturaAbono & "',"
            sql = sql & "Codigo_Tienda='" & lector("Codigo_Tienda") & "',"
            sql = sql & "Cliente='" & lector("Cliente") & "',"
            ' Nullable amounts such as BaseImp, Total_RE, Entregado and Entrega_Tarjeta fall back
            ' to 0, while the other columns are copied as they come.
            sql = sql & "BaseImp='" & IIf(IsDBNull(lector("BaseImp")), 0, lector("BaseImp")) & "',"
            sql = sql & "Total_RE='" & IIf(IsDBNull(lector("Total_RE")), 0, lector("Total_RE")) & "',"
            sql = sql & "Forma_Pago='" & lector("Forma_Pago") & "',"
            sql = sql & "Entregado='" & IIf(IsDBNull(lector("Entregado")), 0, lector("Entregado")) & "',"
            ' The rectifying Importe_Total takes the source's Total_Factura.
            sql = sql & "Importe_Total='" & lector("Total_Factura") & "',"
            sql = sql & "Entrega_Tarjeta='" & IIf(IsDBNull(lector("Entrega_Tarjeta")), 0, lector("Entrega_Tarjeta")) & "',"
            sql = sql & "fecha='" & lector("fecha") & "',"
            sql = sql & "nombre='" & TextoSql(lector("nombre")) & "',"
            sql = sql & "cif='" & TextoSql(lector("cif")) & "',"
            ' The same source fecha also feeds Fecha_Emision, here cut to the date alone in
            ' yyyy-MM-dd form.
            sql = sql & "Fecha_Emision='" & Format(lector("fecha"), "yyyy-MM-dd") & "',"
            sql = sql & "Total_Iva='" & lector("Total_Iva") & "',"
            sql = sql & "direccion='" & TextoSql(lector("direccion")) & "',"
            sql = sql & "Aplicar_RE='" & IIf(lector("Aplicar_RE") = -1, -1, 0) & "',"
            ' When rectifying a rectification, the original points at the earlier rectifying
            ' document's Numero; otherwise it points at the sale's Codigo_Atributo.
            If esAbono Then
                sql = sql & "num_factura_original='" & lector("Numero") & "',"
            Else
                sql = sql & "num_factura_original='" & lector("Codigo_Atributo") & "',"
            End If
            sql = sql & "Identificador='" & TextoSql(lector("Identificador")) & "',"
            sql = sql & "ExentaIVA='" & IIf(lector("ExentaIVA") = -1, -1, 0) & "',"
            sql = sql & "Porte='" & lector("Porte") & "',"
            sql &= "Traspasada='0',"

            ' identificador is stored only on the esAbono path, with its quotes doubled by
            ' TextoSql.
            If esAbono Then
                sql = sql & "identificador_abono='" & TextoSql(identificador) & "',"
            End If
            bd.Insert_BD_Local("Facturas_Rectificativas", sql, "", False, "")
        End If
        lector.Close()
    End Sub

    ''' <summary>
    ''' Follows the same flow as GrabarDetalle_Rectificativa, but copies the point-of-sale columns
    ''' DtoMenos, SuplidosMas, Imp_Recibido, FechaHora, puntos and Cod_IVA in place of Margen_Ben
    ''' and Tipo_IVA.
    ''' </summary>
    Public Sub GrabarDetalle_Rectificativa_tpv(bd As ConexionNet, numAbono As Long, NumFactura As Long, numFacturaReal As Long, esBoleta As Boolean, Optional NumAbonoReal As Long = 0, Optional esAbono As Boolean = False)
        Dim sql As String = ""
        Dim ua, ub As Integer
        Dim novedad As String = ""
        Dim lector As DataTableReader

        Dim stringSelec As String = "Select * from Detalle_Facturas where Factura=" & NumFactura
        ' Both branches read detalle_facturas, so for this variant only esAbono changes the source
        ' table.
        If esBoleta Then
            stringSelec = "Select * from detalle_facturas where Factura=" & NumFactura
        End If
        If esAbono Then
            stringSelec = "Select * from Detalle_Facturas_Rectificativas where num_factura_rectificativa=" & NumFactura
        End If
        lector = bd.ConsultaBD_DataTableReader(stringSelec)
        While lector.Read
            sql = "num_factura='" & numFacturaReal & "',"
            sql = sql & "num_factura_rectificativa='" & numAbono & "',"

            sql = sql & "articulo='" & TextoSql(lector("articulo")) & "',"
            sql = sql & "cantidad='" & lector("cantidad") & "',"
            sql = sql & "Atributos='" & TextoSql(lector("Atributos")) & "',"
            sql = sql & "Total='" & lector("Total") & "',"
            sql = sql & "Iva='" & lector("Iva") & "',"
            sql = sql & "TotalSiva='" & lector("TotalSiva") & "',"
            sql = sql & "costo='" & lector("costo") & "',"
            sql = sql & "EsIva='" & IIf(lector("EsIva") = -1, -1, 0) & "',"
            sql = sql & "EsRecargo='" & IIf(lector("EsRecargo") = -1, -1, 0) & "',"
            sql = sql & "EsPaquete='" & IIf(lector("EsPaquete") = -1, -1, 0) & "',"

            sql = sql & "fecha='" & IIf(IsDBNull(lector("fecha")), "NULL", lector("fecha")) & "',"
            sql = sql & "Total_Iva='" & lector("Total_IVA") & "',"
            sql = sql & "BaseImponible='" & lector("BaseImponible") & "',"
            sql = sql & "DtoMenos='" & lector("DtoMenos") & "',"
            sql = sql & "SuplidosMas='" & lector("SuplidosMas") & "',"
            sql = sql & "Imp_Recibido='" & lector("Imp_Recibido") & "',"
            sql = sql & "FechaHora='" & lector("FechaHora") & "',"
            sql = sql & "puntos='" & lector("puntos") & "',"
            sql = sql & "Cod_IVA='" & lector("Cod_IVA") & "',"

            If esAbono Then
                novedad = ", num_abono='" & NumAbonoReal & "',"
            End If
            bd.Insert_BD_Local("Detalle_Facturas_Rectificativas", sql, "", False, "")
        End While
        lector.Close()


    End Sub

    ''' <summary>
    ''' Point-of-sale header copy. It reads Facturas for both invoices and boletas, uses the
    ''' FormaPago and Nombre_Cliente columns, and adds FechaHora, Tipo_Rectificativa '1' and an
    ''' esBoleta column.
    ''' </summary>
    Public Sub GrabarCabecera_Rectificativa_tpv(bd As ConexionNet, identificador As String, numAbono As Long, NumVenta As Long, formaPago As Long, EntregaTarjeta As Double, NumFacturaAbono As Long, esBOleta As Boolean, Optional esAbono As Boolean = False)
        Dim sql As String
        Dim Lector As DataTableReader
        Dim stringSelec As String = "Select * from facturas where Codigo_Atributo=" & NumVenta
        If esBOleta Then
            stringSelec = "Select * from Facturas where Codigo_Atributo=" & NumVenta
        End If
        If esAbono Then
            stringSelec = "Select * from facturas_Rectificativas where num_venta_factura=" & NumVenta
        End If

        Lector = bd.ConsultaBD_DataTableReader(stringSelec)
        If Lector.Read Then
            sql = "num_factura_rectificativa='" & numAbono & "',"
            sql = sql & "num_venta_factura='" & NumFacturaAbono & "',"
            sql = sql & "Codigo_Tienda='" & Lector("Codigo_Tienda") & "',"
            sql = sql & "Cliente='" & Lector("Cliente") & "',"
            sql = sql & "BaseImp='" & IIf(IsDBNull(Lector("BaseImp")), 0, Lector("BaseImp")) & "',"
            sql = sql & "Total_RE='" & IIf(IsDBNull(Lector("Total_RE")), 0, Lector("Total_RE")) & "',"
            sql = sql & "FormaPago='" & Lector("FormaPago") & "',"
            sql = sql & "Entregado='" & IIf(IsDBNull(Lector("Entregado")), 0, Lector("Entregado")) & "',"
            sql = sql & "Importe_Total='" & Lector("Total_Factura") & "',"
            sql = sql & "Entrega_Tarjeta='" & IIf(IsDBNull(Lector("Entrega_Tarjeta")), 0, Lector("Entrega_Tarjeta")) & "',"
            sql = sql & "fecha='" & Lector("fecha") & "',"
            sql = sql & "Nombre_Cliente='" & TextoSql(Lector("Nombre_Cliente")) & "',"
            sql = sql & "cif='" & TextoSql(Lector("cif")) & "',"
            sql = sql & "Fecha_Emision='" & Format(Lector("fecha"), "yyyy-MM-dd") & "',"
            sql = sql & "Total_Iva='" & Lector("Total_Iva") & "',"
            sql = sql & "direccion='" & TextoSql(Lector("direccion")) & "',"
            sql = sql & "Aplicar_RE='" & IIf(Lector("Aplicar_RE") = -1, -1, 0) & "',"
            If esAbono Then
                sql = sql & "num_factura_original='" & Lector("Numero") & "',"
            Else
                sql = sql & "num_factura_original='" & Lector("Codigo_Atributo") & "',"
            End If
            sql = sql & "Identificador='" & TextoSql(Lector("Identificador")) & "',"
            sql = sql & "ExentaIVA='" & IIf(Lector("ExentaIVA") = -1, -1, 0) & "',"
            sql = sql & "Porte='" & Lector("Porte") & "',"
            sql = sql & "FechaHora='" & Lector("FechaHora") & "',"
            sql &= "Tipo_Rectificativa='1',"
            sql &= "Traspasada='0',"
            ' Concatenating the Boolean writes the text True or False between the quotes.
            sql = sql & "esBoleta='" & esBOleta & "',"

            If esAbono Then
                sql = sql & "identificador_abono='" & TextoSql(identificador) & "',"
            End If
            bd.Insert_BD_Local("Facturas_Rectificativas", sql, "", False, "")
        End If
        Lector.Close()
    End Sub


    ''' <summary>
    ''' Copies every line of invoice numFactura into Detalle_Facturas_Rectificativas. num_factura
    ''' keeps the source invoice's own number, and the rectifying number comes from
    ''' FuncionesComunes.numFactRectificativa. This must match the number
    ''' GrabarCabecera_Rectificativa_bono_tpv uses for the header.
    ''' </summary>
    Public Sub GrabarDetalle_Rectificativa_bono_tpv(bd As ConexionNet, numAbono As Long, numFactura As Long)
        Dim sql As String = ""
        Dim ua, ub As Integer
        Dim novedad As String = ""
        Dim lector As DataTableReader
        Dim stringSelec As String = "Select * from Detalle_Facturas where Factura=" & numFactura

        lector = bd.ConsultaBD_DataTableReader(stringSelec)
        While lector.Read
            sql = "num_factura='" & numFactura & "',"
            ' The value comes from the shared module state rather than a parameter, so the caller
            ' must assign it before calling.
            sql = sql & "num_factura_rectificativa='" & FuncionesComunes.numFactRectificativa & "',"

            sql = sql & "articulo='" & TextoSql(lector("articulo")) & "',"
            sql = sql & "cantidad='" & lector("cantidad") & "',"
            sql = sql & "Atributos='" & TextoSql(lector("Atributos")) & "',"
            sql = sql & "Total='" & lector("Total") & "',"
            sql = sql & "Iva='" & lector("Iva") & "',"
            sql = sql & "TotalSiva='" & lector("TotalSiva") & "',"
            sql = sql & "costo='" & lector("costo") & "',"
            sql = sql & "EsIva='" & IIf(lector("EsIva") = -1, -1, 0) & "',"
            sql = sql & "EsRecargo='" & IIf(lector("EsRecargo") = -1, -1, 0) & "',"
            sql = sql & "EsPaquete='" & IIf(lector("EsPaquete") = -1, -1, 0) & "',"

            sql = sql & "fecha='" & IIf(IsDBNull(lector("fecha")), "NULL", lector("fecha")) & "',"
            sql = sql & "Total_Iva='" & lector("Total_IVA") & "',"
            sql = sql & "BaseImponible='" & lector("BaseImponible") & "',"
            sql = sql & "DtoMenos='" & lector("DtoMenos") & "',"
            sql = sql & "SuplidosMas='" & lector("SuplidosMas") & "',"
            sql = sql & "Imp_Recibido='" & lector("Imp_Recibido") & "',"
            sql = sql & "FechaHora='" & lector("FechaHora") & "',"
            sql = sql & "puntos='" & lector("puntos") & "',"
            sql = sql & "Cod_IVA='" & lector("Cod_IVA") & "',"

            novedad = ", num_abono='" & numAbono & "',"
            bd.Insert_BD_Local("Detalle_Facturas_Rectificativas", sql, "", False, "")
        End While
        lector.Close()


    End Sub

    ''' <summary>
    ''' Copies the facturas header with Codigo_Atributo equal to NumFactura into
    ''' Facturas_Rectificativas. The rectifying number comes from the shared
    ''' FuncionesComunes.numFactRectificativa, NumFactura goes into num_venta_factura, numAbono goes
    ''' into identificador_abono, and esBoleta is fixed to False.
    ''' </summary>
    Public Sub GrabarCabecera_Rectificativa_bono_tpv(bd As ConexionNet, numAbono As Long, NumFactura As Long)
        Dim sql As String

        Dim lector As DataTableReader

        Dim stringSelec As String = "Select * from facturas where Codigo_Atributo=" & NumFactura


        lector = bd.ConsultaBD_DataTableReader(stringSelec)
        If lector.Read Then
            sql = "num_factura_rectificativa='" & FuncionesComunes.numFactRectificativa & "',"
            sql = sql & "num_venta_factura='" & NumFactura & "',"
            sql = sql & "Codigo_Tienda='" & lector("Codigo_Tienda") & "',"
            sql = sql & "Cliente='" & lector("Cliente") & "',"
            sql = sql & "BaseImp='" & IIf(IsDBNull(lector("BaseImp")), 0, lector("BaseImp")) & "',"
            sql = sql & "Total_RE='" & IIf(IsDBNull(lector("Total_RE")), 0, lector("Total_RE")) & "',"
            sql = sql & "FormaPago='" & lector("FormaPago") & "',"
            sql = sql & "Entregado='" & IIf(IsDBNull(lector("Entregado")), 0, lector("Entregado")) & "',"
            sql = sql & "Importe_Total='" & lector("Total_Factura") & "',"
            sql = sql & "Entrega_Tarjeta='" & IIf(IsDBNull(lector("Entrega_Tarjeta")), 0, lector("Entrega_Tarjeta")) & "',"
            sql = sql & "fecha='" & lector("fecha") & "',"
            sql = sql & "Nombre_Cliente='" & TextoSql(lector("Nombre_Cliente")) & "',"
            sql = sql & "cif='" & TextoSql(lector("cif")) & "',"
            sql = sql & "Fecha_Emision='" & Format(lector("fecha"), "yyyy-MM-dd") & "',"
            sql = sql & "Total_Iva='" & lector("Total_Iva") & "',"
            sql = sql & "direccion='" & TextoSql(lector("direccion")) & "',"
            sql = sql & "Aplicar_RE='" & IIf(lector("Aplicar_RE") = -1, -1, 0) & "',"
            sql = sql & "num_factura_original='" & lector("Codigo_Atributo") & "',"
            sql = sql & "Identificador='" & TextoSql(lector("Identificador")) & "',"
            sql = sql & "ExentaIVA='" & IIf(lector("ExentaIVA") = -1, -1, 0) & "',"
            sql = sql & "Porte='" & lector("Porte") & "',"
            sql = sql & "FechaHora='" & lector("FechaHora") & "',"
            sql &= "Tipo_Rectificativa='1',"
            sql &= "Traspasada='0',"
            sql = sql & "esBoleta='" & False & "',"
            sql = sql & "identificador_abono='" & numAbono & "',"
            bd.Insert_BD_Local("Facturas_Rectificativas", sql, "", False, "")
        End If
        lector.Close()
    End Sub

    ''' <summary>
    ''' Fills impuesto, total and cliente from the v_facturas row whose Numero matches and returns
    ''' total. With no As clause the return type is Object, boxing the Double. When no row matches,
    ''' the ByRef arguments keep the caller's values, and the return value is the caller's own
    ''' total.
    ''' </summary>
    Public Function ObtenerDatosFacturaTemp(bd As ConexionNet, numero As Long, ByRef impuesto As Double, ByRef total As Double, ByRef cliente As Long)

        Dim lector As DataTableReader
        lector = bd.ConsultaBD_DataTableReader("select * from v_facturas where Numero=" & numero)
        If lector.Read Then
            impuesto = lector("Total_Iva")
            total = lector("Total")
            cliente = lector("Id_Cliente")
        End If
        lector.Close()
        Return total
    End Function

    ''' <summary>
    ''' Works the same way as ObtenerDatosFacturaTemp, but reads from the v_facturas_rectificativas
    ''' view.
    ''' </summary>
    Public Function ObtenerDatosFacturaRectificativaTemp(bd As ConexionNet, numero As Long, ByRef impuesto As Double, ByRef total As Double, ByRef cliente As Long)

        Dim lector As DataTableReader
        lector = bd.ConsultaBD_DataTableReader("select * from v_facturas_rectificativas where Numero=" & numero)
        If lector.Read Then
            impuesto = lector("Total_Iva")
            total = lector("Total")
            cliente = lector("Id_Cliente")
        End If
        lector.Close()
        Return total
    End Function


    ''' <summary>
    ''' Chooses where the totals come from before reading Total_Iva and Total. Boletas are matched
    ''' by Codigo_Atributo when the connection string contains any of a fixed set of names, and by
    ''' numero_boleta otherwise. Each name is checked against a string already changed to the same
    ''' case, so the match ignores case.
    ''' </summary>
    Public Function ObtenerDatosFactura(bd As ConexionNet, numero As Long, ByRef impuesto As Double, ByRef total As Double, esboleta As Boolean)

        Dim sql As String = "select * from facturas where Codigo_Atributo=" & numero

        If (esboleta = True) Then
            If bd._conexion.ConnectionString.ToUpper.Contains("ZENROZO") Or bd._conexion.ConnectionString.ToUpper.Contains("PACO RUIZ") Or
             bd._conexion.ConnectionString.ToUpper.Contains("ALVONOR") Or bd._conexion.ConnectionString.ToLower.Contains("weldania") Or
             bd._conexion.ConnectionString.ToLower.Contains("jalrevik") Or bd._conexion.ConnectionString.ToLower.Contains("weldenor") Or
             bd._conexion.ConnectionString.ToUpper.Contains("JALVOLIO") Or bd._conexion.ConnectionString.ToUpper.Contains("CANAS") Then
                sql = "select * from boletas where Codigo_Atributo=" & numero
            Else
                sql = "select * from boletas where numero_boleta=" & numero

            End If
        End If

        Dim num As Long
        ' A positive result from the history module means the document has been modified. In that
        ' case the modification row is read instead, and the table choice made above is dropped.
        num = FuncionesHistorialModificacioes.ObtenerNumUltimaModificacion(bd, numero, esboleta)

        If num > 0 Then
            ' For example, if numero is 120 and the last modification is 3, this reads the
            ' Modificacion_FacturasPV row with factura 120 and num_modificacion 3.
            sql = "SELECT * FROM Modificacion_FacturasPV where factura=" & numero & " and num_modificacion=" & num
        End If
        Dim lector As DataTableReader
        lector = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            impuesto = lector("Total_Iva")
            total = lector("Total")
        End If
        lector.Close()
        Return total
    End Function

    ''' <summary>
    ''' Returns the highest rectifying number already stored in the invoice or boleta rectifying
    ''' table. ObtenerNumFactRetificativa uses this as a series source for some databases.
    ''' </summary>
    Public Function ObtenerNumAbonoFacturacion(bd As ConexionNet, esBoleta As Boolean) As Long
        Dim num As Long = 1
        Dim sql As String = "select Max(num_factura_rectificativa) as ultimo_numero from facturas_Rectificativas"
        If esBoleta Then
            sql = "select Max(num_factura_rectificativa) as ultimo_numero from boletas_Rectificativas"

        End If


        Dim lector As DataTableReader

        lector = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            num = lector("ultimo_numero")
        End If
        Return num

    End Function

    ''' <summary>
    ''' Returns ultimo_numero from the first row of the consecutive table, or 0 when the table is
    ''' empty.
    ''' </summary>
    Public Function ObtenerNumAbonoTpv(bd As ConexionNet) As Long
        Dim num As Long = 0

        Dim lector As DataTableReader

        lector = bd.ConsultaBD_DataTableReader("select * from facturas_rectificativas_consecutivo")
        If lector.Read Then
            num = lector("ultimo_numero")
        End If
        lector.Close()
        Return num

    End Function

    ''' <summary>
    ''' Reads the same table as ObtenerNumAbonoTpv, but defaults to 1 when the table is empty.
    ''' </summary>
    Public Function ObtenerNumAbonoHosteleria(bd As ConexionNet) As Long
        Dim num As Long = 1

        Dim lector As DataTableReader

        lector = bd.ConsultaBD_DataTableReader("select * from facturas_rectificativas_consecutivo")
        If lector.Read Then
            num = lector("ultimo_numero")
        End If
        Return num

    End Function


    Public Function ObtenerNumFactRetificativa(bd As ConexionNet, Optional esBoleta As Boolean = False) As Long
        'Funcion que devuelve el siguiente Numero de factura Rectificativa libre y marca en facturacion el siguiente número
        FuncionEsperaSemaforo(bd, "Rect")

        ' The flag is set only after the wait in FuncionEsperaSemaforo ends, and it is set back to
        ' VERDE just before the function returns.
        PonerSemaforoRojo(bd, "Rect")

        Dim numero As Long = 1
        Dim tipo As String = "Fra_Rectificativa"

        If esBoleta Then
            tipo = "Bol_Rectificativa"

        End If

        Dim Lector As DataTableReader

        Lector = bd.ConsultaBD_DataTableReader("Select * from Factura_Modificaciones where nombre='" & tipo & "'")
        If Lector.Read Then
            ' The stored counter is the candidate. If it is not greater than the highest number
            ' already in use, it is raised past that number. For example, stored 40 with max 45
            ' gives 46, while stored 50 with max 45 stays 50.
            numero = Lector("ultimo_numero")
            Dim maximoNum As Long
            maximoNum = obtenerMaximoNumRect(bd, esBoleta)
            If Not numero > maximoNum Then
                numero = maximoNum + 1
            End If
        Else
            ' A first call creates the counter with 2 and hands out 1. On the normal path the
            ' stored counter is not advanced here; ActualizarNumFacturaRectificativa writes numero
            ' + 1.
            bd.GrabacionBD("insert into Factura_Modificaciones(nombre,ultimo_numero) values ('" & tipo & "'," & numero + 1 & ")")
        End If

        Lector.Close()
        Dim tieneVeriFactu As Boolean = FuncionesComunes.TieneActivadoVeriFactu(bd)
        If tieneVeriFactu Then
            ' The database name is the DataSource file name up to its first dot, so
            ' "C:\datos\tienda.mdf" gives "tienda". It is replaced by Principal.con.Database when
            ' the lower-cased connection string contains "initial" or "datasource".
            Dim nomBasedatos As String = Split(IO.Path.GetFileName(bd._conexion.DataSource), ".")(0)
            If LCase(bd._conexion.ConnectionString).Contains("initial") Or LCase(bd._conexion.ConnectionString).Contains("datasource") Then nomBasedatos = Principal.con.Database
            Dim numSerie As Long = 1
            ' The database name picks the series source: the hospitality counter, the maximum from
            ' the billing tables, or otherwise the point-of-sale counter.
            If nomBasedatos.ToLower.Contains("weldania") Or nomBasedatos.ToLower.Contains("jalrevik") Or nomBasedatos.ToLower.Contains("weldenor") Then
                numSerie = ObtenerNumAbonoHosteleria(bd)
            ElseIf nomBasedatos.ToLower.Contains("zenrozo") Or nomBasedatos.ToLower.Contains("tallaren") Or nomBasedatos.ToLower.Contains("jalvolio") Or
                   nomBasedatos.ToLower.Contains("canas") Then
                numSerie = ObtenerNumAbonoFacturacion(bd, esBoleta)
            Else
                numSerie = ObtenerNumAbonoTpv(bd)
            End If

            ' A higher series wins and the counter is moved past it. For example, numero 46 with
            ' series 60 returns 60 and stores 61.
            If numSerie > numero Then
                numero = numSerie
                bd.Update_BD_Local("Factura_Modificaciones", " set ultimo_numero='" & numero + 1 & "',", "", False, " where nombre='" & tipo & "'", False, "", "", "", -1)
            End If
        End If
        PonerSemaforoVerde(bd, "Rect")

        Return numero


    End Function

    ''' <summary>
    ''' Returns the largest rectifying number in the invoice or boleta rectifying table. isNull
    ''' turns an empty table into 0.
    ''' </summary>
    Public Function obtenerMaximoNumRect(bd As ConexionNet, esboleta As Boolean) As Long
        Dim numero As Long = 0

        Dim sql As String = "select isNull(max(num_factura_rectificativa),0) as Maximo from facturas_Rectificativas"

        If (esboleta = True) Then
            sql = "select isNull(max(num_factura_rectificativa),0) as Maximo from boletas_Rectificativas"
        End If


        Dim Lector As DataTableReader

        Lector = bd.ConsultaBD_DataTableReader(sql)
        If Lector.Read Then
            numero = IIf(IsDBNull(Lector("Maximo")), 0, Lector("Maximo"))

        End If
        Lector.Close()
        Return numero
    End Function

    ''' <summary>
    ''' Polls SemaforoVerde up to 100 times with no pause between polls. After the last try it
    ''' returns whether or not the flag turned green.
    ''' </summary>
    Public Sub FuncionEsperaSemaforo(bd As ConexionNet, Tipo As String)

        Dim contador As Long = 0
        While Not SemaforoVerde(bd, Tipo) And contador < 100
            contador = contador + 1

        End While

    End Sub

    ''' <summary>
    ''' Returns False when any Factura_Semaforo row has Estado equal to Tipo, and True when no such
    ''' row exists.
    ''' </summary>
    Public Function SemaforoVerde(bd As ConexionNet, Tipo As String) As Boolean
        Dim sql As String = "select * from Factura_Semaforo where Estado='" & Tipo & "'"
        Dim Lector As DataTableReader

        Lector = bd.ConsultaBD_DataTableReader(sql)
        SemaforoVerde = True
        If Lector.Read Then

            SemaforoVerde = False
        End If
        Lector.Close()
        Return SemaforoVerde
    End Function

    Public Sub PonerSemaforoVerde(bd As ConexionNet, Tipo As String)
        ' Sets estado to VERDE on the Factura_Modificaciones rows whose Estado equals Tipo.
        bd.Update_BD_Local("Factura_Modificaciones", "set estado='VERDE'", "", False, " where Estado='" & Tipo & "'", False, "", "", "", -1)
    End Sub
    Public Sub PonerSemaforoRojo(bd As ConexionNet, Tipo As String)
        ' Sets estado to ROJO on the Factura_Modificaciones rows whose Estado equals Tipo.
        bd.Update_BD_Local("Factura_Modificaciones", "set estado='ROJO'", "", False, " where Estado='" & Tipo & "'", False, "", "", "", -1)
    End Sub

    ''' <summary>
    ''' Billing variant of the detail copy. It copies a narrower set of columns (num, Articulo,
    ''' Cantidad, amounts, iva_Recargo, nombre) and writes to the boleta or invoice rectifying
    ''' detail table, chosen by esBoleta.
    ''' </summary>
    Public Sub GrabarDetalle_Rectificativa_facturacion(bd As ConexionNet, numAbono As Long, NumFactura As Long, numFacturaReal As Long, esBoleta As Boolean, Optional NumAbonoReal As Long = 0, Optional esAbono As Boolean = False)
        Dim sql As String = ""
        Dim ua, ub As Integer
        Dim novedad As String = ""
        Dim lector As DataTableReader

        Dim stringSelec As String = "Select * from Detalle_Facturas where Factura=" & NumFactura
        If esBoleta Then
            stringSelec = "Select * from Detalle_boletas where Factura=" & NumFactura
        End If
        ' A result above 0 means a modification exists, and its rows replace the original lines.
        ' When no modification is found the function returns -1, which the test skips. esAbono is
        ' tested after this, so it wins over both and selects the lines stored under num_abono
        ' NumAbonoReal.
        Dim num As Long = ObtenerNumUltimaModificacion_F(bd, NumFactura, esBoleta)
        If num > 0 Then
            stringSelec = "SELECT * FROM Modificacion_FacturasPV where num_modificacion=" & num
        End If
        If esAbono Then
            stringSelec = "Select * from Detalle_Facturas_Rectificativas where num_abono=" & NumAbonoReal
        End If
        lector = bd.ConsultaBD_DataTableReader(stringSelec)
        While lector.Read
            sql = "num_factura_rectificativa='" & numAbono & "',"
            sql = sql & "num='" & lector("num") & "',"
            sql = sql & "Articulo='" & TextoSql(lector("Articulo")) & "',"
            sql = sql & "Cantidad='" & lector("Cantidad") & "',"
            sql = sql & "Total='" & lector("Total") & "',"
            sql = sql & "Iva='" & lector("Iva") & "',"
            sql = sql & "iva_Recargo='" & lector("iva_Recargo") & "',"
            sql = sql & "Total_Iva='" & lector("Total_IVA") & "',"
            sql = sql & "BaseImponible='" & lector("BaseImponible") & "',"
            sql = sql & "TotalSIva='" & lector("TotalSIva") & "',"
            sql = sql & "nombre='" & TextoSql(lector("nombre")) & "',"

            If esAbono Then
                novedad = ", num_abono='" & NumAbonoReal & "',"
            End If
            If esBoleta Then
                bd.Insert_BD_Local("Detalle_boletas_Rectificativas", sql, "", False, "")
            Else
                bd.Insert_BD_Local("Detalle_Facturas_Rectificativas", sql, "", False, "")

            End If
        End While
        lector.Close()


    End Sub

    ''' <summary>
    ''' Billing variant of the header copy. The source is facturas or Boletas by Codigo_Atributo,
    ''' the latest modification of that document when one exists, or, for esAbono, the rectifying
    ''' header whose number equals identificador. The destination table is chosen by esBoleta.
    ''' </summary>
    Public Sub GrabarCabecera_Rectificativa_Facturacion(bd As ConexionNet, identificador As String, numAbono As Long, NumVenta As Long, formaPago As Long, EntregaTarjeta As Double, NumFacturaAbono As Long, esBOleta As Boolean, Optional esAbono As Boolean = False)
        Dim sql As String

        Dim stringSelec As String = "Select * from facturas where Codigo_Atributo=" & NumVenta
        If esBOleta Then
            stringSelec = "Select * from Boletas where Codigo_Atributo=" & NumVenta
        End If
        Dim num As Long = ObtenerNumUltimaModificacion_F(bd, NumVenta, esBOleta)
        If num > 0 Then
            ' The Boolean is concatenated without quotes, so the SQL text carries the word True or
            ' False.
            stringSelec = "SELECT * FROM Modificacion_FacturasPV where num_modificacion=" & num & " and esBoleta=" & esBOleta
        End If
        If esAbono Then
            ' identificador is inserted unquoted here, so it must be numeric text for the query to
            ' parse.
            stringSelec = "Select * from facturas_Rectificativas where num_factura_rectificativa=" & identificador
        End If

        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(stringSelec)
        If lector.Read Then
            sql = "num_factura_rectificativa='" & numAbono & "',"
            sql = sql & "num_venta_factura='" & NumFacturaAbono & "',"
            sql = sql & "Codigo_Tienda='" & lector("Codigo_Tienda") & "',"
            sql = sql & "Cliente='" & lector("Cliente") & "',"
            sql = sql & "FormaPago='" & lector("FormaPago") & "',"
            sql = sql & "Cajero='" & lector("Cajero") & "',"
            ' Totals are rounded to 3 decimals, so 12.34567 becomes 12.346. Math.Round's default
            ' midpoint mode is round-to-even.
            sql = sql & "Importe_Total='" & Math.Round(lector("Total_Factura"), 3) & "',"
            sql = sql & "Entrega_Tarjeta='" & IIf(IsDBNull(lector("Entrega_Tarjeta")), 0, lector("Entrega_Tarjeta")) & "',"
            sql = sql & "Total_Iva='" & Math.Round(lector("Total_Iva"), 3) & "',"
            sql = sql & "Aplicar_RE='" & IIf(lector("Aplicar_RE") = -1, -1, 0) & "',"
            sql = sql & "Identificador='" & TextoSql(lector("Identificador")) & "',"
            sql = sql & "EsBoleta='" & esBOleta & "',"

            If esAbono Then
                sql = sql & "identificador_abono='" & TextoSql(identificador) & "',"
            End If
            If esBOleta Then
                bd.Insert_BD_Local("Boletas_Rectificativas", sql, "", False, "")
            Else
                bd.Insert_BD_Local("Facturas_Rectificativas", sql, "", False, "")
            End If
        End If
        lector.Close()
    End Sub

    ''' <summary>
    ''' Works like ObtenerDatosFactura, but boletas are always matched by Codigo_Atributo. The
    ''' modification row is located through ObtenerNumUltimaModificacion_F by num_modificacion and
    ''' esBoleta alone. It returns total as a Double, left unchanged when no row matches.
    ''' </summary>
    Public Function ObtenerDatosFactura_F(bd As ConexionNet, numero As Long, ByRef impuesto As Double, ByRef total As Double, esboleta As Boolean) As Double

        Dim sql As String = "select * from facturas where Codigo_Atributo=" & numero
        If esboleta Then
            sql = "Select * from Boletas where Codigo_Atributo=" & numero
        End If
        Dim num As Long = ObtenerNumUltimaModificacion_F(bd, numero, esboleta)

        If num > 0 Then
            sql = "SELECT * FROM Modificacion_FacturasPV where num_modificacion=" & num & " and esBoleta=" & esboleta
        End If
        Dim lector As DataTableReader
        lector = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            impuesto = lector("Total_Iva")
            total = lector("Total")
        End If
        lector.Close()
        Return total
    End Function

    ''' <summary>
    ''' Returns num_modificacion from the first Modificacion_FacturasPV row for the document with
    ''' tipo 1, or -1 when there is none or the value is null. Callers test for a value above 0.
    ''' </summary>
    Public Function ObtenerNumUltimaModificacion_F(bd As ConexionNet, numFactura As Long, esBoleta As Boolean) As Long
        Dim num As Long = -1
        Dim sql As String = "SELECT * FROM Modificacion_FacturasPV where factura=" & numFactura & " and esBoleta=" & esBoleta & " and tipo=1"

        Dim lector As DataTableReader

        lector = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            num = IIf(IsDBNull(lector("num_modificacion")), -1, lector("num_modificacion"))
        End If
        lector.Close()
        Return num
    End Function

    ''' <summary>
    ''' Invoices are read from v_facturas_rectificativas by Numero, and boletas from
    ''' Boletas_Rectificativas by num_factura_rectificativa. The ByRef outputs and the return value
    ''' behave as in ObtenerDatosFacturaTemp.
    ''' </summary>
    Public Function ObtenerDatosFacturaRectificativaTemp_F(bd As ConexionNet, numero As Long, ByRef impuesto As Double, ByRef total As Double, ByRef cliente As Long, esBoleta As Boolean)
        Dim sql As String = "select * from v_facturas_rectificativas where Numero=" & numero
        If esBoleta Then
            sql = "select * from Boletas_Rectificativas where num_factura_rectificativa=" & numero

        End If


        Dim lector As DataTableReader
        lector = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            impuesto = lector("Total_Iva")
            total = lector("Total")
            cliente = lector("Id_Cliente")
        End If
        lector.Close()
        Return total
    End Function

    ''' <summary>
    ''' Prepares a value to sit inside the single-quoted pieces built above. Nothing and DBNull
    ''' become an empty string, and each single quote is doubled, so it's becomes it''s.
    ''' </summary>
    Private Function TextoSql(valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function

End Module
