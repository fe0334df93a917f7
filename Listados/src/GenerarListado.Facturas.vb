' Builds the flat row list for a sales listing between desde and hasta. It reads the document
' headers of the type chosen by tipoVenta, then the lines of each header, and turns every line
' into a DatosListados row, adding extra rows for card financial costs and financing surcharges.
' When tipoVenta is the invoice type, the same pass repeats for credit notes, rectifying invoices
' and rectifying credit notes. Totals per payment method and a document count build up across all
' sections and are stamped on every row at the end, before the list replaces Me.listaResultado.
Imports ConexionBD.ConsultasBD
Imports Utilidades.Cadenas
Imports Utilidades.Fechas
Imports Utilidades.Impresoras
Imports Utilidades.OpenXML
Imports Redimensionar
Imports Comprobaciones
Imports PermisosEmpleado
Imports Avisos
Imports FacturacionElectronicaPV.ConsultasFacturacionElectronica
Imports Clientes

Partial Public Class GenerarListado

    ''' <summary>
    ''' Reads the shared fields tipoVenta, tipoDocumento, desde, hasta, modoTodo, IdCliente,
    ''' TituloListado and the datoCabecera values, and writes only Me.listaResultado. Each section
    ''' runs a header query, then one line query per header, so the number of database calls grows
    ''' with the number of documents in the range. Rows come out grouped by section, and within a
    ''' document as each line followed by its optional cost row, then one optional surcharge row for
    ''' the document.
    ''' </summary>
    Public Sub CrearListadoFacturas()

        ' This local list shadows the field of the same name; the field is only replaced at the
        ' very end, so a failure partway leaves the previous listing in place.
        Dim listaResultado As New List(Of DatosListados)

        ' Running totals keyed by each line's own payment method. Only main line rows feed them;
        ' cost and surcharge rows are never added.
        Dim totalCobroMetalico As Double = 0
        Dim totalCobroTarjeta As Double = 0
        Dim totalVencimiento1 As Double = 0
        Dim totalVencimiento2 As Double = 0
        ' Despite its name this holds a count of documents, not an id: the header count of the
        ' main section plus, for invoices, the counts of the three extra sections.
        Dim Id_Ticket As Long = 0

        Dim tablaAParecer As String
        ' Defaults used when tipoVenta matches none of the cases below; they select the invoice
        ' tables and title.
        Dim alias_tabla As String = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.facturas)
        Dim alias_tabla2 As String = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.lineas_Facturas)
        Dim titulo As String = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.tituloFacturas)
        ' A custom title only survives when tipoVenta matches none of the cases below, because
        ' every case resets titulo.
        If Me.TituloListado.Length > 0 Then
            titulo = Me.TituloListado
        End If

        Dim odt_DataTableReader As System.Data.DataTableReader

        ' Picks the header table, the line table and the title for the main section. tipoVenta is
        ' compared as a string against the resolved SQL names and the invoice constant.
        Select Case tipoVenta
            Case _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.todos)
                alias_tabla = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.alias_Tabla_Todos)
                alias_tabla2 = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.lineas_Todos)
                titulo = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.tituloTodosVentas)
            Case _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.presupuestos)
                alias_tabla = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.alias_Tabla_Presupuestos)
                alias_tabla2 = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.lineas_Presupuestos)
                titulo = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.tituloPresupuestos)
            Case Constantes._Facturas
                alias_tabla = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.alias_Tabla_Facturas)
                alias_tabla2 = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.lineas_Facturas)
                titulo = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.tituloFacturas)
        End Select

        ' Header query: columns are renamed to the generic DatosListados slot names (Fecha3,
        ' Texto2, Numerico20 and so on) so rows can be read by those names below. Dates are
        ' written as #-delimited literals with formatoFechaHora, and Between includes both ends of
        ' the range.
        tablaAParecer = "Select fechas.* From ( SELECT " & alias_tabla & ".Id, " & alias_tabla & ".Fecha As Fecha3, " & alias_tabla & ".NombreCliente As Texto3, " & alias_tabla & ".Numero As Texto2, " & alias_tabla & ".Usuario As Texto5, " & alias_tabla & ".Pagada As Numerico20, " & alias_tabla & ".Bloqueado As Numerico21, " & alias_tabla & ".FormaPago As Texto6, " & alias_tabla & ".EstadoPlugin As Texto20, " & alias_tabla & ".Vencimiento As Texto21, " & alias_tabla & ".MotivoBloqueo As Texto22, " & alias_tabla & ".GastoFinanciero As Numerico6, " & alias_tabla & ".RecargoFinanciero As Numerico7, " & alias_tabla & ".PorcentajeRecargo As Numerico8 From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
        ' In modoTodo the paid filter is rewritten to "(Pagada = True Or True)", which is true for
        ' every row, so unpaid documents are listed as well. The Replace only works while the text
        ' it searches for matches the query above exactly.
        If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
        ' Any IdCliente of -1 or lower means no client filter; otherwise only that client's
        ' documents are read.
        If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
        ' Closes the derived table named fechas whose columns the outer Select returns unchanged.
        tablaAParecer += ")  As fechas "
        odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)

        ' One pass per header; each header may add zero or more rows depending on its lines and
        ' its cost and surcharge fields.
        While odt_DataTableReader.Read
            ' Computed once per header and copied into Texto23 of every main line row of that
            ' header, but not into the cost or surcharge rows.
            Dim texto10 = extraertextoDocumento(tipoVenta, odt_DataTableReader("Id"))
            ' Line query for the current header, matched on IdDocumento. Only this main section
            ' also reads Plazo into Numerico5.
            tablaAParecer = "SELECT " & alias_tabla2 & ".NumeroTicket, " & alias_tabla2 & ".Importe, " & alias_tabla2 & ".ImporteIva, " & alias_tabla2 & ".FormaPago As Texto6, " & alias_tabla2 & ".Plazo As Numerico5, " & alias_tabla2 & ".PorcentajeGasto As Numerico22, IvaPlugin As Numerico6 From " & alias_tabla2 & " Where " & alias_tabla2 & ".IdDocumento = " & odt_DataTableReader("Id")
            ' A separate reader per header, closed after its lines are consumed, so the outer
            ' reader stays positioned on the current header.
            Dim odt_DataTableReaderInterno As System.Data.DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
            While odt_DataTableReaderInterno.Read
                Dim DatoLinea As New DatosListados
                ' Header fields are copied into every line row, so a document with three lines
                ' repeats its date, client and user three times.
                DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                ' Texto10 holds the header id as text; the two rectifying sections put "Id Codigo"
                ' here instead.
                DatoLinea.Texto10 = odt_DataTableReader("Id") 'Basura
                ' A null client name is shown with the no-name constant.
                DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                ' When the document number equals the simplified ticket constant, the number
                ' column shows the no-name text instead.
                DatoLinea.Texto4 = IIf(odt_DataTableReader("Texto2") = Constantes._TicketSimplificado, _SinNombre, odt_DataTableReader("Texto2")) 'Nombre
                ' Line ticket number cut to its first 120 characters.
                DatoLinea.Texto3 = Mid(odt_DataTableReaderInterno(Constantes._NumeroTicket), 1, 120) 'Numero ticket
                ' For a paid header Importe is treated as the gross amount: Importe 121 with
                ' ImporteIva 21 gives Numerico2 100, Numerico3 21 and Numerico4 121.
                DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe") - odt_DataTableReaderInterno("ImporteIva")
                DatoLinea.Numerico3 = odt_DataTableReaderInterno("ImporteIva")
                DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe")
                ' For an unpaid header (reachable only in modoTodo) Importe is treated as the net
                ' amount instead: the same 121 and 21 give Numerico2 121 and Numerico4 142, while
                ' Numerico3 stays 21.
                If odt_DataTableReader("Numerico20") = False Then 'Solo sumar totales si esta pagada
                    DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe")
                    DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe") + odt_DataTableReaderInterno("ImporteIva")
                End If
                ' Plazo from the line; abono and rectifying rows leave this slot unset.
                DatoLinea.Numerico5 = odt_DataTableReaderInterno("Numerico5")
                DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                ' Paid and blocked flags are taken from the header and carried on every row,
                ' including the cost and surcharge rows.
                DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                ' Texto6 here is the header payment method, while the totals below use the line's
                ' own payment method; the two can differ.
                DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                DatoLinea.Texto20 = IIf(IsDBNull(odt_DataTableReader("Texto20")), "", odt_DataTableReader("Texto20"))
                DatoLinea.Texto21 = IIf(IsDBNull(odt_DataTableReader("Texto21")), "", odt_DataTableReader("Texto21"))
                DatoLinea.Texto22 = IIf(IsDBNull(odt_DataTableReader("Texto22")), "", odt_DataTableReader("Texto22"))
                ' Line cost percentage, 0 when null; the same value feeds the cost row below.
                DatoLinea.Numerico22 = IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))
                DatoLinea.Texto23 = texto10
                ' Texto24 carries the raw tipoVenta string as the document type label for main
                ' section rows.
                DatoLinea.Texto24 = tipoVenta
                listaResultado.Add(DatoLinea)

                ' Adds this row's Numerico4 to the bucket of its line payment method. A method
                ' matching none of the four constants adds to no total, though the row is still
                ' listed.
                Select Case odt_DataTableReaderInterno("Texto6")
                    Case Constantes._TarjetaCredito
                        totalCobroTarjeta += DatoLinea.Numerico4
                    Case Constantes._Metalico
                        totalCobroMetalico += DatoLinea.Numerico4
                    Case Constantes._Vencimiento1
                        totalVencimiento1 += DatoLinea.Numerico4
                    Case Constantes._Vencimiento2
                        totalVencimiento2 += DatoLinea.Numerico4
                End Select
                'Gastos financieros por tarjeta 
                If Not IsDBNull(odt_DataTableReader("Numerico6")) Then
                    ' Cost rows are driven by the header GastoFinanciero being present and
                    ' non-zero, but one is produced per line, so a three-line document gets three
                    ' cost rows.
                    If odt_DataTableReader("Numerico6") <> 0 Then
                        Dim DatoLinea2 As New DatosListados
                        DatoLinea2.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                        DatoLinea2.Texto10 = odt_DataTableReader("Id") 'Basura
                        DatoLinea2.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                        ' Unlike the main row, the number is copied as is, without the simplified
                        ' ticket replacement.
                        DatoLinea2.Texto4 = odt_DataTableReader("Texto2") 'Nombre

                        ' Base for the cost: the line Importe, reduced by the line IvaPlugin only
                        ' when the header is paid. Example: Importe 121 and IvaPlugin 21 give 100
                        ' when paid and 121 when unpaid.
                        Dim numero As Double = odt_DataTableReaderInterno("Importe")

                        'Se comprueba si el que tiene el ivaPluginEnlazado
                        If odt_DataTableReader("Numerico20") = True Then
                            ' IvaPlugin is read without a null check, unlike PorcentajeGasto.
                            numero -= odt_DataTableReaderInterno("Numerico6")
                        End If

                        ' The amount comes from devolverCantidadGastoFinanciero given the line
                        ' percentage (0 when null) and the base above.
                        Dim gastoFinanciero As Double = devolverCantidadGastoFinanciero(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22")), numero)

                        ' Label for the cost row showing the line percentage with two decimals,
                        ' for example "Gasto financiero plugin 1.50 %" for a 1.5 percentage, with
                        ' the decimal sign set by that helper.
                        DatoLinea2.Texto3 = "Gasto financiero plugin " & NumeroADosDecimales(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))) & " %"

                        ' Cost rows have no taxable base; the whole amount goes into both the tax
                        ' column and the total column.
                        DatoLinea2.Numerico2 = 0
                        DatoLinea2.Numerico3 = gastoFinanciero
                        DatoLinea2.Numerico4 = gastoFinanciero
                        DatoLinea2.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                        DatoLinea2.Numerico20 = odt_DataTableReader("Numerico20")
                        DatoLinea2.Numerico21 = odt_DataTableReader("Numerico21")
                        DatoLinea2.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                        ' Cost rows leave Texto20–Texto24, Numerico5 and Numerico22 unset, and
                        ' never add to the payment totals.
                        listaResultado.Add(DatoLinea2)
                    End If
                End If
            End While
            ' Must run before the next outer Read so each header's line reader is released.
            odt_DataTableReaderInterno.Close()

            'Recargo financiero
            If Not IsDBNull(odt_DataTableReader("Numerico7")) Then
                ' One surcharge row per document, added after all its line rows, when the header
                ' RecargoFinanciero is present and non-zero.
                If odt_DataTableReader("Numerico7") <> 0 Then
                    Dim DatoLinea As New DatosListados
                    DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                    DatoLinea.Texto10 = odt_DataTableReader("Id") 'Basura
                    DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                    DatoLinea.Texto4 = odt_DataTableReader("Texto2") 'Nombre
                    ' Label built from the header PorcentajeRecargo as stored, without the
                    ' two-decimal formatting used for cost rows.
                    DatoLinea.Texto3 = "RECARGO FINANCIERO " & odt_DataTableReader("Numerico8") & " %"
                    DatoLinea.Numerico2 = 0
                    ' The header surcharge amount goes into both the tax and total columns; it is
                    ' not added to any payment total.
                    DatoLinea.Numerico3 = odt_DataTableReader("Numerico7")
                    DatoLinea.Numerico4 = odt_DataTableReader("Numerico7")
                    DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                    DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                    DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                    DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                    listaResultado.Add(DatoLinea)
                End If
            End If
        End While

        ' Counts the same headers as the main query by repeating its filters; the paid and client
        ' rules must stay in step with the header query above or the count will differ from the
        ' listed documents.
        tablaAParecer = "SELECT Count(" & alias_tabla & ".Id) As TotalTickets From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
        If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
        If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
        odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
        If odt_DataTableReader.Read Then
            ' Only the main section assigns the count; the sections below add to it.
            Id_Ticket = IIf(IsDBNull(odt_DataTableReader(Constantes._TotalTickets)), 0, odt_DataTableReader(Constantes._TotalTickets))
        End If

        '   ABONOS
        If Me.tipoVenta = Constantes._Facturas Then
            ' Switches both table names; the count at the end of this section relies on
            ' alias_tabla still naming the credit note table.
            alias_tabla = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.AbonosFacturas)
            alias_tabla2 = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.lineas_AbonosFacturas)

            ' Same header query as the main section, over the credit note table.
            tablaAParecer = "Select fechas.* From ( SELECT " & alias_tabla & ".Id, " & alias_tabla & ".Fecha As Fecha3, " & alias_tabla & ".NombreCliente As Texto3, " & alias_tabla & ".Numero As Texto2, " & alias_tabla & ".Usuario As Texto5, " & alias_tabla & ".Pagada As Numerico20, " & alias_tabla & ".Bloqueado As Numerico21, " & alias_tabla & ".FormaPago As Texto6, " & alias_tabla & ".EstadoPlugin As Texto20, " & alias_tabla & ".Vencimiento As Texto21, " & alias_tabla & ".MotivoBloqueo As Texto22, " & alias_tabla & ".GastoFinanciero As Numerico6, " & alias_tabla & ".RecargoFinanciero As Numerico7, " & alias_tabla & ".PorcentajeRecargo As Numerico8 From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
            If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
            If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
            tablaAParecer += ")  As fechas "
            odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)

            While odt_DataTableReader.Read
                ' Uses tipoVenta, not a credit note type, when building the document text.
                Dim texto10 = extraertextoDocumento(tipoVenta, odt_DataTableReader("Id"))
                ' Same line query as the main section but without Plazo, so Numerico5 stays unset
                ' for these rows.
                tablaAParecer = "SELECT " & alias_tabla2 & ".NumeroTicket, " & alias_tabla2 & ".Importe, " & alias_tabla2 & ".ImporteIva, " & alias_tabla2 & ".FormaPago As Texto6, " & alias_tabla2 & ".PorcentajeGasto As Numerico22, IvaPlugin As Numerico6 From " & alias_tabla2 & " Where " & alias_tabla2 & ".IdDocumento = " & odt_DataTableReader("Id")
                Dim odt_DataTableReaderInterno As System.Data.DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
                While odt_DataTableReaderInterno.Read
                    Dim DatoLinea As New DatosListados
                    DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                    DatoLinea.Texto10 = odt_DataTableReader("Id") 'Basura
                    DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                    DatoLinea.Texto4 = IIf(odt_DataTableReader("Texto2") = Constantes._TicketSimplificado, _SinNombre, odt_DataTableReader("Texto2")) 'Nombre
                    DatoLinea.Texto3 = Mid(odt_DataTableReaderInterno(Constantes._NumeroTicket), 1, 120) 'Numero ticket
                    ' Amounts keep the sign stored in the table; unlike rectifying rows with a
                    ' linked sales invoice, nothing is negated here. The paid and unpaid formulas
                    ' match the main section.
                    DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe") - odt_DataTableReaderInterno("ImporteIva")
                    DatoLinea.Numerico3 = odt_DataTableReaderInterno("ImporteIva")
                    DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe")
                    If odt_DataTableReader("Numerico20") = False Then 'Solo sumar totales si esta pagada
                        DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe")
                        DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe") + odt_DataTableReaderInterno("ImporteIva")
                    End If
                    DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                    DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                    DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                    DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                    DatoLinea.Texto20 = IIf(IsDBNull(odt_DataTableReader("Texto20")), "", odt_DataTableReader("Texto20"))
                    DatoLinea.Texto21 = IIf(IsDBNull(odt_DataTableReader("Texto21")), "", odt_DataTableReader("Texto21"))
                    DatoLinea.Texto22 = IIf(IsDBNull(odt_DataTableReader("Texto22")), "", odt_DataTableReader("Texto22"))
                    DatoLinea.Numerico22 = IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))
                    DatoLinea.Texto23 = texto10
                    ' The label depends on the shared tipoDocumento field, not on this section:
                    ' when it is, in lower case, one of the two credit note constants the row is
                    ' labelled as a credit note, otherwise as a rectifying document.
                    If LCase(tipoDocumento) = Constantes._AbonosFacturas Or LCase(tipoDocumento) = Constantes._AbonosPresupuestos Then
                        DatoLinea.Texto24 = _Avisos.documentoAbono
                    Else
                        DatoLinea.Texto24 = _Avisos.documentoRectificativo
                    End If
                    listaResultado.Add(DatoLinea)

                    ' Credit note line amounts feed the same totals as invoices, with whatever
                    ' sign they carry.
                    Select Case odt_DataTableReaderInterno("Texto6")
                        Case Constantes._TarjetaCredito
                            totalCobroTarjeta += DatoLinea.Numerico4
                        Case Constantes._Metalico
                            totalCobroMetalico += DatoLinea.Numerico4
                        Case Constantes._Vencimiento1
                            totalVencimiento1 += DatoLinea.Numerico4
                        Case Constantes._Vencimiento2
                            totalVencimiento2 += DatoLinea.Numerico4
                    End Select
                    'Gastos financieros por tarjeta 
                    If Not IsDBNull(odt_DataTableReader("Numerico6")) Then
                        If odt_DataTableReader("Numerico6") <> 0 Then
                            Dim DatoLinea2 As New DatosListados
                            DatoLinea2.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                            DatoLinea2.Texto10 = odt_DataTableReader("Id") 'Basura
                            DatoLinea2.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                            DatoLinea2.Texto4 = odt_DataTableReader("Texto2") 'Nombre

                            ' Same cost base rule as the main section, using this line's Importe
                            ' and IvaPlugin.
                            Dim numero As Double = odt_DataTableReaderInterno("Importe")

                            'Se comprueba si el que tiene el ivaPluginEnlazado
                            If odt_DataTableReader("Numerico20") = True Then
                                numero -= odt_DataTableReaderInterno("Numerico6")
                            End If

                            Dim gastoFinanciero As Double = devolverCantidadGastoFinanciero(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22")), numero)

                            DatoLinea2.Texto3 = "Gasto financiero plugin " & NumeroADosDecimales(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))) & " %"

                            DatoLinea2.Numerico2 = 0
                            DatoLinea2.Numerico3 = gastoFinanciero
                            DatoLinea2.Numerico4 = gastoFinanciero
                            DatoLinea2.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                            DatoLinea2.Numerico20 = odt_DataTableReader("Numerico20")
                            DatoLinea2.Numerico21 = odt_DataTableReader("Numerico21")
                            DatoLinea2.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                            listaResultado.Add(DatoLinea2)
                        End If
                    End If
                End While
                ' Released before moving to the next credit note header.
                odt_DataTableReaderInterno.Close()

                'Recargo financiero
                If Not IsDBNull(odt_DataTableReader("Numerico7")) Then
                    ' Surcharge row for the credit note, built as in the main section.
                    If odt_DataTableReader("Numerico7") <> 0 Then
                        Dim DatoLinea As New DatosListados
                        DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                        DatoLinea.Texto10 = odt_DataTableReader("Id")  'Basura
                        DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                        DatoLinea.Texto4 = odt_DataTableReader("Texto2") 'Nombre
                        DatoLinea.Texto3 = "RECARGO FINANCIERO " & odt_DataTableReader("Numerico8") & " %"
                        DatoLinea.Numerico2 = 0
                        DatoLinea.Numerico3 = odt_DataTableReader("Numerico7")
                        DatoLinea.Numerico4 = odt_DataTableReader("Numerico7")
                        DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                        DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                        DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                        DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                        listaResultado.Add(DatoLinea)
                    End If
                End If
            End While

            ' Count of credit notes under the same filters, added to the running document count.
            tablaAParecer = "SELECT Count(" & alias_tabla & ".Id) As TotalTickets From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
            If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
            If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
            odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
            If odt_DataTableReader.Read Then
                Id_Ticket += IIf(IsDBNull(odt_DataTableReader(Constantes._TotalTickets)), 0, odt_DataTableReader(Constantes._TotalTickets))
            End If
        End If

        '   RECTIFICATIVAS
        If Me.tipoVenta = Constantes._Facturas Then
            ' Rectifying tables, whose headers also carry Codigo and FV.
            alias_tabla = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.rectificativas)
            alias_tabla2 = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.lineas_Rectificativas)

            ' Adds Codigo and FV to the usual header columns; FV decides the sign of each line
            ' below.
            tablaAParecer = "Select fechas.* From ( SELECT " & alias_tabla & ".Id, " & alias_tabla & ".Codigo, " & alias_tabla & ".FV, " & alias_tabla & ".Fecha As Fecha3, " & alias_tabla & ".NombreCliente As Texto3, " & alias_tabla & ".Numero As Texto2, " & alias_tabla & ".Usuario As Texto5, " & alias_tabla & ".Pagada As Numerico20, " & alias_tabla & ".Bloqueado As Numerico21, " & alias_tabla & ".FormaPago As Texto6, " & alias_tabla & ".EstadoPlugin As Texto20, " & alias_tabla & ".Vencimiento As Texto21, " & alias_tabla & ".MotivoBloqueo As Texto22, " & alias_tabla & ".GastoFinanciero As Numerico6, " & alias_tabla & ".RecargoFinanciero As Numerico7, " & alias_tabla & ".PorcentajeRecargo As Numerico8 From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
            If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
            If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
            tablaAParecer += ")  As fechas "
            odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)

            While odt_DataTableReader.Read
                ' Document text is built from Codigo rather than Id in both rectifying sections.
                Dim texto10 = extraertextoDocumento(tipoVenta, odt_DataTableReader("Codigo"))
                ' Rectifying lines are linked through IdRectificativa instead of IdDocumento.
                tablaAParecer = "SELECT " & alias_tabla2 & ".NumeroTicket, " & alias_tabla2 & ".Importe, " & alias_tabla2 & ".ImporteIva, " & alias_tabla2 & ".FormaPago As Texto6, " & alias_tabla2 & ".PorcentajeGasto As Numerico22, IvaPlugin As Numerico6 From " & alias_tabla2 & " Where " & alias_tabla2 & ".IdRectificativa = " & odt_DataTableReader("Id")
                Dim odt_DataTableReaderInterno As System.Data.DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
                While odt_DataTableReaderInterno.Read
                    ' FV depends only on the header but is read again for each line; a null FV
                    ' becomes the no-sales-invoice constant.
                    Dim facturaVenta As String = IIf(IsDBNull(odt_DataTableReader("FV")), Constantes._SinFacturaVenta, odt_DataTableReader("FV"))
                    Dim DatoLinea As New DatosListados
                    DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                    ' Texto10 joins id and code, for example "12 R-3" for Id 12 and Codigo R-3.
                    DatoLinea.Texto10 = odt_DataTableReader("Id") & " " & odt_DataTableReader("Codigo") 'Basura
                    DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                    DatoLinea.Texto4 = IIf(odt_DataTableReader("Texto2") = Constantes._TicketSimplificado, _SinNombre, odt_DataTableReader("Texto2")) 'Nombre
                    DatoLinea.Texto3 = Mid(odt_DataTableReaderInterno(Constantes._NumeroTicket), 1, 120) 'Numero ticket
                    ' With no linked sales invoice the amounts keep their stored sign and follow
                    ' the main section formulas.
                    If facturaVenta = Constantes._SinFacturaVenta Then
                        DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe") - odt_DataTableReaderInterno("ImporteIva")
                        DatoLinea.Numerico3 = odt_DataTableReaderInterno("ImporteIva")
                        DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe")
                        If odt_DataTableReader("Numerico20") = False Then 'Solo sumar totales si esta pagada
                            DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe")
                            DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe") + odt_DataTableReaderInterno("ImporteIva")
                        End If
                    Else
                        ' With a linked sales invoice every amount is negated: Importe 121 and
                        ' ImporteIva 21 on a paid header give Numerico2 -100, Numerico3 -21 and
                        ' Numerico4 -121, so the totals drop by 121.
                        DatoLinea.Numerico2 = -(odt_DataTableReaderInterno("Importe") - odt_DataTableReaderInterno("ImporteIva"))
                        DatoLinea.Numerico3 = -odt_DataTableReaderInterno("ImporteIva")
                        DatoLinea.Numerico4 = -odt_DataTableReaderInterno("Importe")
                        ' Unpaid with a linked invoice: the same values give Numerico2 -121 and
                        ' Numerico4 -142, while Numerico3 stays -21.
                        If odt_DataTableReader("Numerico20") = False Then 'Solo sumar totales si esta pagada
                            DatoLinea.Numerico2 = -odt_DataTableReaderInterno("Importe")
                            DatoLinea.Numerico4 = -(odt_DataTableReaderInterno("Importe") + odt_DataTableReaderInterno("ImporteIva"))
                        End If
                    End If
                    DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                    DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                    DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                    DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                    DatoLinea.Texto20 = IIf(IsDBNull(odt_DataTableReader("Texto20")), "", odt_DataTableReader("Texto20"))
                    DatoLinea.Texto21 = IIf(IsDBNull(odt_DataTableReader("Texto21")), "", odt_DataTableReader("Texto21"))
                    DatoLinea.Texto22 = IIf(IsDBNull(odt_DataTableReader("Texto22")), "", odt_DataTableReader("Texto22"))
                    DatoLinea.Numerico22 = IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))
                    DatoLinea.Texto23 = texto10
                    ' Fixed label for both rectifying sections, independent of tipoDocumento.
                    DatoLinea.Texto24 = "Rectificativa"
                    listaResultado.Add(DatoLinea)

                    ' Negated rows reduce the bucket of their line payment method.
                    Select Case odt_DataTableReaderInterno("Texto6")
                        Case Constantes._TarjetaCredito
                            totalCobroTarjeta += DatoLinea.Numerico4
                        Case Constantes._Metalico
                            totalCobroMetalico += DatoLinea.Numerico4
                        Case Constantes._Vencimiento1
                            totalVencimiento1 += DatoLinea.Numerico4
                        Case Constantes._Vencimiento2
                            totalVencimiento2 += DatoLinea.Numerico4
                    End Select
                    'Gastos financieros por tarjeta 
                    If Not IsDBNull(odt_DataTableReader("Numerico6")) Then
                        If odt_DataTableReader("Numerico6") <> 0 Then
                            Dim DatoLinea2 As New DatosListados
                            DatoLinea2.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                            DatoLinea2.Texto10 = odt_DataTableReader("Id") 'Basura
                            DatoLinea2.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                            DatoLinea2.Texto4 = odt_DataTableReader("Texto2") 'Nombre

                            ' The cost base uses the stored Importe without the negation applied
                            ' to the main row, so cost rows keep their computed sign even when the
                            ' line was negated.
                            Dim numero As Double = odt_DataTableReaderInterno("Importe")

                            'Se comprueba si el que tiene el ivaPluginEnlazado
                            If odt_DataTableReader("Numerico20") = True Then
                                numero -= odt_DataTableReaderInterno("Numerico6")
                            End If

                            Dim gastoFinanciero As Double = devolverCantidadGastoFinanciero(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22")), numero)

                            DatoLinea2.Texto3 = "Gasto financiero plugin " & NumeroADosDecimales(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))) & " %"

                            DatoLinea2.Numerico2 = 0
                            DatoLinea2.Numerico3 = gastoFinanciero
                            DatoLinea2.Numerico4 = gastoFinanciero
                            DatoLinea2.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                            DatoLinea2.Numerico20 = odt_DataTableReader("Numerico20")
                            DatoLinea2.Numerico21 = odt_DataTableReader("Numerico21")
                            DatoLinea2.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                            listaResultado.Add(DatoLinea2)
                        End If
                    End If
                End While
                odt_DataTableReaderInterno.Close()

                'Recargo financiero
                If Not IsDBNull(odt_DataTableReader("Numerico7")) Then
                    ' Surcharge row for the rectifying invoice; its amount is not negated by FV.
                    If odt_DataTableReader("Numerico7") <> 0 Then
                        Dim DatoLinea As New DatosListados
                        DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                        ' Unlike the line rows of this section, the surcharge row puts only the id
                        ' in Texto10.
                        DatoLinea.Texto10 = odt_DataTableReader("Id") 'Basura
                        DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                        DatoLinea.Texto4 = odt_DataTableReader("Texto2") 'Nombre
                        DatoLinea.Texto3 = "RECARGO FINANCIERO " & odt_DataTableReader("Numerico8") & " %"
                        DatoLinea.Numerico2 = 0
                        DatoLinea.Numerico3 = odt_DataTableReader("Numerico7")
                        DatoLinea.Numerico4 = odt_DataTableReader("Numerico7")
                        DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                        DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                        DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                        DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                        listaResultado.Add(DatoLinea)
                    End If
                End If
            End While

            ' Count of rectifying invoices under the same filters, added to the document count.
            tablaAParecer = "SELECT Count(" & alias_tabla & ".Id) As TotalTickets From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
            If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
            If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
            odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
            If odt_DataTableReader.Read Then
                Id_Ticket += IIf(IsDBNull(odt_DataTableReader(Constantes._TotalTickets)), 0, odt_DataTableReader(Constantes._TotalTickets))
            End If

            '   ABONOS RECTIFICATIVAS
            alias_tabla = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.AbonosRectificativas)
            ' Switches to the rectifying credit note tables; the processing below mirrors the
            ' rectifying invoice section.
            alias_tabla2 = _GestionarCadenas.devolverCadenaSQL(_eTipoCadena.lineas_AbonosRectificativas)

            ' Same header columns as the rectifying invoices, Codigo and FV included.
            tablaAParecer = "Select fechas.* From ( SELECT " & alias_tabla & ".Id, " & alias_tabla & ".Codigo, " & alias_tabla & ".FV, " & alias_tabla & ".Fecha As Fecha3, " & alias_tabla & ".NombreCliente As Texto3, " & alias_tabla & ".Numero As Texto2, " & alias_tabla & ".Usuario As Texto5, " & alias_tabla & ".Pagada As Numerico20, " & alias_tabla & ".Bloqueado As Numerico21, " & alias_tabla & ".FormaPago As Texto6, " & alias_tabla & ".EstadoPlugin As Texto20, " & alias_tabla & ".Vencimiento As Texto21, " & alias_tabla & ".MotivoBloqueo As Texto22, " & alias_tabla & ".GastoFinanciero As Numerico6, " & alias_tabla & ".RecargoFinanciero As Numerico7, " & alias_tabla & ".PorcentajeRecargo As Numerico8 From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
            If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
            If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
            tablaAParecer += ")  As fechas "
            odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)

            While odt_DataTableReader.Read
                ' Document text again built from Codigo with tipoVenta.
                Dim texto10 = extraertextoDocumento(tipoVenta, odt_DataTableReader("Codigo"))
                tablaAParecer = "SELECT " & alias_tabla2 & ".NumeroTicket, " & alias_tabla2 & ".Importe, " & alias_tabla2 & ".ImporteIva, " & alias_tabla2 & ".FormaPago As Texto6, " & alias_tabla2 & ".PorcentajeGasto As Numerico22, IvaPlugin As Numerico6 From " & alias_tabla2 & " Where " & alias_tabla2 & ".IdRectificativa = " & odt_DataTableReader("Id")
                Dim odt_DataTableReaderInterno As System.Data.DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
                While odt_DataTableReaderInterno.Read
                    ' Null FV keeps amounts as stored; a present FV negates them, as in the
                    ' previous section.
                    Dim facturaVenta As String = IIf(IsDBNull(odt_DataTableReader("FV")), Constantes._SinFacturaVenta, odt_DataTableReader("FV"))
                    Dim DatoLinea As New DatosListados
                    DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                    DatoLinea.Texto10 = odt_DataTableReader("Id") & " " & odt_DataTableReader("Codigo") 'Basura
                    DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                    DatoLinea.Texto4 = IIf(odt_DataTableReader("Texto2") = Constantes._TicketSimplificado, _SinNombre, odt_DataTableReader("Texto2")) 'Nombre
                    DatoLinea.Texto3 = Mid(odt_DataTableReaderInterno(Constantes._NumeroTicket), 1, 120) 'Numero ticket
                    ' Example without FV, paid header: Importe 50 and ImporteIva 10 give Numerico2
                    ' 40, Numerico3 10 and Numerico4 50.
                    If facturaVenta = Constantes._SinFacturaVenta Then
                        DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe") - odt_DataTableReaderInterno("ImporteIva")
                        DatoLinea.Numerico3 = odt_DataTableReaderInterno("ImporteIva")
                        DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe")
                        If odt_DataTableReader("Numerico20") = False Then 'Solo sumar totales si esta pagada
                            DatoLinea.Numerico2 = odt_DataTableReaderInterno("Importe")
                            DatoLinea.Numerico4 = odt_DataTableReaderInterno("Importe") + odt_DataTableReaderInterno("ImporteIva")
                        End If
                    Else
                        ' Example with FV, paid header: the same values give -40, -10 and -50.
                        DatoLinea.Numerico2 = -(odt_DataTableReaderInterno("Importe") - odt_DataTableReaderInterno("ImporteIva"))
                        DatoLinea.Numerico3 = -odt_DataTableReaderInterno("ImporteIva")
                        DatoLinea.Numerico4 = -odt_DataTableReaderInterno("Importe")
                        If odt_DataTableReader("Numerico20") = False Then 'Solo sumar totales si esta pagada
                            DatoLinea.Numerico2 = -odt_DataTableReaderInterno("Importe")
                            DatoLinea.Numerico4 = -(odt_DataTableReaderInterno("Importe") + odt_DataTableReaderInterno("ImporteIva"))
                        End If
                    End If
                    DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                    DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                    DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                    DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                    DatoLinea.Texto20 = IIf(IsDBNull(odt_DataTableReader("Texto20")), "", odt_DataTableReader("Texto20"))
                    DatoLinea.Texto21 = IIf(IsDBNull(odt_DataTableReader("Texto21")), "", odt_DataTableReader("Texto21"))
                    DatoLinea.Texto22 = IIf(IsDBNull(odt_DataTableReader("Texto22")), "", odt_DataTableReader("Texto22"))
                    DatoLinea.Numerico22 = IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))
                    DatoLinea.Texto23 = texto10
                    ' Also labelled as a rectifying document, so the two rectifying sections
                    ' cannot be told apart by this field.
                    DatoLinea.Texto24 = "Rectificativa"
                    listaResultado.Add(DatoLinea)

                    ' Same bucket rule as the other sections, using the possibly negated total.
                    Select Case odt_DataTableReaderInterno("Texto6")
                        Case Constantes._TarjetaCredito
                            totalCobroTarjeta += DatoLinea.Numerico4
                        Case Constantes._Metalico
                            totalCobroMetalico += DatoLinea.Numerico4
                        Case Constantes._Vencimiento1
                            totalVencimiento1 += DatoLinea.Numerico4
                        Case Constantes._Vencimiento2
                            totalVencimiento2 += DatoLinea.Numerico4
                    End Select
                    'Gastos financieros por tarjeta 
                    If Not IsDBNull(odt_DataTableReader("Numerico6")) Then
                        If odt_DataTableReader("Numerico6") <> 0 Then
                            Dim DatoLinea2 As New DatosListados
                            DatoLinea2.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                            DatoLinea2.Texto10 = odt_DataTableReader("Id") 'Basura
                            DatoLinea2.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                            DatoLinea2.Texto4 = odt_DataTableReader("Texto2") 'Nombre

                            ' Cost base from the stored line Importe, less IvaPlugin when the
                            ' header is paid.
                            Dim numero As Double = odt_DataTableReaderInterno("Importe")

                            'Se comprueba si el que tiene el ivaPluginEnlazado
                            If odt_DataTableReader("Numerico20") = True Then
                                numero -= odt_DataTableReaderInterno("Numerico6")
                            End If

                            Dim gastoFinanciero As Double = devolverCantidadGastoFinanciero(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22")), numero)

                            DatoLinea2.Texto3 = "Gasto financiero plugin " & NumeroADosDecimales(IIf(IsDBNull(odt_DataTableReaderInterno("Numerico22")), 0, odt_DataTableReaderInterno("Numerico22"))) & " %"

                            DatoLinea2.Numerico2 = 0
                            DatoLinea2.Numerico3 = gastoFinanciero
                            DatoLinea2.Numerico4 = gastoFinanciero
                            DatoLinea2.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                            DatoLinea2.Numerico20 = odt_DataTableReader("Numerico20")
                            DatoLinea2.Numerico21 = odt_DataTableReader("Numerico21")
                            DatoLinea2.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                            listaResultado.Add(DatoLinea2)
                        End If
                    End If
                End While
                odt_DataTableReaderInterno.Close()

                'Recargo financiero
                If Not IsDBNull(odt_DataTableReader("Numerico7")) Then
                    ' Surcharge row for the rectifying credit note, with the header amount as
                    ' stored.
                    If odt_DataTableReader("Numerico7") <> 0 Then
                        Dim DatoLinea As New DatosListados
                        DatoLinea.Fecha3 = odt_DataTableReader("Fecha3") 'FechaID )asumimos que la fecha de creacion de id es igual a fecha de venta
                        DatoLinea.Texto10 = odt_DataTableReader("Id") 'Basura
                        DatoLinea.Texto2 = IIf(IsDBNull(odt_DataTableReader("Texto3")), Constantes._SinNombre, odt_DataTableReader("Texto3")) 'Cliente 
                        DatoLinea.Texto4 = odt_DataTableReader("Texto2") 'Nombre
                        DatoLinea.Texto3 = "RECARGO FINANCIERO " & odt_DataTableReader("Numerico8") & " %"
                        DatoLinea.Numerico2 = 0
                        DatoLinea.Numerico3 = odt_DataTableReader("Numerico7")
                        DatoLinea.Numerico4 = odt_DataTableReader("Numerico7")
                        DatoLinea.Texto5 = IIf(IsDBNull(odt_DataTableReader("Texto5")), "", odt_DataTableReader("Texto5"))
                        DatoLinea.Numerico20 = odt_DataTableReader("Numerico20")
                        DatoLinea.Numerico21 = odt_DataTableReader("Numerico21")
                        DatoLinea.Texto6 = IIf(IsDBNull(odt_DataTableReader("Texto6")), "", odt_DataTableReader("Texto6"))
                        listaResultado.Add(DatoLinea)
                    End If
                End If
            End While

            ' Last count, added to the document count before the rows are stamped.
            tablaAParecer = "SELECT Count(" & alias_tabla & ".Id) As TotalTickets From " & alias_tabla & " Where " & alias_tabla & ".Pagada = True And Fecha Between #" & Format(desde, formatoFechaHora) & "# AND #" & Format(hasta, formatoFechaHora) & "#"
            If modoTodo Then tablaAParecer = tablaAParecer.Replace(alias_tabla & ".Pagada = True And ", "(" & alias_tabla & ".Pagada = True Or True) And ")
            If IdCliente > -1 Then tablaAParecer += " And " & alias_tabla & ".Cliente = " & IdCliente
            odt_DataTableReader = _ConsultasBD.ConsultaBD_DataTableReader(tablaAParecer)
            If odt_DataTableReader.Read Then
                Id_Ticket += IIf(IsDBNull(odt_DataTableReader(Constantes._TotalTickets)), 0, odt_DataTableReader(Constantes._TotalTickets))
            End If
        End If

        ' Runs after every section so each row carries the final totals and count; the report can
        ' read them from any row. With no rows nothing is stamped and an empty list is published.
        For Each Dato As DatosListados In listaResultado
            Dato.Texto35 = datoCabecera35
            Dato.Texto34 = datoCabecera34
            Dato.Texto33 = datoCabecera33
            ' The title picked at the start, or the custom title when no case reset it.
            Dato.Texto30 = titulo
            Dato.Texto31 = datoCabecera31
            ' Range bounds as short dates in the current culture.
            Dato.Texto36 = desde.ToShortDateString
            Dato.Texto37 = hasta.ToShortDateString
            ' The four totals and the document count are the same on every row, not per-row
            ' values.
            Dato.Numerico13 = totalCobroMetalico
            Dato.Numerico14 = totalCobroTarjeta
            Dato.Numerico9 = totalVencimiento1
            Dato.Numerico19 = totalVencimiento2
            Dato.Numerico17 = Id_Ticket
        Next

        ' Replaces the field only here, after all sections have finished.
        Me.listaResultado = listaResultado
    End Sub
End Class
