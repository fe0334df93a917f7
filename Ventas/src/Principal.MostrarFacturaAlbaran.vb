' Builds a grid of rows for one invoice or delivery note, identified by IdFactura, and returns an
' amount and a collection status through the ByRef parameters. Tipo chooses which o codes and
' query switches are used. A header query, which points at the latest modification when one
' exists, gives at most one leading row, and a second query adds the line rows. A pass over all
' rows then fills each total with a running balance and swaps category ids for names, after which
' the table is bound to DGDatosCabecera. Option Compare Text makes the Tipo comparisons
' case-insensitive.
Option Compare Text

Imports ConexionBD
Imports Utilidades.Cadenas
Imports System.Windows.Forms

Partial Module Principal


    'Mostrar Facturas o Albaranes 7/11/2018
    Friend Sub MostrarFacturaAlbaran(ByVal bd As ConexionBD.ConexionBD, ByVal Tipo As String, ByVal IdFactura As Long, ByVal DGDatosCabecera As DataGridView,
                                         ByRef importeFactura As Double, ByRef situacionCobro As String)

        Dim soloVisualizar As Boolean = False

        ' These default to the invoice codes. An empty Tipo swaps all three for the delivery-note
        ' codes, while Tipo equal to o.COD_ALBARAN changes only the search switch and
        ' soloVisualizar, so Factura_Albaran stays the invoice code.
        Dim Factura_Albaran As String = o.COD_FACTURA
        Dim facturas_switch_annos_anteriores As String = o.COD_FACTURAS_SERVIDOR_ANNOS_ANTERIORES
        Dim find_switch_factura As String = o.FIND_SWITCH_FACTURA_NO_TIENDA
        If Tipo = "" Then
            Factura_Albaran = o.COD_ALBARAN
            facturas_switch_annos_anteriores = o.COD_ALBARANES_SERVIDOR_ANNOS_ANTERIORES
            find_switch_factura = o.FIND_SWITCH_ALBARAN_NO_TIENDA
        ElseIf Tipo = o.COD_ALBARAN Then
            find_switch_factura = o.FIND_SWITCH_ALBARAN
            soloVisualizar = True
        End If

        Dim sql As String = ""
        sql = "zFactura" & find_switch_factura & "" & IdFactura

        Dim ultimoNumeroModificacion As String = IdFactura

        Dim table As DataTable

        'ultimo número de modificación

        Dim rs As DataTableReader

        'Consultar el ultimo num de zModificacion
        Dim NumUltimaModificacion As Long
        ' Only these two types look up modifications, so an empty Tipo keeps the query built from
        ' IdFactura. If the number found is above o.NUM_PRIMERA_MODIFICACION, the header query
        ' targets that modification number instead of the id.
        If Tipo = o.COD_FACTURA Or Tipo = o.COD_ALBARAN Then

            NumUltimaModificacion = ObtenerNumUltimaModificacion(bd, IdFactura, soloVisualizar)

            If NumUltimaModificacion > o.NUM_PRIMERA_MODIFICACION Then
                ultimoNumeroModificacion = NumUltimaModificacion
                find_switch_factura = o.FIND_SWITCH_FACTURA_MODIFICADA
                sql = "zFactura" & find_switch_factura & "" & NumUltimaModificacion
                If Tipo = o.COD_FACTURA Or Tipo = o.COD_ALBARAN Then
                    sql = sql & " AND zAnno = " & soloVisualizar
                End If
            End If
        End If

        ' Columns are added by name only, so each one holds String data, and the later arithmetic
        ' on these cells depends on implicit conversion back to numbers.
        table = New DataTable
        With table
            Dim columCod As DataColumn = .Columns.Add(CD_PRODUCTO)
            .Columns.Add(NOMBRE)
            .Columns.Add(ODBC_PRECIO)
            Dim columDto As DataColumn = .Columns.Add(ODBC_DTO)
            Dim columCantidad As DataColumn = .Columns.Add(ODBC_CANTIDAD)
            Dim columIva As DataColumn = .Columns.Add(ODBC_IVA)
            Dim columDesctoNeto As DataColumn = .Columns.Add(ODBC_DTO_NETO)
            Dim columPrecio_dtoNeto As DataColumn = .Columns.Add(ODBC_PRECIO_DTO_NETO)
            Dim columTotal As DataColumn = .Columns.Add(ODBC_TOTAL_PRODUCTO)
            Dim columTipPrecio As DataColumn = .Columns.Add(ODBC_TIPO_PRECIO)
            Dim columCategoria As DataColumn = .Columns.Add(CD_CATEGORIA)
        End With

        rs = bd.ConsultaBD_DataTableReader(sql)

        Dim row As DataRow
        ' Only the first record is read. When the query returns nothing, the table holds only line
        ' rows.
        If rs.Read() Then
            row = table.NewRow

            row(ODBC_DTO) = Math.Round(rs(ODBC_IVA), numDecimalesMostrar, MidpointRounding.ToEven)
            row(CD_PRODUCTO) = rs(ODBC_ARTICULO)
            row(ODBC_PRECIO) = Format(rs(ODBC_PRECIO), FORMATO_MONEDA)
            ' The header row gets zero quantity and no ODBC_IVA value, so the balance pass below
            ' skips it and its total stays at the starting balance of 0.
            row(ODBC_CANTIDAD) = Math.Round(0, numDecimalesMostrar, MidpointRounding.ToEven)
            row(ODBC_TIPO_PRECIO) = TIPO_FACTURA_SIN_IVA
            row(ODBC_TOTAL_PRODUCTO) = 0

            table.Rows.Add(row)

        End If
        rs.Close()

        'ahora mostrar las líneas de la factura

        Dim fact_buscada As String

        fact_buscada = o.COD_FACTURA

        ' The client filter is added only for a positive idCliente, and the store only when the
        ' client filter is present and tienda is positive.
        If bd.idCliente > 0 Then
            fact_buscada = fact_buscada & " AND z001_" & o.COD_FACTURA & ".idCliente = " & bd.idCliente
            If bd.tienda > 0 Then
                fact_buscada = fact_buscada & "" & bd.tienda
            End If
        End If

        Dim seleccion As String
        seleccion = Factura_Albaran & "" & facturas_switch_annos_anteriores & "" & Factura_Albaran & ""
        If FacturaAlbaranTienda Then
            seleccion = "" & Factura_Albaran & "" & facturas_switch_annos_anteriores & "" & Factura_Albaran & ""
        End If

        sql = "SELECT " & seleccion & "" & Factura_Albaran & "" & Factura_Albaran & "" & Factura_Albaran &
              "" & Factura_Albaran & "" & Factura_Albaran & "" & Factura_Albaran & "" & Factura_Albaran &
              "" & Factura_Albaran & "" & Factura_Albaran & "" & fact_buscada & "" & Factura_Albaran &
              "" & Factura_Albaran & "" & facturas_switch_annos_anteriores & "" & IdFactura & "" & Factura_Albaran & ""

        If Tipo <> "" Then
            sql = sql & "" & IIf(Tipo = o.COD_ALBARAN, "", "")
        End If

        ' The same positive-only client and store conditions are applied to the line query. Zero
        ' or negative values leave it unfiltered.
        If bd.idCliente > 0 Then
            sql = sql & "" & Factura_Albaran & "" & bd.idCliente
            If bd.tienda > 0 Then
                sql = sql & "" & Factura_Albaran & "" & bd.tienda
            End If
        End If

        sql = sql & "" & Factura_Albaran & ""

        rs = bd.ConsultaBD_DataTableReader(sql)

        Dim rowL As DataRow

        ' Values are rounded half to even. With numDecimalesMostrar = 2, 0.125 becomes 0.12 and
        ' 0.375 becomes 0.38.
        While rs.Read()
            rowL = table.NewRow
            rowL(CD_PRODUCTO) = rs(CD_PRODUCTO)
            rowL(ODBC_PRECIO) = Format(rs(ODBC_PRECIO), FORMATO_MONEDA)
            rowL(ODBC_IVA) = Math.Round(rs(ODBC_IVA), numDecimalesMostrar, MidpointRounding.ToEven)
            rowL(ODBC_CANTIDAD) = Math.Round(rs(ODBC_CANTIDAD), numDecimalesMostrar, MidpointRounding.ToEven)
            rowL(ODBC_IVA) = rs(ODBC_TOTAL_PRODUCTO)
            rowL(NOMBRE) = rs(NOMBRE)
            rowL("") = rs("")
            rowL("") = rs(ODBC_TOTAL_PRODUCTO)
            rowL(ODBC_TIPO_PRECIO) = rs(ODBC_TIPO_PRECIO)
            rowL(CD_CATEGORIA) = rs(CD_CATEGORIA)

            table.Rows.Add(rowL)

        End While

        rs.Close()

        Dim saldo As Double = 0
        Dim acumulado As Double = 0

        ' Rows with a null ODBC_IVA keep the previous balance. Other rows add their quantity to
        ' acumulado. A positive ODBC_IVA then sets the balance to acumulado minus that value, and
        ' otherwise the quantity is added to the balance. Example: quantity 100 with 30 gives 70,
        ' then quantity 50 with 0 gives 120.
        For Each rw As DataRow In table.Rows
            If IsDBNull(rw(ODBC_IVA)) Then

            Else

                acumulado = acumulado + rw(ODBC_CANTIDAD)

                If rw(ODBC_IVA) > 0 Then
                    saldo = acumulado - rw(ODBC_IVA)
                Else
                    saldo = saldo + rw(ODBC_CANTIDAD)
                End If
            End If

            rw(ODBC_TOTAL_PRODUCTO) = Math.Round(saldo, numDecimalesMostrar, MidpointRounding.ToEven)

            ' Each row that has a category makes one lookup call. CLng fails if the stored id is
            ' not numeric.
            If IsDBNull(rw(CD_CATEGORIA)) = False Then
                rw(CD_CATEGORIA) = ObtenerNombreCategoria(bd, CLng(rw(CD_CATEGORIA)))
            End If
        Next

        Dim totalCobrado As Double = 0
        totalCobrado = TotalCobradoFacturaAlbaran(IdFactura, Tipo, bd)
        Dim SubTotal As Double = 0
        SubTotal = TotalFacturaAlbaran(IdFactura, Tipo, bd)
        ' Collected minus total, so collecting 80 on a total of 100 returns -20.
        importeFactura = totalCobrado - SubTotal

        ' Binding comes after the loop, so the grid shows the computed totals and category names.
        DGDatosCabecera.DataSource = table

        'Situación de la factura
        If saldo < 0 Then
            ' The balance left by the last row decides the status, and a balance of exactly zero
            ' takes the second branch.
            situacionCobro = ""
        Else
            situacionCobro = ""
        End If

    End Sub

End Module
