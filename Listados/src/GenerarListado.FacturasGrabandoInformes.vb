Imports System.Data.OleDb
Imports ConexionBD.AccesoDatos
Imports Utilidades.Fechas
Imports Utilidades.TextoCadenas
Imports Utilidades.Redondeo
Imports Utilidades.Ficheros

Partial Public Class GenerarListado

#Region "ListadoFacturas"

    ''' <summary>
    ''' Crear un listado de las facturas generadas en el periodo entre desde y hasta
    ''' </summary>
    Public Sub CrearListadoFacturas_GrabandoInformes()
        Dim ListaDatos As New List(Of DatosListados)

        ' These running sums are filled from each tax row's computed Total and split by that row's
        ' fpago value: "SI" adds to IvaRepe, "NO" to BaseImpo, and the third case to Total. They
        ' end up in the summary record inserted at the end, and discount and freight rows never
        ' reach that Select.
        Dim BaseImpo As Double = 0
        Dim IvaRepe As Double = 0
        Dim Total As Double = 0
        ' This liquidation code goes into the summary record and stays 0 unless a liquidation
        ' query below returns a first row with a non-null value.
        Dim CodigoLiqui As Long = 0

        Dim sql As String

        ' The connection is opened and then closed straight away. The adapter's Fill and Update
        ' below open a closed connection themselves and close it again afterwards, and the final
        ' insert reopens it explicitly.
        Dim Conexion As OleDb.OleDbConnection = AbrirConexion()
        CerrarConexion(Conexion)

        ' Tabla datos BD
        ' -----------------
        Dim TablaDatosBD As DataTable = New DataTable
        ' The adapter is bound to Conexion, so Fill and the final Update both work through that
        ' same connection object.
        Dim AdaptadorDB As OleDb.OleDbDataAdapter = New OleDbDataAdapter("", Conexion)
        ' The command builder derives, from the adapter's select text, the INSERT that Update uses
        ' at the end, so every row added to TablaDatosBD is written as a new record.
        Dim constructor As OleDbCommandBuilder = New OleDbCommandBuilder(AdaptadorDB)
        AdaptadorDB.InsertCommand = constructor.GetInsertCommand(True) ' Para que se recojan los nombres de campo
        ' Fill gives TablaDatosBD the column layout that every Fila(...) assignment below depends
        ' on; assigning a column name that the table does not have raises an ArgumentException at
        ' that line.
        AdaptadorDB.Fill(TablaDatosBD)

        ' These are the default tables for plain invoices. The Select Case below swaps them for
        ' the listed sale types, and any tipoVenta that is not listed keeps these defaults.
        Dim Tabla As String = "tempFacturas"
        Dim TablaCab As String = "tempFacturasCab"

        Dim Titulo As String = "Listado de facturas"
        ' A custom title only survives when tipoVenta matches none of the cases in the Select
        ' below, because each listed case overwrites Titulo.
        If TituloListado.Length > 0 Then Titulo = TituloListado

        ' One reader variable is reused for every header query and every liquidation query in all
        ' passes.
        Dim dtVentas As DataTableReader
        Dim accionSql As OleDbCommand

        Select Case tipoVenta
            Case "Albaranes"
                Tabla = "tempFacturasAlb"
                TablaCab = "tempFacturasAlbCab"
                Titulo = "Listado de albaranes"
            Case ""
                Tabla = ""
                TablaCab = ""
                Titulo = ""
            Case "Facturas y albaranes"
                Tabla = "tempVentasF"
                TablaCab = "tempFacturasCab"
                Titulo = "Listado de facturas"
        End Select

        ' CARGAMOS LOS DATOS
        ' =================================
        sql = "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
            & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
            & "" & Format(desde, FormatoFecha) & "# and #" & Format(hasta, FormatoFecha) & "#"
        ' The header query is built from the table name placed into its text and closes with a
        ' date range from desde to hasta. The dates are formatted with FormatoFecha and wrapped in
        ' # marks, the delimiter that Access SQL uses for date literals. With SoloPendientes set,
        ' Replace rewrites the text around the table name.
        If SoloPendientes Then sql = sql.Replace(Tabla & "", "" & Tabla & "")
        ' A negative codigoCliente means all clients. A value of 0 or more appends a condition on
        ' that client code, with the number written straight into the SQL text.
        If codigoCliente > -1 Then sql = sql & "" & Tabla & "" & codigoCliente
        sql &= ""

        ' Each header row read here yields zero or more tax rows, then an optional discount row,
        ' then an optional freight row, appended to TablaDatosBD in that order.
        dtVentas = ConsultaBD_DataTableReader(sql)

        While dtVentas.Read
            ' ConsultaLineasFactura runs once per header, and its string is copied into TipoVenta
            ' on every tax row of that invoice; this pass keys it on NumFactura.
            Dim SqlItem As String = ConsultaLineasFactura(tipoVenta, CType(dtVentas.Item("NumFactura"), Long))

            ' This is the tax breakdown query against the paired TablaCab table, filtered by the
            ' current header's NumFactura appended to the text as it is.
            sql = "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab _
                & "" & dtVentas.Item("NumFactura")

            Dim dtIva As DataTableReader = ConsultaBD_DataTableReader(sql)

            While dtIva.Read
                ' A line whose ba1 is 0 produces no row and adds nothing to the running sums.
                If dtIva.Item("ba1") = 0 Then Continue While
                Dim Fila As DataRow = TablaDatosBD.NewRow()

                Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                Fila("Fecha") = dtVentas.Item("fecha")
                Fila("Cliente") = dtVentas.Item("cliente")
                ' Mid keeps at most the first 120 characters of ba1 converted to text; shorter
                ' values pass through unchanged.
                Fila("Direccion") = Mid(dtIva.Item("ba1"), 1, 120)
                ' With siget true the amounts split like this: ba1 100 and irpf 21 give BaseImpo
                ' 79, IvaRepe 21 and Total 100.
                Fila("BaseImpo") = dtIva.Item("ba1") - dtIva.Item("irpf")
                Fila("IvaRepe") = dtIva.Item("irpf")
                Fila("Total") = dtIva.Item("ba1")

                ' Si no se desglosa el IVA incluidas en importe
                If dtVentas.Item("siget") = False Then
                    ' When siget is false, ba1 is taken as the base and irpf is added on top. For
                    ' example, ba1 100 and irpf 21 give BaseImpo 100 and Total 121, while IvaRepe
                    ' stays 21.
                    Fila("BaseImpo") = dtIva.Item("ba1")
                    Fila("Total") = dtIva.Item("ba1") + dtIva.Item("irpf")
                End If

                ' Importes
                Fila("TotIva") = IIf(IsDBNull(dtVentas.Item("TotIva")), "", dtVentas.Item("TotIva"))
                Fila("DescriIva") = dtVentas.Item("iva")
                Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                Fila("PoriIva") = dtVentas.Item("ivarepe1")
                ' IIf evaluates both of its arguments before choosing, so the DBNull test only
                ' decides which value is stored; it does not avoid reading the field.
                Fila("PoriTotal") = IIf(IsDBNull(dtVentas.Item("total1")), "", dtVentas.Item("total1"))
                Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                Fila("") = IIf(IsDBNull(dtIva.Item("")), 0, dtIva.Item(""))
                ' TipoVenta holds the string returned by ConsultaLineasFactura for this header, so
                ' every tax row of the same invoice carries the same value.
                Fila("TipoVenta") = SqlItem
                Fila("Tienda") = ""

                TablaDatosBD.Rows.Add(Fila)

                ' Only rows from this tax loop feed the sums, and an fpago value that matches none
                ' of the cases leaves all three unchanged. The amount added is the Total computed
                ' above, so the siget branch changes it: 100 with siget true, 121 with siget false
                ' in the earlier example.
                Select Case dtIva.Item("fpago")
                    Case "SI"
                        IvaRepe = IvaRepe + Fila("Total")
                    Case "NO"
                        BaseImpo = BaseImpo + Fila("Total")
                    Case ""
                        Total = Total + Fila("Total")
                End Select

            End While
            ' Each header opens its own tax reader, and it is closed here before the header reader
            ' moves to the next invoice.
            dtIva.Close()

            ' @LINEAS DESCUENTOS
            '///////////////////
            If IsDBNull(dtVentas.Item("ImporteDescuento")) = False Then
                If dtVentas.Item("ImporteDescuento") <> 0 Then
                    Dim Fila As DataRow = TablaDatosBD.NewRow()
                    Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                    Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                    Fila("Fecha") = dtVentas.Item("fecha")
                    Fila("Cliente") = dtVentas.Item("cliente")
                    Fila("Direccion") = "Total descuento" & dtVentas.Item("") & ""
                    Fila("BaseImpo") = 0
                    ' The discount amount goes into both IvaRepe and Total with BaseImpo 0, so 15
                    ' gives 0, 15 and 15. PoriTotal and TipoVenta are not set on this row, and the
                    ' row never reaches the fpago sums.
                    Fila("IvaRepe") = dtVentas.Item("ImporteDescuento")
                    Fila("Total") = dtVentas.Item("ImporteDescuento")
                    Fila("TotIva") = dtVentas.Item("TotIva")
                    Fila("DescriIva") = dtVentas.Item("iva")
                    Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                    Fila("PoriIva") = dtVentas.Item("ivarepe1")

                    TablaDatosBD.Rows.Add(Fila)
                End If
            End If

            ' @LINEAS PORTES
            '///////////////////
            If IsDBNull(dtVentas.Item("import")) = False Then
                ' Freight comes from the header's import field and follows the same rules as the
                ' discount row. It is skipped when null or 0, gets BaseImpo 0, carries the amount
                ' in IvaRepe and Total, and is not added to the sums.
                If dtVentas.Item("import") <> 0 Then
                    Dim Fila As DataRow = TablaDatosBD.NewRow()
                    Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                    Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                    Fila("Fecha") = dtVentas.Item("fecha")
                    Fila("Cliente") = dtVentas.Item("cliente")
                    Fila("Direccion") = "Total portes" & dtVentas.Item("") & ""
                    Fila("BaseImpo") = 0
                    Fila("IvaRepe") = dtVentas.Item("import")
                    Fila("Total") = dtVentas.Item("import")
                    Fila("TotIva") = dtVentas.Item("TotIva")
                    Fila("DescriIva") = dtVentas.Item("iva")
                    Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                    Fila("PoriIva") = dtVentas.Item("ivarepe1")

                    TablaDatosBD.Rows.Add(Fila)
                End If
            End If
        End While

        ' The liquidation query reuses the same table, date range, pending rewrite and client
        ' filter as the header query of this pass.
        sql = "" & Tabla & "" & Tabla & "" & Tabla & "" & Format(desde, FormatoFecha) & "" & Format(hasta, FormatoFecha) & "#"
        If SoloPendientes Then sql = sql.Replace(Tabla & "", "" & Tabla & "")
        If codigoCliente > -1 Then sql = sql & "" & Tabla & "" & codigoCliente

        dtVentas = ConsultaBD_DataTableReader(sql)

        ' Only the first returned row counts, and a null codigoliquidacion becomes 0. When the
        ' query returns no row, CodigoLiqui keeps its earlier value.
        If dtVentas.Read Then CodigoLiqui = IIf(IsDBNull(dtVentas.Item("codigoliquidacion")), 0, dtVentas.Item("codigoliquidacion"))

        ' The second pass repeats the header, tax, discount and freight steps against another pair
        ' of tables. It appends to the same TablaDatosBD and adds to the same running sums.
        Tabla = ""
        TablaCab = ""

        sql = "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
            & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
            & "" & Format(desde, FormatoFecha) & "# and #" & Format(hasta, FormatoFecha) & "#"
        If SoloPendientes Then sql = sql.Replace(Tabla & "", "" & Tabla & "")
        If codigoCliente > -1 Then sql = sql & "" & Tabla & "" & codigoCliente
        sql &= ""

        dtVentas = ConsultaBD_DataTableReader(sql)

        While dtVentas.Read
            ' As in the first pass, the line query is keyed on NumFactura.
            Dim SqlItem As String = ConsultaLineasFactura(tipoVenta, CType(dtVentas.Item("NumFactura"), Long))

            sql = "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab _
                & "" & dtVentas.Item("NumFactura")

            Dim dtIva As DataTableReader = ConsultaBD_DataTableReader(sql)

            While dtIva.Read
                ' The same rule applies as in the first pass: a ba1 of 0 adds neither a row nor
                ' anything to the sums.
                If dtIva.Item("ba1") = 0 Then Continue While
                Dim Fila As DataRow = TablaDatosBD.NewRow()

                Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                Fila("Fecha") = dtVentas.Item("fecha")
                Fila("Cliente") = dtVentas.Item("cliente")
                Fila("Direccion") = Mid(dtIva.Item("ba1"), 1, 120)
                Fila("BaseImpo") = dtIva.Item("ba1") - dtIva.Item("irpf")
                Fila("IvaRepe") = dtIva.Item("irpf")
                Fila("Total") = dtIva.Item("ba1")

                ' Si no se desglosa el IVA incluidas en importe
                If dtVentas.Item("siget") = False Then
                    Fila("BaseImpo") = dtIva.Item("ba1")
                    Fila("Total") = dtIva.Item("ba1") + dtIva.Item("irpf")
                End If

                ' Importes
                Fila("TotIva") = IIf(IsDBNull(dtVentas.Item("TotIva")), "", dtVentas.Item("TotIva"))
                Fila("DescriIva") = dtVentas.Item("iva")
                Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                Fila("PoriIva") = dtVentas.Item("ivarepe1")
                Fila("PoriTotal") = IIf(IsDBNull(dtVentas.Item("total1")), "", dtVentas.Item("total1"))
                Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                Fila("") = IIf(IsDBNull(dtIva.Item("")), 0, dtIva.Item(""))
                Fila("TipoVenta") = SqlItem
                ' Only this pass sets Tienda from StrTipoTienda, and LCase makes the comparison
                ' ignore letter case.
                If LCase(StrTipoTienda) = "" Or LCase(StrTipoTienda) = "" Then
                    Fila("Tienda") = ""
                Else
                    Fila("Tienda") = ""
                End If

                TablaDatosBD.Rows.Add(Fila)

                Select Case dtIva.Item("fpago")
                    Case "SI"
                        ' The sums are shared with the first pass, so totals from both passes
                        ' accumulate together.
                        IvaRepe = IvaRepe + Fila("Total")
                    Case "NO"
                        BaseImpo = BaseImpo + Fila("Total")
                    Case ""
                        Total = Total + Fila("Total")
                End Select

            End While
            ' The tax reader for this header is closed before the next header is read.
            dtIva.Close()

            ' @LINEAS DESCUENTOS
            If IsDBNull(dtVentas.Item("ImporteDescuento")) = False Then
                ' The discount row follows the first pass's rules, skipped when null or 0 and
                ' never summed.
                If dtVentas.Item("ImporteDescuento") <> 0 Then
                    Dim Fila As DataRow = TablaDatosBD.NewRow()
                    Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                    Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                    Fila("Fecha") = dtVentas.Item("fecha")
                    Fila("Cliente") = dtVentas.Item("cliente")
                    Fila("Direccion") = "Total descuento" & dtVentas.Item("") & ""
                    Fila("BaseImpo") = 0
                    Fila("IvaRepe") = dtVentas.Item("ImporteDescuento")
                    Fila("Total") = dtVentas.Item("ImporteDescuento")
                    Fila("TotIva") = dtVentas.Item("TotIva")
                    Fila("DescriIva") = dtVentas.Item("iva")
                    Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                    Fila("PoriIva") = dtVentas.Item("ivarepe1")

                    TablaDatosBD.Rows.Add(Fila)
                End If
            End If

            ' @LINEAS PORTES
            If IsDBNull(dtVentas.Item("import")) = False Then
                ' The freight row follows the first pass's rules, taken from import and skipped
                ' when null or 0.
                If dtVentas.Item("import") <> 0 Then
                    Dim Fila As DataRow = TablaDatosBD.NewRow()
                    Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                    Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                    Fila("Fecha") = dtVentas.Item("fecha")
                    Fila("Cliente") = dtVentas.Item("cliente")
                    Fila("Direccion") = "Total portes" & dtVentas.Item("") & ""
                    Fila("BaseImpo") = 0
                    Fila("IvaRepe") = dtVentas.Item("import")
                    Fila("Total") = dtVentas.Item("import")
                    Fila("TotIva") = dtVentas.Item("TotIva")
                    Fila("DescriIva") = dtVentas.Item("iva")
                    Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                    Fila("PoriIva") = dtVentas.Item("ivarepe1")

                    TablaDatosBD.Rows.Add(Fila)
                End If
            End If
        End While

        ' This is a second liquidation lookup, and when it returns a row it overwrites the code
        ' taken in the first pass.
        sql = "" & Tabla & "" & Tabla & "" & Tabla & "" & Format(desde, FormatoFecha) & "" & Format(hasta, FormatoFecha) & "#"
        If SoloPendientes Then sql = sql.Replace(Tabla & "", "" & Tabla & "")
        If codigoCliente > -1 Then sql = sql & "" & Tabla & "" & codigoCliente

        dtVentas = ConsultaBD_DataTableReader(sql)

        If dtVentas.Read Then CodigoLiqui = IIf(IsDBNull(dtVentas.Item("codigoliquidacion")), 0, dtVentas.Item("codigoliquidacion"))

        ' The third and fourth passes run only for the combined invoices-and-delivery-notes type;
        ' every other type stops after two passes.
        If tipoVenta = "Facturas y albaranes" Then
            Tabla = ""
            TablaCab = ""

            sql = "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
                & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
                & "" & Format(desde, FormatoFecha) & "# and #" & Format(hasta, FormatoFecha) & "#"
            If SoloPendientes Then sql = sql.Replace(Tabla & "", "" & Tabla & "")
            If codigoCliente > -1 Then sql = sql & "" & Tabla & "" & codigoCliente
            sql &= ""

            dtVentas = ConsultaBD_DataTableReader(sql)

            While dtVentas.Read
                ' These passes key ConsultaLineasFactura on the header's id rather than
                ' NumFactura, while the tax query below still filters on NumFactura.
                Dim SqlItem As String = ConsultaLineasFactura(tipoVenta, CType(dtVentas.Item("id"), Long))

                sql = "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab _
                    & "" & dtVentas.Item("NumFactura")

                Dim dtIva As DataTableReader = ConsultaBD_DataTableReader(sql)

                While dtIva.Read
                    If dtIva.Item("ba1") = 0 Then Continue While
                    Dim Fila As DataRow = TablaDatosBD.NewRow()
                    ' A null serie is treated as EDIT, so those lines keep positive amounts. Any
                    ' other serie value marks a return and has its amounts negated.
                    Dim Serie As String = IIf(IsDBNull(dtVentas.Item("serie")), "EDIT", dtVentas.Item("serie"))

                    ' NumeroFactura below joins NumFactura and id with a hyphen, so 150 and 7 give
                    ' 150-7. The discount and freight rows of the same header keep the bare
                    ' NumFactura.
                    Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                    ' Nº de factura concatena la serie de factura
                    Fila("NumeroFactura") = dtVentas.Item("NumFactura") & "-" & dtVentas.Item("id")
                    Fila("Fecha") = dtVentas.Item("fecha")
                    Fila("Cliente") = dtVentas.Item("cliente")
                    Fila("Direccion") = Mid(dtIva.Item("ba1"), 1, 120)

                    If Serie = "EDIT" Then
                        Fila("BaseImpo") = dtIva.Item("ba1") - dtIva.Item("irpf")
                        Fila("IvaRepe") = dtIva.Item("irpf")
                        Fila("Total") = dtIva.Item("ba1")
                        ' Si no se desglosa el IVA incluidas en importe
                        If dtVentas.Item("siget") = False Then
                            Fila("BaseImpo") = dtIva.Item("ba1")
                            Fila("Total") = dtIva.Item("ba1") + dtIva.Item("irpf")
                        End If
                    Else ' devoluciones
                        ' Returns mirror the normal split with the sign flipped. For example, ba1
                        ' 100 and irpf 21 give BaseImpo -79, IvaRepe -21 and Total -100, or
                        ' BaseImpo -100 and Total -121 with siget false, so their Totals reduce
                        ' the running sums.
                        Fila("BaseImpo") = -(dtIva.Item("ba1") - dtIva.Item("irpf"))
                        Fila("IvaRepe") = -dtIva.Item("irpf")
                        Fila("Total") = -dtIva.Item("ba1")
                        ' Si no se desglosa el IVA incluidas en importe
                        If dtVentas.Item("siget") = False Then
                            Fila("BaseImpo") = -dtIva.Item("ba1")
                            Fila("Total") = -(dtIva.Item("ba1") + dtIva.Item("irpf"))
                        End If
                    End If

                    ' Importes
                    Fila("TotIva") = IIf(IsDBNull(dtVentas.Item("TotIva")), "", dtVentas.Item("TotIva"))
                    Fila("DescriIva") = dtVentas.Item("iva")
                    Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                    Fila("PoriIva") = dtVentas.Item("ivarepe1")
                    Fila("PoriTotal") = IIf(IsDBNull(dtVentas.Item("total1")), "", dtVentas.Item("total1"))
                    Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                    Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                    Fila("") = IIf(IsDBNull(dtIva.Item("")), 0, dtIva.Item(""))
                    Fila("TipoVenta") = SqlItem
                    Fila("Tienda") = ""

                    TablaDatosBD.Rows.Add(Fila)

                    ' Negative Totals from returns are added as they are, so a return of -100
                    ' cancels a sale of 100 within the same fpago group.
                    Select Case dtIva.Item("fpago")
                        Case "SI"
                            IvaRepe = IvaRepe + Fila("Total")
                        Case "NO"
                            BaseImpo = BaseImpo + Fila("Total")
                        Case ""
                            Total = Total + Fila("Total")
                    End Select

                End While
                dtIva.Close()

                ' @LINEAS DESCUENTOS
                If IsDBNull(dtVentas.Item("ImporteDescuento")) = False Then
                    ' Discount and freight rows here are not negated for returns; they carry the
                    ' stored amounts unchanged.
                    If dtVentas.Item("ImporteDescuento") <> 0 Then
                        Dim Fila As DataRow = TablaDatosBD.NewRow()
                        Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                        Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                        Fila("Fecha") = dtVentas.Item("fecha")
                        Fila("Cliente") = dtVentas.Item("cliente")
                        Fila("Direccion") = "Total descuento" & dtVentas.Item("") & ""
                        Fila("BaseImpo") = 0
                        Fila("IvaRepe") = dtVentas.Item("ImporteDescuento")
                        Fila("Total") = dtVentas.Item("ImporteDescuento")
                        Fila("TotIva") = dtVentas.Item("TotIva")
                        Fila("DescriIva") = dtVentas.Item("iva")
                        Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                        Fila("PoriIva") = dtVentas.Item("ivarepe1")

                        TablaDatosBD.Rows.Add(Fila)
                    End If
                End If

                ' @LINEAS PORTES
                If IsDBNull(dtVentas.Item("import")) = False Then
                    If dtVentas.Item("import") <> 0 Then
                        Dim Fila As DataRow = TablaDatosBD.NewRow()
                        Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                        Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                        Fila("Fecha") = dtVentas.Item("fecha")
                        Fila("Cliente") = dtVentas.Item("cliente")
                        Fila("Direccion") = "Total portes" & dtVentas.Item("") & ""
                        Fila("BaseImpo") = 0
                        Fila("IvaRepe") = dtVentas.Item("import")
                        Fila("Total") = dtVentas.Item("import")
                        Fila("TotIva") = dtVentas.Item("TotIva")
                        Fila("DescriIva") = dtVentas.Item("iva")
                        Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                        Fila("PoriIva") = dtVentas.Item("ivarepe1")

                        TablaDatosBD.Rows.Add(Fila)
                    End If
                End If
            End While

            ' The fourth pass runs the third pass's steps against another pair of tables, with the
            ' same return handling and the same shared sums.
            Tabla = ""
            TablaCab = ""

            sql = "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
                & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla & "" & Tabla _
                & "" & Format(desde, FormatoFecha) & "# and #" & Format(hasta, FormatoFecha) & "#"
            If SoloPendientes Then sql = sql.Replace(Tabla & "", "" & Tabla & "")
            If codigoCliente > -1 Then sql = sql & "" & Tabla & "" & codigoCliente
            sql &= ""

            dtVentas = ConsultaBD_DataTableReader(sql)

            While dtVentas.Read
                ' Here too the line query is keyed on id, while the tax query filters on
                ' NumFactura.
                Dim SqlItem As String = ConsultaLineasFactura(tipoVenta, CType(dtVentas.Item("id"), Long))

                sql = "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab & "" & TablaCab _
                    & "" & dtVentas.Item("NumFactura")

                Dim dtIva As DataTableReader = ConsultaBD_DataTableReader(sql)

                While dtIva.Read
                    If dtIva.Item("ba1") = 0 Then Continue While
                    Dim Fila As DataRow = TablaDatosBD.NewRow()
                    ' The serie rule matches the third pass: null counts as EDIT, and anything
                    ' else is negated as a return.
                    Dim Serie As String = IIf(IsDBNull(dtVentas.Item("serie")), "EDIT", dtVentas.Item("serie"))

                    Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                    ' Nº de factura concatena la serie de factura
                    Fila("NumeroFactura") = dtVentas.Item("NumFactura") & "-" & dtVentas.Item("id")
                    Fila("Fecha") = dtVentas.Item("fecha")
                    Fila("Cliente") = dtVentas.Item("cliente")
                    Fila("Direccion") = Mid(dtIva.Item("ba1"), 1, 120)

                    If Serie = "EDIT" Then
                        Fila("BaseImpo") = dtIva.Item("ba1") - dtIva.Item("irpf")
                        Fila("IvaRepe") = dtIva.Item("irpf")
                        Fila("Total") = dtIva.Item("ba1")
                        ' Si no se desglosa el IVA incluidas en importe
                        If dtVentas.Item("siget") = False Then
                            Fila("BaseImpo") = dtIva.Item("ba1")
                            Fila("Total") = dtIva.Item("ba1") + dtIva.Item("irpf")
                        End If
                    Else ' devoluciones
                        ' The negation matches the third pass, so returns reduce the sums by their
                        ' Total.
                        Fila("BaseImpo") = -(dtIva.Item("ba1") - dtIva.Item("irpf"))
                        Fila("IvaRepe") = -dtIva.Item("irpf")
                        Fila("Total") = -dtIva.Item("ba1")
                        ' Si no se desglosa el IVA incluidas en importe
                        If dtVentas.Item("siget") = False Then
                            Fila("BaseImpo") = -dtIva.Item("ba1")
                            Fila("Total") = -(dtIva.Item("ba1") + dtIva.Item("irpf"))
                        End If
                    End If

                    ' Importes
                    Fila("TotIva") = IIf(IsDBNull(dtVentas.Item("TotIva")), "", dtVentas.Item("TotIva"))
                    Fila("DescriIva") = dtVentas.Item("iva")
                    Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                    Fila("PoriIva") = dtVentas.Item("ivarepe1")
                    Fila("PoriTotal") = IIf(IsDBNull(dtVentas.Item("total1")), "", dtVentas.Item("total1"))
                    Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                    Fila("") = IIf(IsDBNull(dtVentas.Item("")), "", dtVentas.Item(""))
                    Fila("") = IIf(IsDBNull(dtIva.Item("")), 0, dtIva.Item(""))
                    Fila("TipoVenta") = SqlItem
                    Fila("Tienda") = ""

                    TablaDatosBD.Rows.Add(Fila)

                    ' This is the last place that feeds the three sums before they are written to
                    ' the summary record.
                    Select Case dtIva.Item("fpago")
                        Case "SI"
                            IvaRepe = IvaRepe + Fila("Total")
                        Case "NO"
                            BaseImpo = BaseImpo + Fila("Total")
                        Case ""
                            Total = Total + Fila("Total")
                    End Select

                End While
                dtIva.Close()

                ' @LINEAS DESCUENTOS
                If IsDBNull(dtVentas.Item("ImporteDescuento")) = False Then
                    ' The discount row here is again neither negated nor summed.
                    If dtVentas.Item("ImporteDescuento") <> 0 Then
                        Dim Fila As DataRow = TablaDatosBD.NewRow()
                        Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                        Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                        Fila("Fecha") = dtVentas.Item("fecha")
                        Fila("Cliente") = dtVentas.Item("cliente")
                        Fila("Direccion") = "Total descuento" & dtVentas.Item("") & ""
                        Fila("BaseImpo") = 0
                        Fila("IvaRepe") = dtVentas.Item("ImporteDescuento")
                        Fila("Total") = dtVentas.Item("ImporteDescuento")
                        Fila("TotIva") = dtVentas.Item("TotIva")
                        Fila("DescriIva") = dtVentas.Item("iva")
                        Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                        Fila("PoriIva") = dtVentas.Item("ivarepe1")

                        TablaDatosBD.Rows.Add(Fila)
                    End If
                End If

                ' @LINEAS PORTES
                If IsDBNull(dtVentas.Item("import")) = False Then
                    ' The freight row here is again neither negated nor summed.
                    If dtVentas.Item("import") <> 0 Then
                        Dim Fila As DataRow = TablaDatosBD.NewRow()
                        Fila("IdVentasFacturas") = dtVentas.Item("IdVentasFacturas")
                        Fila("NumeroFactura") = dtVentas.Item("NumFactura")
                        Fila("Fecha") = dtVentas.Item("fecha")
                        Fila("Cliente") = dtVentas.Item("cliente")
                        Fila("Direccion") = "Total portes" & dtVentas.Item("") & ""
                        Fila("BaseImpo") = 0
                        Fila("IvaRepe") = dtVentas.Item("import")
                        Fila("Total") = dtVentas.Item("import")
                        Fila("TotIva") = dtVentas.Item("TotIva")
                        Fila("DescriIva") = dtVentas.Item("iva")
                        Fila("PoriImpoIva") = dtVentas.Item("imponib1")
                        Fila("PoriIva") = dtVentas.Item("ivarepe1")

                        TablaDatosBD.Rows.Add(Fila)
                    End If
                End If
            End While
        End If

        ' Update sends every row added in all passes through the generated INSERT in one call.
        ' Nothing is written before this point, so an exception earlier in the method leaves the
        ' target table untouched.
        Dim AdaptadorDB_filasActualizadas As Integer = AdaptadorDB.Update(TablaDatosBD)
        ' The rows are already written at this point, so the table, builder and adapter are
        ' released before the summary insert.
        TablaDatosBD.Dispose()
        constructor.Dispose()
        AdaptadorDB.Dispose()

        ' INSERTAR
        sql = "" & TablaInformes & "" & Usuario & "" & Informe & "" & Titulo & "" & desde.ToShortDateString() _
            & "" & hasta.ToShortDateString() & "" & BaseImpo & "" & IvaRepe & "" & Total & "" & CodigoLiqui
        ' The summary record for TablaInformes is built by concatenating into the command text the
        ' user, report, title, the period as current-culture short dates, the three running sums
        ' and CodigoLiqui.
        accionSql = New OleDbCommand(sql, Conexion)
        ' The earlier steps left the connection closed, so it has to be opened here because
        ' ExecuteNonQuery requires an open connection.
        If Conexion.State <> ConnectionState.Open Then Conexion.Open()
        accionSql.ExecuteNonQuery()

        ' The connection is closed once the summary insert has run, which ends the method's use of
        ' it.
        Conexion.Close()

    End Sub

#End Region

End Class
