' Builds the report data for printing one sale as a quote or an invoice, chosen by esPresupuesto,
' for the sale number in NumeroVentaImprimir. The detail lines are read first, and their running
' totals (base, tax and total) are then copied onto every row when the header and customer data
' are read. A second pass over the same detail table fills the line subreport. For invoices,
' payments or a pending-payment notice are added to listaObservaciones, and a QR image can be
' written from the stored TBAI data. Everything passes through class fields: inputs such as
' esPresupuesto and NumeroVentaImprimir must be set beforehand, and results come out in
' listaResultado, listaSubInforme, listaObservaciones and TieneIRPF.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Imports ThoughtWorks.QRCode.Codec


Partial Public Class GenerarListado

    ''' <summary>
    ''' Takes no arguments and returns nothing; it talks to the database through cBD and works only
    ''' on class fields and the locals below.
    ''' </summary>
    Public Sub CrearListadoPresupuesto()

        Dim presupuesto As String = tituloPresupuesto
        Dim esFactura As Boolean = False
        Dim esRectificativa As Boolean = False
        Dim listaDatos As New List(Of DatosListados)
        Dim obseOpe As String = ""
        Dim subTot As Double = 0.0#
        Dim baseImponible As Double = 0.0#
        Dim totalFactura As Double = 0.0#
        Dim cuotas As Double = 0.0#
        Dim fechaPeriodoOpe As Date = Now
        Dim confidesc As String = ""
        Dim Desc_Art As String = ""
        Dim muestraNumClinteABA As Boolean = False

        ' Quotes read header PCCLIE and detail PVAPLA, and invoices read CAFAC and VTFAC. Both
        ' names are also used as column prefixes in every query, and CAFAC picks the payment
        ' filter further down.
        Dim cabCondiPago As String = "PCCLIE"
        Dim detCondiPago As String = "PVAPLA"
        If Not esPresupuesto Then
            cabCondiPago = "CAFAC"
            detCondiPago = "VTFAC"
        End If

        ' Asked only for quotes; a True result makes the customer address below come from the
        ' header's shipping columns instead of the CLIENTES address.
        If esPresupuesto Then
            muestraNumClinteABA = UsarDatosEnvio()
        End If

        ' Reaches the report through Texto36; it is "N" only when the module identifier equals
        ' FLEX in any letter case.
        Dim imprCCUC As String = "S"
        If UCase(identificadorModulo) = "FLEX" Then
            imprCCUC = "N"
        End If

        Dim strSQL As String
        Dim articulosCC As Long = -1
        ' Decides three things below: whether line amounts add back their discount, whether the
        ' header discount is taken off the totals, and whether subreport amounts are negated.
        totalNegativo = ObtenerTotalNegativo(cabCondiPago, NumeroVentaImprimir)

        ' The reader below reads columns by these aliases, so renaming an alias means changing the
        ' matching drConsulta(...) reads too.
        strSQL = "SELECT " & detCondiPago & ".CODIGO AS CODIGO, " _
                 & detCondiPago & ".DENOMINACION AS Denominacion, " _
                 & detCondiPago & ".CANTIDAD AS Cantidad, " _
                 & detCondiPago & ".PRECIO AS Precio, " _
                 & detCondiPago & ".CUOTA AS Cuota, " _
                 & detCondiPago & ".PORCENTAJE_IVA AS PorcentajeIVA, " _
                 & detCondiPago & ".IMPORTE AS Importe, " _
                 & detCondiPago & ".DESCUENTO AS Descuento"

        ' The extra columns exist only in the invoice detail table. NUMCOLEGIADO, CODEMPLEADO and
        ' NOMBREEMPLEADO are unqualified, so they must be columns of that same table.
        If Not esPresupuesto Then
            strSQL = strSQL _
             & ", " & detCondiPago & ".MATRICULA_MEDICO AS MATRICULAMEDICO, " _
             & detCondiPago & ".NOMBRE_MEDICO AS NOMBREMEDICO, " _
             & detCondiPago & ".COLEGIADO AS COLEGIADO, " _
             & detCondiPago & ".EMPLEADO AS EMPLEADO" _
             & ", NUMCOLEGIADO, CODEMPLEADO, NOMBREEMPLEADO"
        End If

        If articulosCC > 0 Then
            strSQL = strSQL & " FROM " & detCondiPago & " WHERE " & detCondiPago & ".CLIENTE = " & articulosCC
        Else
            ' Selects every detail line of the sale; the number is joined straight into the SQL
            ' text.
            strSQL = strSQL & " FROM " & detCondiPago & " WHERE " & detCondiPago & ".NUMERO = " & NumeroVentaImprimir
        End If

        Dim drConsulta As DataTableReader

        drConsulta = cBD.ConsultaBD_DataTableReader(strSQL)

        ' Each detail line becomes one DatosListados row, which the header loop later fills with
        ' document-wide data.
        While drConsulta.Read
            Dim datosSubInforme As New DatosListados
            datosSubInforme.Numerico1 = NumeroVentaImprimir
            datosSubInforme.Texto18 = drConsulta("CODIGO")
            datosSubInforme.Texto19 = drConsulta("Denominacion")

            ' Once set, the flag stays True; the text match is case-sensitive.
            If Not esFactura Then
                If drConsulta("Denominacion").ToString.Contains("Totalizada") Then
                    esFactura = True
                End If
            End If
            If Not esRectificativa Then
                ' Looks only at the first three characters, so "CAMBIO" (prefix "CAM") sets the
                ' flag while "cambio" does not.
                If Left(drConsulta("Denominacion"), 3).ToString.Contains("A") Then
                    esRectificativa = True
                End If
            End If
            datosSubInforme.Numerico2 = drConsulta("Cantidad")
            datosSubInforme.Numerico3 = drConsulta("Precio")
            datosSubInforme.Numerico4 = drConsulta("Cuota")
            datosSubInforme.Numerico5 = drConsulta("PorcentajeIVA")
            datosSubInforme.Numerico6 = drConsulta("Importe")
            ' Example: Importe 90 and Descuento 10 print 100 when totalNegativo is False, and 90
            ' otherwise.
            If Not totalNegativo Then
                datosSubInforme.Numerico6 = drConsulta("Importe") + drConsulta("Descuento")
            End If
            datosSubInforme.Texto30 = ""
            ' Texto30 holds one caption. If a line has both a doctor and an employee, the employee
            ' caption replaces the doctor one. The NULL checks test COLEGIADO and CODEMPLEADO, but
            ' the text appended comes from NUMCOLEGIADO and NOMBREEMPLEADO.
            If Not esPresupuesto Then

                If Not IsDBNull(drConsulta("MATRICULAMEDICO")) Then
                    datosSubInforme.Texto30 = "Medico: " & drConsulta("NOMBREMEDICO")
                    If Not IsDBNull(drConsulta("COLEGIADO")) Then
                        datosSubInforme.Texto30 = datosSubInforme.Texto30 & " " & drConsulta("NUMCOLEGIADO")
                    End If
                End If

                If Not IsDBNull(drConsulta("EMPLEADO")) Then
                    datosSubInforme.Texto30 = "Empleado: " & drConsulta("EMPLEADO")
                    If Not IsDBNull(drConsulta("CODEMPLEADO")) Then
                        datosSubInforme.Texto30 = datosSubInforme.Texto30 & " " & drConsulta("NOMBREEMPLEADO")
                    End If
                End If
            End If

            'totales distintos de pagos
            baseImponible = baseImponible + drConsulta("Importe")
            ' Totals use Importe without the line discount. Example: lines (100, 21) and (50,
            ' 10.5) give base 150, cuotas 31.5 and total 181.5.
            totalFactura = totalFactura + (drConsulta("Importe") + drConsulta("Cuota"))
            cuotas = cuotas + drConsulta("Cuota")
            listaDatos.Add(datosSubInforme)

        End While
        ' Closed before drConsulta is reused for the header query.
        drConsulta.Close()

        ' The fixed logo is the default. A logo named by LogoCentroVentas replaces it only when
        ' that file exists in the imagenes folder.
        Dim rutaLogo As String = Application.StartupPath & "\imagenes\Logoabarth230.jpg"
        If Not IsDBNull(LogoCentroVentas) OrElse LogoCentroVentas.Length > 0 Then
            If File.Exists(Application.StartupPath & "\imagenes\" & LogoCentroVentas) Then
                rutaLogo = Application.StartupPath & "\imagenes\" & LogoCentroVentas
            End If
        End If

        ' The LEFT JOIN keeps sales that have no customer, and ISNULL turns a missing CLIENTE into
        ' 0, which leads to the counter-sale branch below. Each optional IIf fragment ends with a
        ' comma, so the list stays valid whichever fragments are included.
        strSQL = "SELECT " & cabCondiPago & ".KILOMETROS AS Kilometros, " _
                & cabCondiPago & ".HORAS AS Horas, " _
                & cabCondiPago & ".DESCUENTO AS Descuento, " _
                & cabCondiPago & ".PENDIENTE AS Pendiente, " _
                & cabCondiPago & ".FECHA AS Fecha, " _
                & cabCondiPago & ".BONIFICADO AS BONIFICADO, " _
                & cabCondiPago & ".CONDICIONES AS CONDICIONES, " _
                & cabCondiPago & ".USUARIO AS Usuario, " _
                & cabCondiPago & ".NUMERO AS Numero, " _
                & IIf(esPresupuesto, cabCondiPago & ".ENVIO_DIRECCION AS DIRECCIONFACTURA, ENVIO_POBLACION AS POBLACIONFACTURA, ENVIO_CP AS CPFACTURA, ENVIO_PROVINCIA AS PROVINCIAFACTURA, ENVIO_PAIS AS PAISFACTURA, ", "") _
                & IIf(Not esPresupuesto, cabCondiPago & ".DESCRIPCION AS DESCRIPCION, MODELO, CHASIS, FECHA_OPERACION, ", "") _
                & IIf(Not esPresupuesto, cabCondiPago & ".OBSERVACIONES AS OBSERVACIONES, ", "") _
                & "ISNULL(" & cabCondiPago & ".CLIENTE, 0) AS CLIENTE" _
                & ", CLIENTES.RAZON_SOCIAL" _
                & ", CLIENTES.NIF" _
                & ", CLIENTES.TELEFONO" _
                & ", CLIENTES.DVDIRE" _
                & ", CLIENTES.DVPOBL" _
                & ", CLIENTES.DVCDPO" _
                & ", CLIENTES.DVPROV" _
                & ", CLIENTES.DVPAIS" _
                & " FROM " & cabCondiPago _
                & " LEFT JOIN CLIENTES ON " & cabCondiPago & ".CLIENTE = CLIENTES.CLIENTE" _
                & " WHERE " & cabCondiPago & ".NUMERO = " & NumeroVentaImprimir

        drConsulta = cBD.ConsultaBD_DataTableReader(strSQL)

        ' Only the first header row is used. If none is found, the detail rows keep only their
        ' line data.
        If drConsulta.Read Then

            'Kilometros
            If Not IsDBNull(drConsulta("Kilometros")) Then
                If drConsulta("Kilometros") <> 0 Then

                    obseOpe = "Kilómetros: "
                    subTot = drConsulta("Kilometros")

                End If
            End If


            'horas
            If Not IsDBNull(drConsulta("Horas")) Then

                If drConsulta("Horas") <> 0 Then
                    obseOpe = "horas: "
                    subTot = drConsulta("Horas")

                End If
            End If

            ' Example with totalNegativo True, Descuento 15 and LongitudSalto 2: base 150 becomes
            ' 135.00 after rounding, and total 181.5 becomes 166.5 without rounding. cuotas stays
            ' the same.
            If totalNegativo Then
                totalFactura = totalFactura - drConsulta("Descuento")

                baseImponible = Math.Round(baseImponible - drConsulta("Descuento"), LongitudSalto, MidpointRounding.AwayFromZero)

            End If


            ' The same header values are written to every detail row, so the report can read
            ' document-level fields from any row.
            For Each Item As DatosListados In listaDatos

                ' This label follows totalNegativo, not esPresupuesto, and the translated
                ' "Proveedor:" label assigned near the end replaces it.
                Item.Texto31 = IIf(totalNegativo, "Presupuesto", "Factura")
                Item.Numerico30 = LongitudSalto
                Item.Numerico7 = totalFactura
                Item.Numerico8 = cuotas
                Item.Numerico9 = baseImponible
                Item.Numerico10 = drConsulta("Descuento")
                Item.Numerico11 = drConsulta("Pendiente")
                Item.Texto21 = obseOpe
                Item.Numerico20 = subTot
                Item.Fecha1 = drConsulta("Fecha")
                Item.Texto20 = baseImponibleAux

                ' CLIENTE greater than 0 means a named customer; 0 (no customer, through ISNULL)
                ' takes the counter-sale branch.
                If drConsulta("CLIENTE") > 0 Then
                    Dim tono As String = ""
                    Dim Criterio As String = ""
                    Dim continua As String = ""
                    Dim segmentacion As String = ""
                    Dim canalventa As String = ""
                    Dim nomenclatura As String = ""
                    Dim nbuenos As String = ""
                    Dim nomenclatura2 As String = ""
                    Dim nombreVendedor As String = ""
                    Dim hayTenoloJSON As Boolean = False
                    ' When enabled, contact data is looked up in VENTAS_DATOS_EXT for rows with
                    ' DatosJSON set. The lookup sits inside the row loop, so it runs once per
                    ' detail line.
                    If Facturacion_DatosExtTicketJSON Then
                        Dim strSQLFJ As String
                        strSQLFJ = "SELECT RAZON_SOCIAL, NIF, TELEFONO, DIRECCION, CODPOSTAL, DVPOBL, PROVINCIA, PAIS, Usuario FROM [VENTAS_DATOS_EXT] WHERE Venta_Numero = " & NumeroVentaImprimir & " AND DatosJSON IS NOT NULL"

                        Dim drConsultaObtJSON As DataTableReader
                        drConsultaObtJSON = cBD.ConsultaBD_DataTableReader(strSQLFJ)
                        If drConsultaObtJSON.Read Then
                            tono = IIf(IsDBNull(drConsultaObtJSON("RAZON_SOCIAL")), "", drConsultaObtJSON("RAZON_SOCIAL"))
                            Criterio = IIf(IsDBNull(drConsultaObtJSON("DIRECCION")), "", drConsultaObtJSON("DIRECCION"))
                            continua = IIf(IsDBNull(drConsultaObtJSON("PROVINCIA")), "", drConsultaObtJSON("PROVINCIA"))
                            segmentacion = IIf(IsDBNull(drConsultaObtJSON("PAIS")), "", drConsultaObtJSON("PAIS"))
                            canalventa = IIf(IsDBNull(drConsultaObtJSON("NIF")), "", drConsultaObtJSON("NIF"))
                            nomenclatura = IIf(IsDBNull(drConsultaObtJSON("TELEFONO")), "", drConsultaObtJSON("TELEFONO"))
                            nbuenos = IIf(IsDBNull(drConsultaObtJSON("CODPOSTAL")), "", drConsultaObtJSON("CODPOSTAL"))
                            nomenclatura2 = IIf(IsDBNull(drConsultaObtJSON("DVPOBL")), "", drConsultaObtJSON("DVPOBL"))
                            nombreVendedor = IIf(IsDBNull(drConsultaObtJSON("Usuario")), "", drConsultaObtJSON("Usuario"))
                            hayTenoloJSON = True
                        End If
                        drConsultaObtJSON.Close()

                    End If

                    ' Extension data wins over the customer table. Both branches use the same
                    ' slots: Texto8 name, 9 NIF, 10 address, 11 phone, 12 town, 13 postcode, 14
                    ' province, 15 country and 45 user.
                    If hayTenoloJSON Then
                        Item.Texto8 = tono
                        Item.Texto9 = canalventa
                        Item.Texto10 = Criterio
                        Item.Texto11 = nomenclatura
                        Item.Texto12 = nomenclatura2
                        Item.Texto13 = nbuenos
                        Item.Texto14 = continua
                        Item.Texto15 = segmentacion
                        Item.Texto45 = nombreVendedor
                    Else
                        Item.Texto8 = IIf(IsDBNull(drConsulta("RAZON_SOCIAL")), "", drConsulta("RAZON_SOCIAL"))
                        Item.Texto9 = IIf(IsDBNull(drConsulta("NIF")), "", drConsulta("NIF"))
                        Item.Texto11 = IIf(IsDBNull(drConsulta("TELEFONO")), "", drConsulta("TELEFONO"))
                        ' The shipping-address columns are selected only for quotes, so they are
                        ' read only when esPresupuesto is True.
                        If esPresupuesto And muestraNumClinteABA Then
                            Item.Texto10 = IIf(IsDBNull(drConsulta("DIRECCIONFACTURA")), "", drConsulta("DIRECCIONFACTURA"))
                            Item.Texto12 = IIf(IsDBNull(drConsulta("POBLACIONFACTURA")), "", drConsulta("POBLACIONFACTURA"))
                            Item.Texto13 = IIf(IsDBNull(drConsulta("CPFACTURA")), "", drConsulta("CPFACTURA"))
                            Item.Texto14 = IIf(IsDBNull(drConsulta("PROVINCIAFACTURA")), "", drConsulta("PROVINCIAFACTURA"))
                            Item.Texto15 = IIf(IsDBNull(drConsulta("PAISFACTURA")), "", drConsulta("PAISFACTURA"))
                        Else
                            Item.Texto10 = IIf(IsDBNull(drConsulta("DVDIRE")), "", drConsulta("DVDIRE"))
                            Item.Texto12 = IIf(IsDBNull(drConsulta("DVPOBL")), "", drConsulta("DVPOBL"))
                            Item.Texto13 = IIf(IsDBNull(drConsulta("DVCDPO")), "", drConsulta("DVCDPO"))
                            Item.Texto14 = IIf(IsDBNull(drConsulta("DVPROV")), "", drConsulta("DVPROV"))
                            Item.Texto15 = IIf(IsDBNull(drConsulta("DVPAIS")), "", drConsulta("DVPAIS"))
                        End If
                        Item.Texto45 = IIf(IsDBNull(drConsulta("Usuario")), "", drConsulta("Usuario"))
                    End If
                Else
                    ' In a counter sale all customer slots are blanked, but Texto45 is not set
                    ' here.
                    Item.Texto8 = "VENTA MOSTRADOR"
                    Item.Texto9 = ""
                    Item.Texto10 = ""
                    Item.Texto11 = ""
                    Item.Texto12 = ""
                    Item.Texto13 = ""
                    Item.Texto14 = ""
                    Item.Texto15 = ""

                End If

                Item.Texto16 = IIf(esPresupuesto, "Presupuesto", "Factura")

                ' Empty class strings fall back to default captions. The fields must not be
                ' Nothing, because .Length is read on each one.
                Item.Texto1 = IIf(presupuesto.Length = 0, "Presupuesto", presupuesto)
                Item.Texto2 = IIf(v6plancab.Length = 0, "Ordinaria", v6plancab)
                Item.Texto7 = IIf(v6impcomet.Length = 0, "Sin comentario", v6impcomet)
                Item.Texto3 = IIf(tipoPresupuesto.Length = 0, "Presupuesto", tipoPresupuesto)
                Item.Texto6 = IIf(v6plazomont.Length = 0, "Sin Definir", v6plazomont)

                Item.Texto4 = IIf(LocalObra.Length = 0, "", LocalObra)
                Item.Texto5 = IIf(Comentario.Length = 0, "Sin comentario", Comentario)

                Item.Texto25 = IIf(identificadorModulo.Length = 0, "", identificadorModulo)
                Item.Texto26 = IIf(modelo.Length = 0, "", modelo)
                Item.Texto27 = IIf(chasis.Length = 0, "", chasis)
                Item.Texto34 = nombrecomercial

                Item.Texto35 = rutaLogo
                Item.Texto36 = imprCCUC
                ' With muestraserie, the numbering prefix starts with the year of the header Fecha
                ' plus an apostrophe.
                Item.Texto17 = IIf(muestraserie, Year(drConsulta("Fecha")) & "'", "")

                If Not esPresupuesto Then

                    ' For invoices, NumeroApendFicha is appended, then an apostrophe and zero
                    ' padding. For a sale number of 123, Str returns " 123" (length 4), so the
                    ' loop runs from 0 to 4 and adds five zeros; at length 9 or more, no zeros are
                    ' added.
                    Item.Texto17 = Item.Texto17 & NumeroApendFicha

                    If Item.Texto17.Length > 0 Then
                        Item.Texto17 = Item.Texto17 & "'"
                        For index As Integer = 0 To 8 - Str(NumeroVentaImprimir).Length
                            Item.Texto17 = Item.Texto17 & "0"
                        Next
                    End If
                End If

                Item.Texto22 = condiPago
                Item.Texto28 = formaEnvio
                Item.Numerico29 = numeroSamsung
                Item.Numerico28 = porcentaje

                ' BONIFICADO equal to -1 (VB True) marks the sale as discounted. That switches the
                ' observations below to the Observación/Descripción pair.
                If Not IsDBNull(drConsulta("BONIFICADO")) Then
                    If drConsulta("BONIFICADO") = -1 Then
                        confidesc = "Bonificado"
                    End If
                End If

                ' Desc_Art is rebuilt the same way for each row. When FECHA_OPERACION is NULL, the
                ' header Fecha is used in its place.
                If Not esPresupuesto Then
                    Desc_Art = "Descripcion  " & IIf(IsDBNull(drConsulta("DESCRIPCION")), "", drConsulta("DESCRIPCION"))
                    Desc_Art = Desc_Art & IIf(IsDBNull(drConsulta("MODELO")), "", ", " & drConsulta("MODELO"))
                    Desc_Art = Desc_Art & IIf(IsDBNull(drConsulta("CHASIS")), "", ", " & drConsulta("CHASIS"))
                    Desc_Art = Desc_Art & "  FechaOperacion "
                    Desc_Art = Desc_Art & IIf(IsDBNull(drConsulta("FECHA_OPERACION")), drConsulta("Fecha"), drConsulta("FECHA_OPERACION"))
                End If

                ' For quotes, the header CONDICIONES text is appended to the payment-condition
                ' caption.
                If esPresupuesto AndAlso Not IsDBNull(drConsulta("CONDICIONES")) Then
                    Item.Texto22 = Item.Texto22 & " - " & drConsulta("CONDICIONES")
                End If

                If memoFactura.Length > 0 Then
                    Item.Memo1 = memoFactura
                End If

                ' OBSERVACIONES is selected only for invoices, which is why esPresupuesto is
                ' checked first.
                If Not esPresupuesto AndAlso Not IsDBNull(drConsulta("OBSERVACIONES")) Then
                    Item.Texto56 = "Observaciones: " & drConsulta("OBSERVACIONES")
                End If

            Next
        End If

        ' The line subreport is filled from a separate query; its rows carry line number, units,
        ' unit price and amount.
        Dim listaLineasSub As New List(Of DatosListados)

        If articulosCC > 0 Then
            If Not totalNegativo Then
                strSQL = "SELECT NUMERO_LINEA, UNIDADES, PRECIO_UNIDAD, IMPORTE_LINEA FROM " & detCondiPago & " WHERE CLIENTE = " & articulosCC
            Else
                ' With totalNegativo, line amounts are negated in SQL. Rows are sorted by
                ' NUMERO_LINEA after the WHERE is chosen.
                strSQL = "SELECT NUMERO_LINEA, UNIDADES, PRECIO_UNIDAD, -IMPORTE_LINEA AS IMPORTE_LINEA FROM " & detCondiPago & " WHERE CLIENTE = " & articulosCC
            End If
        Else
            If Not totalNegativo Then
                strSQL = "SELECT NUMERO_LINEA, UNIDADES, PRECIO_UNIDAD, IMPORTE_LINEA FROM " & detCondiPago & " WHERE NUMERO = " & NumeroVentaImprimir
            Else
                strSQL = "SELECT NUMERO_LINEA, UNIDADES, PRECIO_UNIDAD, -IMPORTE_LINEA AS IMPORTE_LINEA FROM " & detCondiPago & " WHERE NUMERO = " & NumeroVentaImprimir
            End If
        End If

        strSQL = strSQL & " ORDER BY NUMERO_LINEA"
        drConsulta = cBD.ConsultaBD_DataTableReader(strSQL)

        While drConsulta.Read

            Dim datosSubinforme As New DatosListados
            datosSubinforme.Numerico1 = drConsulta("NUMERO_LINEA")
            datosSubinforme.Numerico2 = drConsulta("UNIDADES")
            datosSubinforme.Numerico3 = drConsulta("PRECIO_UNIDAD")
            datosSubinforme.Numerico4 = drConsulta("IMPORTE_LINEA")
            datosSubinforme.Texto34 = nombrecomercial
            datosSubinforme.Numerico30 = LongitudSalto

            listaLineasSub.Add(datosSubinforme)
        End While
        CerrarConexion()

        Dim mostrarPagos As Boolean = False

        If Not esPresupuesto Then

            ' With no detail line the balance starts at 0.
            Dim importeNegativo As Double = If(listaDatos.Count > 0, listaDatos(0).Numerico11, 0)
            Dim consultarPagos As Boolean = False
            ' Counts the VENTAS rows for this sale whose situation is 15; the result decides
            ' whether payments are listed.
            strSQL = "SELECT COUNT(VENTA_NUMERO) Numero FROM VENTAS WHERE venta_situacion = 15 AND venta_numero = " & NumeroVentaImprimir

            drConsulta = cBD.ConsultaBD_DataTableReader(strSQL)


            If drConsulta.Read Then

                ' The count is 0 when the sale is not in situation 15, and only then are payments
                ' listed. A sale in situation 15 just sets mostrarPagos, which suppresses the
                ' pending-payment observation below.
                If drConsulta("Numero") = 0 Then
                    consultarPagos = True
                Else
                    mostrarPagos = True
                End If
            End If

            If consultarPagos Then
                Dim mostraMuchosPagos As Boolean = True
                ' This block runs only for invoices, so cabCondiPago is CAFAC here. The Boolean
                ' False is then concatenated as the text 'False' in the VARIOS_PAGOS filter.
                If cabCondiPago = "CAFAC" Then
                    mostraMuchosPagos = False
                Else
                    mostraMuchosPagos = True
                End If

                strSQL = "SELECT FECHA AS Fecha, IMPORTE, FORMA_PAGO FROM PAGOS WHERE PAGOS_NUME = " & NumeroVentaImprimir & " AND VARIOS_PAGOS = '" & mostraMuchosPagos & "'"
                strSQL = strSQL & " ORDER BY FECHA"

                drConsulta = cBD.ConsultaBD_DataTableReader(strSQL)
                ' The payment rows are read into a DataTable and processed in date order.
                Dim tablaPagos As DataTable = cBD.ConsultaBD_DataTable(strSQL)

                If tablaPagos.Rows.Count > 0 Then
                    mostrarPagos = True
                    For Each fila As DataRow In tablaPagos.Rows
                        ' Running balance starting from the header Pendiente. Example: Pendiente
                        ' 100 with payments of 30 and then 70 shows 70 and then 0, rounded to
                        ' LongitudSalto decimals.
                        importeNegativo = Math.Round(importeNegativo - fila("IMPORTE"), LongitudSalto, MidpointRounding.AwayFromZero)
                        Dim datosObs As New DatosListados
                        ' Each payment becomes one observation line: date, amount, payment method
                        ' and the balance left after it.
                        datosObs.Texto1 = fila("Fecha") & " Importe: " & fila("IMPORTE") & " - " & fila("FORMA_PAGO") & " Pendiente: " & importeNegativo
                        listaObservaciones.Add(datosObs)
                    Next
                End If

                ' MuestraPagos is a class field, not the local mostrarPagos. When it is set, every
                ' row's document caption becomes "Factura pagada", even if no payment rows were
                ' found.
                If MuestraPagos Then
                    For Each Item As DatosListados In listaDatos
                        Item.Texto16 = "Factura pagada"
                    Next
                End If
            End If
        End If

        ' Runs when no payment lines were shown and the sale is not in situation 15.
        If mostrarPagos = False Then
            Dim datosObs As DatosListados
            ' A discounted sale gets two observation lines: the Bonificado note and the built
            ' description.
            If confidesc.Length > 0 Then
                datosObs = New DatosListados
                datosObs.Texto1 = "Observación: " & confidesc
                listaObservaciones.Add(datosObs)

                datosObs = New DatosListados
                datosObs.Texto1 = "Descripción: " & Desc_Art
                listaObservaciones.Add(datosObs)
            Else

                ' This runs for quotes too. The notice appears only when there is a detail line
                ' and the header Pendiente is non-zero.
                If listaDatos.Count > 0 AndAlso Not listaDatos(0).Numerico11 = 0 Then
                    datosObs = New DatosListados
                    datosObs.Texto1 = IIf(esPresupuesto, "Presupuesto", "Factura") & " pendiente de pago"
                    listaObservaciones.Add(datosObs)
                End If

            End If
        End If
        ' Runs only for invoices with TicketBAI enabled. It reads the stored TBAI identifier and
        ' QR text for the sale.
        If Not esPresupuesto AndAlso TicketbaiActivado Then

            Dim Emitido_TBAI As String
            Dim Qr_TBAI As String
            Emitido_TBAI = ""
            Qr_TBAI = ""


            Dim drQ As DataTableReader
            If TicketbaiActivado Then
                drQ = cBD.ConsultaBD_DataTableReader("Select Emitido_TBAI,Qr_TBAI from [VENTAS_DATOS_EXT] where VENTA_NUMERO = " & NumeroVentaImprimir)
                If drQ.Read Then
                    Emitido_TBAI = IIf(IsDBNull(drQ("Emitido_TBAI")), "", drQ("Emitido_TBAI"))
                    Qr_TBAI = IIf(IsDBNull(drQ("Qr_TBAI")), "", drQ("Qr_TBAI"))
                End If
                drQ.Close()

                ' A non-empty TBAI identifier is copied to Texto32 on every row.
                If Emitido_TBAI.Length > 0 Then
                    For Each dax As DatosListados In listaDatos
                        dax.Texto32 = Emitido_TBAI
                    Next

                End If

                Dim tamQR As Single = 30

                Dim resultadoQR As String = Qr_TBAI
                If resultadoQR.Length > 0 Then

                    ' Builds white and black as ARGB integers for the QR background and
                    ' foreground.
                    Dim backColor As Color = Color.FromArgb(255, 255, 255, 255)
                    Dim ColorQRBack As Integer = backColor.ToArgb
                    backColor = Color.FromArgb(255, 0, 0, 0)
                    Dim ColorQRFore As Integer = backColor.ToArgb


                    ' Encodes in byte mode with scale 3; the text is passed as UTF-8.
                    Dim qrCodecv As New ThoughtWorks.QRCode.Codec.QRCodeEncoder
                    qrCodecv.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                    qrCodecv.QRCodeScale = Integer.Parse(3)
                    qrCodecv.QRCodeVersion = 0
                    qrCodecv.QRCodeBackgroundColor = Color.FromArgb(ColorQRBack)
                    qrCodecv.QRCodeForegroundColor = Color.FromArgb(ColorQRFore)

                    Try
                        ' The PNG is saved to a fixed path and replaced on each call. Any
                        ' exception is swallowed, so Texto33 stays unset and the report prints
                        ' without the QR image.
                        Using qrCodeImagev As Image = qrCodecv.Encode(resultadoQR, System.Text.Encoding.UTF8)

                        tamQR = qrCodeImagev.Height
                        qrCodeImagev.Save(Application.StartupPath & "\imagenes\QR_TI.png", System.Drawing.Imaging.ImageFormat.Png)

                        For Each dax As DatosListados In listaDatos
                            dax.Texto33 = Application.StartupPath & "\imagenes\QR_TI.png"
                        Next
                        End Using

                    Catch ex As Exception
                    End Try
                End If

            End If

        End If

        ' Adds translated labels to every row through traducirTexto, 18 lookups per row. These
        ' assignments replace the Texto31 and Texto45 values set earlier.
        For Each dax As DatosListados In listaDatos
            dax.Texto48 = traducirTexto(cBD, "Uds")
            dax.Texto51 = traducirTexto(cBD, "Total Operación")
            dax.Texto29 = traducirTexto(cBD, "Opcional:")
            dax.Texto31 = traducirTexto(cBD, "Proveedor:")
            dax.Texto52 = traducirTexto(cBD, "Incluye necesario visto")
            dax.Texto53 = traducirTexto(cBD, "bueno Canal / Proveedor")
            dax.Texto45 = traducirTexto(cBD, "Vendedor")
            dax.Texto44 = traducirTexto(cBD, "Comentario:")
            dax.Texto47 = traducirTexto(cBD, "Referencia:")
            dax.Texto46 = traducirTexto(cBD, "Pagado vía web")
            dax.Texto37 = traducirTexto(cBD, "Pago por Transferencia")
            dax.Texto38 = traducirTexto(cBD, "Bizum")
            dax.Texto39 = traducirTexto(cBD, "Tarjeta de Crédito")
            dax.Texto40 = traducirTexto(cBD, "¡GRACIAS POR SU COMPRA!")
            dax.Texto43 = traducirTexto(cBD, "Pago Recibido")
            dax.Texto41 = traducirTexto(cBD, "Pago pendiente:")
            dax.Texto42 = traducirTexto(cBD, "(Se detalla a continuación:)")
            dax.Texto50 = traducirTexto(cBD, "(Se detalla a continuación:)")
        Next

        ' Hands both lists to the report through class fields.
        listaResultado = listaDatos
        listaSubInforme = listaLineasSub

        ' TieneIRPF is only ever set to True here, when kilometres or hours were non-zero; it is
        ' not reset to False in this method.
        If Not subTot = 0 Then
            TieneIRPF = True

        End If
    End Sub


End Class
