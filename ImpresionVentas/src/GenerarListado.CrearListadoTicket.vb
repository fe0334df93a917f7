' Builds the data for a printed sales ticket: the rows of one sale, a tax breakdown and
' observation lines, all loaded from the database for the sale number in NumeroVentaImprimir. The
' flags esPresupuesto and esTipoBoleta choose which header and line tables are read. Queries run
' in a fixed order: line rows first, then the header joined with payments and detail, then tax
' totals grouped by rate, then payment configuration and payments. Header values are copied into
' every line row so the report can read them from any row. Results are left in the shared fields
' listaResultado, listaSubInforme, listaObservaciones and TieneIRPF rather than returned.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports ConexionBD
Imports Utilidades
Imports System.IO
Imports Configuracion
Imports Microsoft.Reporting.WinForms
Imports ThoughtWorks.QRCode

Partial Public Class GenerarListado

    ''' <summary>
    ''' Reads shared fields (NumeroVentaImprimir, esPresupuesto, esTipoBoleta, _connection and the
    ''' company fields), so these must be set before the call. With no line rows for the sale,
    ''' listaVenta stays empty and the header loop fills nothing.
    ''' </summary>
    Public Sub CrearListadoTicket()

        ' Local copy so the client-specific name chosen later changes only this ticket and not
        ' NomEmpresa.
        Dim nombreEmpresa As String = NomEmpresa

        Dim logoPresente As Boolean = True 'Determina si se imprime logo o no

        Dim listaVenta As New List(Of DatosListados)

        Dim nombreRetencion As String = ""
        Dim porcentajeRetencion As Double = 0
        Dim baseImponible As Double = 0
        Dim totalBI As Double = 0
        Dim totalFactura As Double = 0
        Dim obs As String = ""
        Dim obsTicket As String = ""
        Dim tablaVentas As String = "vtaFacturas"
        Dim tablaParcial As String = "vtaFacturasParcial"
        Dim paisEmpresa As String
        Dim sqlVenta As String
        Dim registros As DataTableReader
        Dim rutaLogo As String
        Dim listaImpuestos As List(Of DatosListados)
        Dim descripcionPago As String
        Dim mostrarObservaciones As Boolean

        ' The boleta check runs after this one, so when both flags are true the boleta tables win.
        ' The "both flags" column branches below therefore query vtaBoletas and vtaBoletasParcial.
        If esPresupuesto = True Then
            tablaVentas = "vtaPresupuestos"
            tablaParcial = "vtaPresupuestosParcial"
        End If

        If esTipoBoleta Then
            tablaVentas = "vtaBoletas"
            tablaParcial = "vtaBoletasParcial"
        End If

        ' Any value of pais_emp other than "PORTUGAL", compared without regard to case, leaves the
        ' default text.
        paisEmpresa = "ESPAÑA"
        If UCase(pais_emp) = "PORTUGAL" Then
            paisEmpresa = "Portugal"
        End If

        ' Decides whether line amounts already contain tax, which changes the per-line amount, the
        ' totals and the tax breakdown query below.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(tablaVentas, NumeroVentaImprimir)

        sqlVenta = "SELECT " & tablaParcial & ".Serie, " & tablaParcial & ".Concepto, " & tablaParcial & ".Num, " & tablaParcial & ".NumContadorNew, " & tablaParcial & ".NumContador, " & tablaParcial & ".NumIva, " & tablaParcial & ".ImpTotal, " & tablaParcial & ".BaseImponible"

        ' These extra columns are read in the loop only under the same condition, so the two
        ' checks must stay in step or reading a missing column will fail.
        If esPresupuesto = True And esTipoBoleta = True Then
            sqlVenta = sqlVenta & ", CuentaCte, FPago, telefono, nomCliente, Referencia, TelReferencia, NomReferencia"
        End If

        sqlVenta = sqlVenta & " FROM " & tablaParcial & " WHERE " & tablaParcial & ".NumVenta = " & NumeroVentaImprimir

        ' Client and store filters are added only for a positive client id, and the store filter
        ' only inside that case.
        If _connection.idCliente > 0 Then
            sqlVenta = sqlVenta & " AND " & tablaParcial & ".idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                sqlVenta = sqlVenta & " AND " & tablaParcial & ".tienda = " & _connection.tienda
            End If
        End If

        registros = _connection.ConsultaBD_DataTableReader(sqlVenta)

        ' Produces one report row per sale line, each tagged with the sale number in Numerico1.
        While registros.Read()
            Dim fila As DatosListados = New DatosListados

            fila.Numerico1 = NumeroVentaImprimir

            fila.Texto18 = registros.Item("Serie")
            fila.Texto19 = registros.Item("Concepto")

            ' Once any line's Concepto contains "MADERAS" (a case-sensitive match), the flag stays
            ' False for the rest of the sale and picks the generic logo below.
            If logoPresente = True Then
                If registros.Item("Concepto").ToString.Contains("MADERAS") Then
                    logoPresente = False
                End If
            End If

            fila.Numerico2 = registros.Item("Num")
            fila.Numerico3 = registros.Item("NumContadorNew")
            fila.Numerico4 = registros.Item("NumContador")
            fila.Numerico5 = registros.Item("NumIva")
            fila.Numerico6 = registros.Item("ImpTotal")

            ' When tax is included, the printed line amount is ImpTotal plus the line's
            ' BaseImponible column.
            If impuestoIncluido = True Then
                fila.Numerico6 = registros.Item("ImpTotal") + registros.Item("BaseImponible")
            End If

            fila.Texto30 = ""
            ' Referencia is checked second, so when it is present it replaces the "Efectivo" text
            ' entirely instead of appending to it.
            If esPresupuesto = True And esTipoBoleta = True Then

                If IsDBNull(registros.Item("CuentaCte")) = False Then
                    fila.Texto30 = "Efectivo " & registros.Item("FPago")

                    If IsDBNull(registros.Item("telefono")) = False Then
                        fila.Texto30 = fila.Texto30 & " / " & registros.Item("nomCliente")
                    End If
                End If

                If IsDBNull(registros.Item("Referencia")) = False Then
                    fila.Texto30 = "   Ref. " & registros.Item("Referencia")

                    If IsDBNull(registros.Item("TelReferencia")) = False Then
                        fila.Texto30 = fila.Texto30 & " / " & registros.Item("NomReferencia")
                    End If
                End If
            End If

            ' Running totals over all lines. Example: lines with ImpTotal 10 and 20 and
            ' NumContador 2.1 and 4.2 give baseImponible 30, totalBI 36.3 and totalFactura 6.3.
            baseImponible += registros.Item("ImpTotal")
            totalBI += registros.Item("ImpTotal") + registros.Item("NumContador")
            totalFactura += registros.Item("NumContador")
            listaVenta.Add(fila)

        End While

        ' The reader is closed before registros is reused for the header query.
        registros.Close()

        ' The default logo applies unless logo_emp names a file that exists in the Images folder.
        rutaLogo = Application.StartupPath & "\Images\logo.png"

        If logo_emp IsNot Nothing AndAlso logo_emp.Length > 0 Then
            If File.Exists(Application.StartupPath & "\Images\" & logo_emp) Then
                rutaLogo = Application.StartupPath & "\Images\" & logo_emp
            End If
        End If

        ' For this one client id the logo depends on logoPresente, and the company name is
        ' replaced only when the MADERAS text was not found.
        If _connection.idCliente = 1439 Then
            If logoPresente Then
                rutaLogo = Application.StartupPath & "\Images\logoSelmeNexGris.png"
                nombreEmpresa = "SelmeNex"
            Else
                rutaLogo = Application.StartupPath & "\Images\logoGenerico.jpg"
            End If
        End If

        ' Num_Coord is selected only for presupuestos and Referencia only when both flags are set;
        ' later reads of these columns are guarded by the same conditions.
        sqlVenta = "SELECT " & tablaVentas & ".IRPF, " & tablaVentas & ".Retencion, " & tablaVentas & ".BaseImponible, " & tablaVentas & ".ImporteTotal, " & tablaVentas & ".Fecha AS NumFecha, " & tablaVentas & ".NumLineas, " & tablaVentas & ".Cobrado, " & tablaVentas & ".Serie, " &
            IIf(esPresupuesto, tablaVentas & ".Num_Coord, ", "") &
            IIf(esPresupuesto = True And esTipoBoleta = True, "cob.Referencia, ", "") &
            "cob.FPago, " & tablaVentas & ".FechaVto, " &
            "cob.Banco, " &
            "cob.Cuenta, " &
            "det.insertadas, " &
            "det.sistemcostura, " &
            "det.Tipo, " &
            "det.ordenIntroducir, " &
            "det.chsdtagascli, " &
            "det.piecli, " &
            "det.ColeccionCli, " &
            "det.TipoFundaCli, " &
            "det.ObsRem, " &
            "det.Medida, " &
            "det.Colores" &
            " FROM " & tablaVentas &
            " LEFT JOIN vtaCobros cob ON cob.NumVenta = " & tablaVentas & ".NumVenta LEFT JOIN vtaDetalleVenta det ON det.NumVenta = " & tablaVentas & ".NumVenta" &
            " WHERE " & tablaVentas & ".NumVenta = " & NumeroVentaImprimir

        ' The client and store filters apply to both the header table and the joined payment rows.
        If _connection.idCliente > 0 Then
            sqlVenta = sqlVenta & " AND " & tablaVentas & ".idCliente = " & _connection.idCliente & " AND cob.idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                sqlVenta = sqlVenta & " AND " & tablaVentas & ".tienda = " & _connection.tienda & " AND cob.tienda = " & _connection.tienda
            End If
        End If

        registros = _connection.ConsultaBD_DataTableReader(sqlVenta)

        ' Only the first joined row is used; when a sale has several payment or detail rows, the
        ' rest are ignored.
        If registros.Read() Then

            If IsDBNull(registros.Item("IRPF")) = False Then
                If registros.Item("IRPF") <> 0 Then
                    nombreRetencion = "Retención IRPF"
                    porcentajeRetencion = registros.Item("IRPF")
                End If
            End If

            ' Checked after IRPF, so when both are nonzero the name and percentage come from
            ' Retencion.
            If IsDBNull(registros.Item("Retencion")) = False Then
                If registros.Item("Retencion") <> 0 Then
                    nombreRetencion = "Retención"
                    porcentajeRetencion = registros.Item("Retencion")
                End If
            End If

            ' With tax included, the header BaseImponible is taken off both totals. Example:
            ' baseImponible 30, header BaseImponible 4.125, numDecimales 2 gives 25.875, rounded
            ' away from zero to 25.88.
            If impuestoIncluido Then
                totalBI = totalBI - registros.Item("BaseImponible")
                baseImponible = Math.Round(baseImponible - registros.Item("BaseImponible"), numDecimales, MidpointRounding.AwayFromZero)
            End If

            ' Copies the same header values into each line row, since the report reads header
            ' fields from the row data.
            For Each fila As DatosListados In listaVenta

                fila.Texto31 = IIf(impuestoIncluido, "Impuestos incluidos", "Impuestos no incluidos")
                fila.Numerico30 = numDecimales
                fila.Numerico7 = totalBI
                fila.Numerico8 = totalFactura
                fila.Numerico9 = baseImponible
                fila.Numerico10 = registros.Item("BaseImponible")
                fila.Numerico11 = registros.Item("ImporteTotal")
                fila.Texto21 = nombreRetencion
                fila.Numerico20 = porcentajeRetencion
                fila.Fecha1 = registros.Item("NumFecha")
                fila.Texto20 = nomIdFiscal

                ' With detail lines, the first SESPTemp row (lowest NumsesN) is used when bdAzure
                ' is set and a row exists; otherwise the detail columns from the joined query are
                ' used. Null columns become empty strings.
                If registros.Item("NumLineas") > 0 Then
                    Dim insertadas As String = ""
                    Dim tipo As String = ""
                    Dim coleccion As String = ""
                    Dim tipoFunda As String = ""
                    Dim sistemaCostura As String = ""
                    Dim ordenIntroducir As String = ""
                    Dim pie As String = ""
                    Dim chsdTagas As String = ""
                    Dim obsRem As String = ""
                    Dim existeRegistro As Boolean = False

                    If bdAzure Then
                        Dim sqlTemporal As String
                        Dim registrosTemporal As DataTableReader

                        sqlTemporal = "SELECT insertadas, tipoConstruccion, coleccion, tipoFunda, sistemcostura, ordenIntroducir, pie, chsdtagascli, ObsRem FROM SESPTemp WHERE NumVenta = " & NumeroVentaImprimir & " ORDER BY NumsesN asc"

                        registrosTemporal = _connection.ConsultaBD_DataTableReader(sqlTemporal)

                        If registrosTemporal.Read() Then
                            insertadas = IIf(IsDBNull(registrosTemporal.Item("insertadas")), "", registrosTemporal.Item("insertadas"))
                            tipo = IIf(IsDBNull(registrosTemporal.Item("tipoConstruccion")), "", registrosTemporal.Item("tipoConstruccion"))
                            coleccion = IIf(IsDBNull(registrosTemporal.Item("coleccion")), "", registrosTemporal.Item("coleccion"))
                            tipoFunda = IIf(IsDBNull(registrosTemporal.Item("tipoFunda")), "", registrosTemporal.Item("tipoFunda"))
                            sistemaCostura = IIf(IsDBNull(registrosTemporal.Item("sistemcostura")), "", registrosTemporal.Item("sistemcostura"))
                            ordenIntroducir = IIf(IsDBNull(registrosTemporal.Item("ordenIntroducir")), "", registrosTemporal.Item("ordenIntroducir"))
                            pie = IIf(IsDBNull(registrosTemporal.Item("pie")), "", registrosTemporal.Item("pie"))
                            chsdTagas = IIf(IsDBNull(registrosTemporal.Item("chsdtagascli")), "", registrosTemporal.Item("chsdtagascli"))
                            obsRem = IIf(IsDBNull(registrosTemporal.Item("ObsRem")), "", registrosTemporal.Item("ObsRem"))
                            existeRegistro = True
                        End If

                        registrosTemporal.Close()
                    End If

                    If existeRegistro Then
                        fila.Texto8 = insertadas
                        fila.Texto9 = sistemaCostura
                        fila.Texto10 = tipo
                        fila.Texto11 = ordenIntroducir
                        fila.Texto12 = chsdTagas
                        fila.Texto13 = pie
                        fila.Texto14 = coleccion
                        fila.Texto15 = tipoFunda
                        fila.Texto45 = obsRem
                    Else
                        fila.Texto8 = IIf(IsDBNull(registros.Item("insertadas")), "", registros.Item("insertadas"))
                        fila.Texto9 = IIf(IsDBNull(registros.Item("sistemcostura")), "", registros.Item("sistemcostura"))
                        fila.Texto10 = IIf(IsDBNull(registros.Item("Tipo")), "", registros.Item("Tipo"))
                        fila.Texto11 = IIf(IsDBNull(registros.Item("ordenIntroducir")), "", registros.Item("ordenIntroducir"))
                        fila.Texto12 = IIf(IsDBNull(registros.Item("chsdtagascli")), "", registros.Item("chsdtagascli"))
                        fila.Texto13 = IIf(IsDBNull(registros.Item("piecli")), "", registros.Item("piecli"))
                        fila.Texto14 = IIf(IsDBNull(registros.Item("ColeccionCli")), "", registros.Item("ColeccionCli"))
                        fila.Texto15 = IIf(IsDBNull(registros.Item("TipoFundaCli")), "", registros.Item("TipoFundaCli"))
                        fila.Texto45 = IIf(IsDBNull(registros.Item("ObsRem")), "", registros.Item("ObsRem"))
                    End If
                Else
                    ' Without detail lines the first detail field shows "Sin detalle" and the
                    ' others are blanked.
                    fila.Texto8 = "Sin detalle"
                    fila.Texto9 = ""
                    fila.Texto10 = ""
                    fila.Texto11 = ""
                    fila.Texto12 = ""
                    fila.Texto13 = ""
                    fila.Texto14 = ""
                    fila.Texto15 = ""
                End If

                fila.Texto16 = IIf(esPresupuesto, "Detalle", "Detalle Pago")
                ' Empty company fields are replaced with placeholder text so the ticket never
                ' prints a blank heading.
                fila.Texto1 = IIf(nombreEmpresa.Length = 0, "Sin Nombre", nombreEmpresa)
                fila.Texto2 = IIf(DirEmpresa.Length = 0, "Sin Dirección", DirEmpresa)
                fila.Texto7 = IIf(PobEmpresa.Length = 0, "Sin Població", PobEmpresa)
                fila.Texto3 = IIf(ProvEmpresa.Length = 0, "Sin Provincia", ProvEmpresa)
                fila.Texto6 = IIf(CifEmpresa.Length = 0, "Sin C.I.F.", CifEmpresa)
                fila.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                fila.Texto5 = IIf(telefono_emp.Length = 0, "Sin Telèfon", telefono_emp)
                fila.Texto25 = IIf(pais_emp.Length = 0, "", pais_emp)
                fila.Texto26 = IIf(email_emp.Length = 0, "", email_emp)
                fila.Texto27 = IIf(web_emp.Length = 0, "", web_emp)
                fila.Texto34 = NomImpuesto
                fila.Texto35 = rutaLogo

                fila.Texto36 = paisEmpresa

                ' When anyoNumFactura is set, the number prefix starts with the sale date's year
                ' followed by a dot.
                fila.Texto17 = IIf(anyoNumFactura, Year(registros.Item("NumFecha")) & ".", "")

                If esPresupuesto = True And esTipoBoleta = True Then

                    fila.Texto17 = fila.Texto17 & NumFacturaEspecial
                    If fila.Texto17.Length > 0 Then
                        fila.Texto17 = fila.Texto17 & "."

                        ' Str keeps a leading space for positive numbers, so the count includes
                        ' it. Example: sale 123 gives " 123", length 4, so three zeros are
                        ' appended and the number is padded to seven characters with its space.
                        For contador As Integer = 1 To 7 - Str(NumeroVentaImprimir).Length
                            fila.Texto17 = fila.Texto17 & "0"
                        Next

                    End If

                End If

                fila.Texto22 = NumCuenta_Emp
                fila.Texto28 = piePagina
                fila.Numerico29 = MostrarDesglose
                fila.Numerico28 = MostrarObsPago

                ' Only an explicit Cobrado of 0 marks the sale as pending; a null value leaves obs
                ' empty.
                If IsDBNull(registros.Item("Cobrado")) = False Then
                    If registros.Item("Cobrado") = 0 Then
                        obs = "Pendiente de cobro"
                    End If
                End If

                If esPresupuesto = True And esTipoBoleta = True Then
                    ' The due date falls back to the sale date when FechaVto is null.
                    obsTicket = "Forma de pago: " & IIf(IsDBNull(registros.Item("FPago")), "", registros.Item("FPago"))
                    obsTicket = obsTicket & IIf(IsDBNull(registros.Item("Banco")), "", " - " & registros.Item("Banco"))
                    obsTicket = obsTicket & IIf(IsDBNull(registros.Item("Cuenta")), "", " - " & registros.Item("Cuenta"))
                    obsTicket = obsTicket & " Vencimiento: "
                    obsTicket = obsTicket & IIf(IsDBNull(registros.Item("FechaVto")), registros.Item("NumFecha"), registros.Item("FechaVto"))
                End If

                ' AndAlso stops Num_Coord from being read when it was not selected, which is the
                ' case for anything that is not a presupuesto.
                If esPresupuesto AndAlso IsDBNull(registros.Item("Num_Coord")) = False Then
                    fila.Texto22 = fila.Texto22 & " Tel. : " & registros.Item("Num_Coord")
                End If

            Next
        End If

        listaImpuestos = New List(Of DatosListados)

        If impuestoIncluido = True Then
            ' One row per tax code and rate. With tax included, ImpMas is the amount less its tax;
            ' otherwise it is ImpTotal as stored.
            sqlVenta = "SELECT NumIva, SUM(ImpTotal - Iva) AS ImpMas, Porc, SUM(Iva) AS TotalIva FROM " & tablaParcial & " WHERE NumVenta = " & NumeroVentaImprimir
        Else
            sqlVenta = "SELECT NumIva, SUM(ImpTotal) AS ImpMas, Porc, SUM(Iva) AS TotalIva FROM " & tablaParcial & " WHERE NumVenta = " & NumeroVentaImprimir
        End If

        If _connection.idCliente > 0 Then
            sqlVenta = sqlVenta & " AND " & tablaParcial & ".idCliente = " & _connection.idCliente
            If _connection.tienda > 0 Then
                sqlVenta = sqlVenta & " AND " & tablaParcial & ".tienda = " & _connection.tienda
            End If
        End If

        sqlVenta = sqlVenta & " GROUP BY NumIva, Porc"

        registros = _connection.ConsultaBD_DataTableReader(sqlVenta)

        While registros.Read()

            ' Each tax group becomes one subreport row carrying the tax name and decimal count.
            Dim filaDetalle As DatosListados = New DatosListados

            filaDetalle.Numerico1 = registros.Item("NumIva")
            filaDetalle.Numerico2 = registros.Item("ImpMas")
            filaDetalle.Numerico3 = registros.Item("Porc")
            filaDetalle.Numerico4 = registros.Item("TotalIva")
            filaDetalle.Texto34 = NomImpuesto

            filaDetalle.Numerico30 = numDecimales

            listaImpuestos.Add(filaDetalle)

        End While

        GuardarObsVentaInforme()
        GuardarObsTicketInforme()

        descripcionPago = ""
        mostrarObservaciones = True

        If esPresupuesto = False Then
            ' Starts from the header ImporteTotal copied into every row, or 0 with no sale line.
            Dim valorPendiente As Double = If(listaVenta.Count > 0, listaVenta(0).Numerico11, 0)
            Dim Conjunto As Boolean = True

            ' Payment configuration for the sale: a MostrarPagos of 0 skips the payment listing
            ' but keeps observations; any other value hides observations. With no configuration
            ' row, payments are listed and observations stay on.
            sqlVenta = "SELECT MostrarPagos FROM vtaCobrosConfig WHERE NumVenta = " & NumeroVentaImprimir

            If _connection.idCliente > 0 Then
                sqlVenta = sqlVenta & " AND idCliente = " & _connection.idCliente
                If _connection.tienda > 0 Then
                    sqlVenta = sqlVenta & " AND tienda = " & _connection.tienda
                End If
            End If

            registros = _connection.ConsultaBD_DataTableReader(sqlVenta)

            If registros.Read() Then
                If registros.Item("MostrarPagos") = 0 Then
                    Conjunto = False
                Else
                    mostrarObservaciones = False
                End If
            End If

            If Conjunto Then
                Dim esPresupuestoCobro As Boolean = False

                If tablaVentas = "vtaPresupuestos" Then
                    esPresupuestoCobro = True
                Else
                    esPresupuestoCobro = False
                End If

                ' The Boolean is joined in as its text, "True" or "False", inside the quoted
                ' literal. This block runs only when esPresupuesto is False, so tablaVentas is the
                ' invoice or boleta table here.
                sqlVenta = "SELECT Importe, Descripcion FROM vtaCobros WHERE NumVenta = " & NumeroVentaImprimir & " AND EsPresupuesto = '" & esPresupuestoCobro & "'"

                If _connection.idCliente > 0 Then
                    sqlVenta = sqlVenta & " AND idCliente = " & _connection.idCliente & " AND idClienteVenta = " & _connection.idCliente
                    If _connection.tienda > 0 Then
                        sqlVenta = sqlVenta & " AND tienda = " & _connection.tienda & " AND tiendaVenta = " & _connection.tienda
                    End If
                End If

                sqlVenta = sqlVenta & " ORDER BY Fecha"

                registros = _connection.ConsultaBD_DataTableReader(sqlVenta)
                Dim tablaCobros As DataTable = _connection.ConsultaBD_DataTable(sqlVenta)

                ' Any payment row hides the observations. Payments are walked in Fecha order, so
                ' descripcionPago ends up holding the last one's description.
                If tablaCobros.Rows.Count > 0 Then
                    mostrarObservaciones = False

                    For Each filaCobro As DataRow In tablaCobros.Rows
                        valorPendiente = Math.Round(valorPendiente - filaCobro("Importe"), numDecimales, MidpointRounding.AwayFromZero)
                        descripcionPago = filaCobro("Descripcion")
                    Next
                End If

                ' Relabels the detail section heading on every row when payments are to be shown.
                If MuestraPagos Then
                    For Each fila As DatosListados In listaVenta
                        fila.Texto16 = "Pagos"
                    Next
                End If
            End If
        End If

        ' A pending status adds two lines, status and payment details; otherwise a single "sin
        ' observaciones" line is added. Either way the lines are appended to the existing
        ' listaObservaciones.
        If mostrarObservaciones = True Then
            If obs.Length > 0 Then
                Dim filaObservacion As DatosListados

                filaObservacion = New DatosListados
                filaObservacion.Texto1 = "Estado: " & obs
                listaObservaciones.Add(filaObservacion)

                filaObservacion = New DatosListados
                filaObservacion.Texto1 = "Cobro: " & obsTicket
                listaObservaciones.Add(filaObservacion)
            Else
                Dim filaSinObservacion As DatosListados = New DatosListados
                filaSinObservacion.Texto1 = IIf(esPresupuesto, "Detalle", "Detalle Pago") & ": sin observaciones"
                listaObservaciones.Add(filaSinObservacion)
            End If
        End If

        ' Every row gets the last payment description, or an empty string when no payments were
        ' read.
        For Each fila As DatosListados In listaVenta
            fila.Texto50 = descripcionPago
        Next

        ' Main rows go to listaResultado and the tax groups to listaSubInforme for the report and
        ' its subreport.
        listaResultado = listaVenta
        listaSubInforme = listaImpuestos

        ' Any nonzero percentage, from either IRPF or Retencion, sets the flag; this method never
        ' sets it back to False.
        If (porcentajeRetencion = 0) = False Then
            TieneIRPF = True
        End If

    End Sub
End Class
