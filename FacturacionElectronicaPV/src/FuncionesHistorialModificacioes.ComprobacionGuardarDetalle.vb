' Records line-level changes of an invoice into HistorialModificaciones by comparing two sets of
' invoice lines. Comprobacion_Guardar_Detalle_Modificacion first takes the previous state of
' invoice facturaReal: the lines of its latest saved modification if there is one, otherwise its
' own lineafactura rows. For each of those lines it looks for the same line in invoice NumFactura.
' A matched line that differs produces a delta row, and an unmatched line produces a row with its
' amounts negated. A second pass stores, with positive amounts, the NumFactura lines that are
' missing from facturaReal's lineafactura, and every row is tagged with facturaReal and numabono.
Partial Public Module FuncionesHistorialModificacioes
    ''' <summary>
    ''' Turns a database value into text to be placed between single quotes in a SQL literal.
    ''' Nothing and DBNull give an empty string, and each apostrophe is doubled, so O'Neil becomes
    ''' O''Neil. The caller writes the surrounding quotes itself.
    ''' </summary>
    Private Function TextoLiteralSQL(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' NumFactura is the invoice holding the current lines and facturaReal is the invoice whose
    ''' history is written. borrando makes the sign multiplier start at -1 for matched lines,
    ''' impuestoIncluido is only passed on to ObtenerValorImpuesto, and esBoleta only affects the
    ''' lookup of the last modification.
    ''' </summary>
    Public Sub Comprobacion_Guardar_Detalle_Modificacion(ByVal bd As ConexionNet, ByVal NumFactura As Long, ByVal numabono As Long, ByVal facturaReal As Long, ByVal impuestoIncluido As Boolean, ByVal esBoleta As Boolean, Optional ByVal borrando As Boolean = False)
        'Buscamos la ultima modificacion que hay para la factura actual y sus lineas
        Dim codempresa As String = obtenerNombreBD(bd)
        Dim usasaldoabono As Boolean = False
        ' The database name is compared in upper case against a fixed list. For those databases
        ' every insert below appends an extra saldoabono value, so their HistorialModificaciones
        ' table must accept one more column.
        Select Case UCase(codempresa)
            Case "RETAILPC", "TIENDANORTEPC", "TIENDASURPC", "PIFYAPC", "OPTICENTER", "CONTROLAG", "PARFUMERIAPC", "VAROPC"
                usasaldoabono = True
            Case Else
                usasaldoabono = False
        End Select
        Dim sql As String
        sql = "select * from lineafactura where numserie = " & facturaReal
        ' A result of 0 or less means no modification has been saved yet, so the original lines of
        ' facturaReal serve as the previous state.
        Dim usltmod As Long = ObtenerNumUltimaModificacion(bd, facturaReal, esBoleta)
        If usltmod > 0 Then
            sql = "select * from LineafacturasModificadas where numserie = '" & facturaReal & "' AND numModificacion = " & usltmod
        End If
        Dim readerl As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        While readerl.Read() ' recorremos las lineas de la factura original, las de la ultima modificacion y comprobamos si hay cambios
            Dim sql2 As String
            ' A line matches only if numserie, idarticulo, numalbaran, numlinea and Unidades are
            ' all equal. A line whose Unidades changed therefore lands in the not-found branch and
            ' is recorded as removed.
            Dim sql3 As String = "select * from lineafactura where numserie = '" & NumFactura
            sql3 = sql3 & "' and idarticulo = '" & TextoLiteralSQL(readerl("idarticulo")) & "' and numalbaran = '" & TextoLiteralSQL(readerl("numalbaran")) & "' and numlinea = '" & readerl("numlinea")
            sql3 = sql3 & "' AND Unidades = " & readerl("Unidades")
            Dim reader2 As DataTableReader = bd.ConsultaBD_DataTableReader(sql3)
            If reader2.Read() Then ' linea de factura original encontrada, comprobamos cambios

                ' This multiplier is shared by several columns of the row. Once any check below
                ' sets it to -1, it stays -1 for all of them.
                Dim inverso As Integer = 1 'indica si el cambio es negativo (se ha restado cantidad)
                If borrando = True Then inverso = -1

                Dim importeDescuentoOriginal As Double = 0
                Dim importeDescuentoCantidadLinea As Double = 0
                Dim importeSinImpuesto As Double = 0 'importe sin impuestos
                Dim cantidadactu As Double = reader2("cantidad")
                Dim descuentoactu As Double = reader2("ImportePorcDescuento")
                Dim ImportesinImpuestoactu As Double = reader2("importeSinImpuestos")
                Dim cantidadmodi As Double = readerl("cantidad")
                Dim descuentomodi As Double = readerl("ImportePorcDescuento")
                Dim ImportesinImpuestomodi As Double = readerl("importeSinImpuestos")

                Dim cambios As Boolean = False
                Dim cambiopvp As Boolean = False
                ' A PVPund change also triggers a second history row further down, which carries
                ' the previous line's values with their sign reversed.
                If reader2("PVPund") <> readerl("PVPund") Then
                    cambiopvp = True
                    cambios = True
                End If

                'comprobamos cambios en importe sin impuestos, cantidad y descuentos
                If ImportesinImpuestoactu <> ImportesinImpuestomodi Then
                    'se cambia el importe sin impuestos
                    cambios = True
                    ' The difference is kept positive and the direction goes into inverso. For
                    ' example, current 120 and previous 100 give 20 with inverso 1, while current
                    ' 80 and previous 100 give 20 with inverso -1, stored as -20.
                    If ImportesinImpuestoactu > ImportesinImpuestomodi Then
                        importeSinImpuesto = ImportesinImpuestoactu - ImportesinImpuestomodi
                    Else
                        importeSinImpuesto = ImportesinImpuestomodi - ImportesinImpuestoactu
                        inverso = -1
                    End If
                Else
                    ' When nothing changed, the column holds the previous full amount instead of a
                    ' zero delta.
                    importeSinImpuesto = ImportesinImpuestomodi
                End If

                Dim cantidadCambiada As Boolean = False 'controlamos si hay un cambio en las cantidades

                If cantidadactu <> cantidadmodi Then
                    cantidadCambiada = True
                    cambios = True 'se cambia la cantidad
                    ' For example, current 5 and previous 3 give a difference of 2. That becomes
                    ' -2 in importeDescuentoCantidadLinea, and the quantity column is set to 0.
                    If cantidadactu > cantidadmodi Then
                        importeDescuentoOriginal = cantidadactu - cantidadmodi
                    Else
                        importeDescuentoOriginal = cantidadmodi - cantidadactu
                    End If

                    ' The quantity delta is always stored as negative here, whatever its
                    ' direction, and the sign multiplier is not changed by it.
                    importeDescuentoCantidadLinea = Math.Abs(importeDescuentoOriginal) * -1
                    importeDescuentoOriginal = 0
                Else
                    importeDescuentoOriginal = cantidadmodi
                End If

                ' The discount is only compared when the quantity is unchanged, because
                ' importeDescuentoCantidadLinea already holds the quantity delta. A discount
                ' change that comes together with a quantity change is not recorded separately.
                If cantidadCambiada = False Then
                    If descuentoactu <> descuentomodi Then
                        cambios = True 'se cambia el descuento
                        If descuentoactu > descuentomodi Then
                            importeDescuentoCantidadLinea = descuentoactu - descuentomodi
                        Else
                            importeDescuentoCantidadLinea = descuentomodi - descuentoactu
                            inverso = -1
                        End If
                    Else
                        ' With an unchanged discount, the previous discount amount is stored
                        ' rather than a zero delta.
                        importeDescuentoCantidadLinea = descuentomodi
                    End If
                End If

                ' Both values are derived from whatever importeDescuentoCantidadLinea now holds
                ' (quantity delta, discount delta or previous discount), one with the current
                ' PVPund and the other with the current valorImpuesto. They are then rounded to 3
                ' decimals with midpoints away from zero.
                Dim SinDescuentoOriginal As Double = Principal.ObtenerValorImpuesto(impuestoIncluido, importeDescuentoCantidadLinea, reader2("PVPund"))
                Dim DescuentoOriginal As Double = Principal.ObtenerValorImpuesto(impuestoIncluido, importeDescuentoCantidadLinea, reader2("valorImpuesto"))
                SinDescuentoOriginal = Math.Round(SinDescuentoOriginal, 3, MidpointRounding.AwayFromZero)
                DescuentoOriginal = Math.Round(DescuentoOriginal, 3, MidpointRounding.AwayFromZero)
                'se guarada en el historial de modificaciones

                sql2 = "insert into HistorialModificaciones values('LineasFactura', '" & facturaReal & "'"
                ' The VALUES list is positional, so the order of these appends must match the
                ' column order of HistorialModificaciones. Every insert in this method repeats the
                ' same order, with the final saldoabono value present only for the listed
                ' databases.
                sql2 = sql2 & ", '" & TextoLiteralSQL(reader2("idarticulo")) & "'"
                sql2 = sql2 & ", '" & reader2("preciocompra") & "'"
                sql2 = sql2 & ", '" & importeSinImpuesto * inverso & "'"
                sql2 = sql2 & ", '" & importeDescuentoCantidadLinea * inverso & "'"
                ' This quantity slot gets the previous quantity when it is unchanged and 0 when it
                ' changed, and it is never multiplied by inverso.
                sql2 = sql2 & ", '" & importeDescuentoOriginal & "'"
                sql2 = sql2 & ", '" & reader2("PorcDescuento") & "'"
                sql2 = sql2 & ", '" & reader2("importeDescuento") * inverso & "'"
                ' Only -1 is kept as a set flag; any other stored value is written as 0.
                sql2 = sql2 & ", '" & IIf(reader2("borrada") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(reader2("devolucion") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(reader2("promocion") = -1, -1, 0) & "'"
                ' A null tax percentage is written as the word NULL inside the quotes.
                sql2 = sql2 & ", '" & IIf(IsDBNull(reader2("PorcImpuesto")), "NULL", reader2("PorcImpuesto")) & "'"
                ' This slot carries the computed value here, while the other inserts put
                ' importeImpuestos in the same position.
                sql2 = sql2 & ", '" & SinDescuentoOriginal * inverso & "'"
                sql2 = sql2 & ", '" & reader2("PVPund") & "'"
                sql2 = sql2 & ", '" & reader2("numlinea") & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(reader2("lote")) & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(reader2("numalbaran")) & "'"
                sql2 = sql2 & ", '" & DescuentoOriginal & "'"
                sql2 = sql2 & ", '" & reader2("valorImpuesto") & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(reader2("descripcion")) & "'"
                ' The expiry date is not part of the VALUES list; it is passed separately to
                ' Insert_BD_Local, and an empty string is used when it is null.
                Dim fecha As String = IIf(IsDBNull(reader2("fechacad")), "", reader2("fechacad"))
                sql2 = sql2 & ", '" & numabono & "'"
                ' The statement built above is discarded when no comparison found a change, so
                ' unchanged lines leave no history row.
                If cambios Then 'guardamos solo las modificaciones que cambian los datos
                    ' Unidades comes from the previous line, which equals the current one because
                    ' Unidades is part of the match.
                    sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("Unidades")), 0, readerl("Unidades")) & "'"
                    If usasaldoabono Then sql2 = sql2 & ", '" & IIf(IsDBNull(reader2("saldoabono")), "null", reader2("saldoabono")) & "'"

                    bd.Insert_BD_Local("HistorialModificaciones", sql2, fecha, False, "")

                    ' This second row describes the previous line with its amounts negated, so the
                    ' history shows the old price taken out next to the new one put in.
                    If cambiopvp Then
                        inverso = -1

                        SinDescuentoOriginal = Principal.ObtenerValorImpuesto(impuestoIncluido, readerl("ImportePorcDescuento"), readerl("PVPund"))
                        DescuentoOriginal = Principal.ObtenerValorImpuesto(impuestoIncluido, readerl("ImportePorcDescuento"), readerl("valorImpuesto"))
                        SinDescuentoOriginal = Math.Round(SinDescuentoOriginal, 3, MidpointRounding.AwayFromZero)
                        DescuentoOriginal = Math.Round(DescuentoOriginal, 3, MidpointRounding.AwayFromZero)

                        sql2 = "insert into HistorialModificaciones values('LineasFactura', '" & facturaReal & "'"
                        sql2 &= ", '" & TextoLiteralSQL(readerl("idarticulo")) & "'"
                        sql2 &= ", '" & readerl("preciocompra") & "'"
                        sql2 &= ", '" & readerl("importeSinImpuestos") * inverso & "'"
                        sql2 &= ", '" & readerl("ImportePorcDescuento") * inverso & "'"
                        sql2 &= ", '" & readerl("cantidad") & "'"
                        sql2 &= ", '" & readerl("PorcDescuento") & "'"
                        sql2 &= ", '" & readerl("importeDescuento") * inverso & "'"
                        sql2 &= ", '" & IIf(readerl("borrada") = -1, -1, 0) & "'"
                        sql2 &= ", '" & IIf(readerl("devolucion") = -1, -1, 0) & "'"
                        sql2 &= ", '" & IIf(readerl("promocion") = -1, -1, 0) & "'"
                        sql2 &= ", '" & IIf(IsDBNull(readerl("PorcImpuesto")), "NULL", readerl("PorcImpuesto")) & "'"
                        sql2 &= ", '" & SinDescuentoOriginal * inverso & "'"
                        sql2 &= ", '" & readerl("PVPund") & "'"
                        sql2 &= ", '" & readerl("numlinea") & "'"
                        sql2 &= ", '" & TextoLiteralSQL(readerl("lote")) & "'"
                        sql2 &= ", '" & TextoLiteralSQL(readerl("numalbaran")) & "'"
                        sql2 &= ", '" & DescuentoOriginal & "'"
                        sql2 &= ", '" & readerl("valorImpuesto") & "'"
                        sql2 &= ", '" & TextoLiteralSQL(readerl("descripcion")) & "'"
                        sql2 &= ", '" & numabono & "'"
                        ' Storing Unidades plus one gives this row a different Unidades value from
                        ' the row just inserted for the same line. A null Unidades is still stored
                        ' as 0.
                        sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("Unidades")), 0, readerl("Unidades") + 1) & "'"
                        fecha = IIf(IsDBNull(readerl("fechacad")), "", readerl("fechacad"))
                        ' Here saldoabono is taken from the current line, while every other value
                        ' in this row comes from the previous line.
                        If usasaldoabono Then sql2 = sql2 & ", '" & IIf(IsDBNull(reader2("saldoabono")), "null", reader2("saldoabono")) & "'"

                        bd.Insert_BD_Local("HistorialModificaciones", sql2, fecha, False, "")

                    End If
                End If
            Else 'No esta la linea original. Creamos el registro en la tabla de modificaciones
                ' The previous line has no counterpart in NumFactura, so it is stored as removed:
                ' the amounts are negated, while quantity, prices and tax percentages keep their
                ' sign.
                Dim ainverso As Integer = -1
                sql2 = "insert into HistorialModificaciones values('LineasFactura', '" & facturaReal & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("idarticulo")) & "'"
                sql2 = sql2 & ", '" & readerl("preciocompra") & "'"
                sql2 = sql2 & ", '" & readerl("importeSinImpuestos") * ainverso & "'"
                sql2 = sql2 & ", '" & readerl("ImportePorcDescuento") * ainverso & "'"
                sql2 = sql2 & ", '" & readerl("cantidad") & "'"
                sql2 = sql2 & ", '" & readerl("PorcDescuento") & "'"
                sql2 = sql2 & ", '" & readerl("importeDescuento") * ainverso & "'"
                sql2 = sql2 & ", '" & IIf(readerl("borrada") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(readerl("devolucion") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(readerl("promocion") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("PorcImpuesto")), "NULL", readerl("PorcImpuesto")) & "'"
                ' Lines that are not matched store importeImpuestos and cuotaImpuesto directly,
                ' instead of the values computed through ObtenerValorImpuesto.
                sql2 = sql2 & ", '" & readerl("importeImpuestos") * ainverso & "'"
                sql2 = sql2 & ", '" & readerl("PVPund") & "'"
                sql2 = sql2 & ", '" & readerl("numlinea") & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("lote")) & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("numalbaran")) & "'"
                sql2 = sql2 & ", '" & readerl("cuotaImpuesto") & "'"
                sql2 = sql2 & ", '" & readerl("valorImpuesto") & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("descripcion")) & "'"
                Dim fecha As String = IIf(IsDBNull(readerl("fechacad")), "", readerl("fechacad"))
                sql2 = sql2 & ", '" & numabono & "'"
                sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("Unidades")), 0, readerl("Unidades")) & "'"
                If usasaldoabono Then sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("saldoabono")), "null", readerl("saldoabono")) & "'"

                bd.Insert_BD_Local("HistorialModificaciones", sql2, fecha, False, "")

            End If
            ' Each lookup reader is closed before the next row triggers a new query.
            reader2.Close()
        End While
        readerl.Close()
        ' The second pass walks the current lines to find the ones added since facturaReal.
        sql = "select * from lineafactura where numserie = '" & NumFactura & "'"
        readerl = bd.ConsultaBD_DataTableReader(sql)
        While readerl.Read()
            Dim sql2 As String
            ' The lookup goes against facturaReal's lineafactura rows, even when the first pass
            ' used the modification table as the previous state.
            Dim sql3 As String = "select * from lineafactura where numserie = " & facturaReal
            sql3 = sql3 & " and idarticulo = '" & TextoLiteralSQL(readerl("idarticulo")) & "' and numAlbaran = '" & TextoLiteralSQL(readerl("numalbaran")) & "' and numlinea = '" & readerl("numlinea") & "' AND Unidades = " & readerl("Unidades")

            Dim reader2 As DataTableReader = bd.ConsultaBD_DataTableReader(sql3)
            ' A match means the line already exists in facturaReal, so nothing is written for it.
            If reader2.Read() Then
                'si esta esta linea entonces no hay que añadirle nada
            Else
                'no encontrada, se guarda en el historial de modificaciones
                sql2 = "insert into HistorialModificaciones values('LineasFactura', '" & facturaReal & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("idarticulo")) & "'"
                sql2 = sql2 & ", '" & readerl("preciocompra") & "'"
                ' Added lines keep their original sign, mirroring the negated rows written for
                ' removed lines in the first pass.
                sql2 = sql2 & ", '" & readerl("importeSinImpuestos") & "'"
                sql2 = sql2 & ", '" & readerl("ImportePorcDescuento") & "'"
                sql2 = sql2 & ", '" & readerl("cantidad") & "'"
                sql2 = sql2 & ", '" & readerl("PorcDescuento") & "'"
                sql2 = sql2 & ", '" & readerl("importeDescuento") & "'"
                sql2 = sql2 & ", '" & IIf(readerl("borrada") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(readerl("devolucion") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(readerl("promocion") = -1, -1, 0) & "'"
                sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("PorcImpuesto")), "NULL", readerl("PorcImpuesto")) & "'"
                sql2 = sql2 & ", '" & readerl("importeImpuestos") & "'"
                sql2 = sql2 & ", '" & readerl("PVPund") & "'"
                sql2 = sql2 & ", '" & readerl("numlinea") & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("lote")) & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("numalbaran")) & "'"
                sql2 = sql2 & ", '" & readerl("cuotaImpuesto") & "'"
                sql2 = sql2 & ", '" & readerl("valorImpuesto") & "'"
                sql2 = sql2 & ", '" & TextoLiteralSQL(readerl("descripcion")) & "'"
                Dim fecha As String = IIf(IsDBNull(readerl("fechacad")), "", readerl("fechacad"))
                sql2 = sql2 & ", '" & numabono & "'"
                ' A null Unidades is stored as 0.
                sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("Unidades")), 0, readerl("Unidades")) & "'"
                If usasaldoabono Then sql2 = sql2 & ", '" & IIf(IsDBNull(readerl("saldoabono")), "null", readerl("saldoabono")) & "'"

                bd.Insert_BD_Local("HistorialModificaciones", sql2, fecha, False, "")
            End If
            reader2.Close()
        End While
        ' The reader variable was reused for the second query, so this closes the second result
        ' set; the first one was closed before the reuse.
        readerl.Close()

    End Sub
End Module
