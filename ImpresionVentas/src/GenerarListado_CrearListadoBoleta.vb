' Builds the data rows for printing either a sale receipt (BOLETAS) or a customer budget
' (PRESUPUESTOS_CLIENTE), depending on the esPresupuesto flag. CrearListadoBoleta first reads the
' document lines, then reads the header joined to the customer. It copies the header totals,
' customer data and issuer data onto every line row, and a second query groups the lines by tax
' rate to form the subreport rows. For budgets it also adds payment and pending-amount entries to
' listaObservaciones and, when Ticketbai is active, a QR image. Every query is narrowed by the
' connection's idCliente and tienda when they are positive, and the results are stored in
' listaResultado and listaSubInforme.
Imports System.IO
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades
Partial Public Class GenerarListado


#Region "Metodo de obtencion de datos para Boleta/Presupuesto"
    ''' <summary>
    ''' Works in fixed stages that share one reader variable: line rows and running totals first,
    ''' then the header and customer data written onto those rows, then the tax breakdown, the
    ''' observations, the QR and finally the translated captions. Each stage depends on the rows the
    ''' earlier stages built.
    ''' </summary>
    Public Sub CrearListadoBoleta()
        ' Local copy of the company name, so the per-connection override further down changes only
        ' this printout and leaves NomEmpresa untouched.
        Dim Nom_Empresa As String = NomEmpresa
        ' Set to True when any line description contains the text IVA 22%; it is checked
        ' case-sensitively and later used only to pick the logo and company name.
        Dim esDto As Boolean = False
        ' Set to True when any line description contains DECORACION in any letter case; it is used
        ' only when esDto is False.
        Dim esDtoTotal As Boolean = False
        Dim listadoResultado As New List(Of DatosListados)
        ' Holds the label printed next to the withholding amount; it stays empty when the header
        ' has neither IRPF nor RETENCION.
        Dim StrIRPF = ""
        Dim IRPF As Double = 0
        Dim BaseImponible As Double = 0
        ' Gross amount before discounts. Each line adds BASE_LINEA plus IMPORTE_DTO, so a line
        ' with base 90 and discount 10 adds 100.
        Dim ImporteBruto As Double = 0
        Dim ImporteDescuentos As Double = 0
        Dim fecha As Date = Date.Now
        Dim observacion = ""
        Dim mensaje = ""
        Dim datosEnvio As Boolean = False
        Dim tabla = "BOLETAS"
        Dim tablaLineas = "LINEAS_BOLETAS"

        ' The line and header queries below build all their column names from these two table
        ' names, so both tables must have the same column layout.
        If esPresupuesto = True Then
            tabla = "PRESUPUESTOS_CLIENTE"
            tablaLineas = "LINEAS_PRESUPUESTO_CLIENTE"
        End If

        'Nuevo parametro para poder imprimir Datos de Envio en el PDF del presupuesto
        If esPresupuesto Then
            ' Shipping data is only looked up for budgets, so datosEnvio stays False for receipts
            ' and the customer's own address is printed.
            datosEnvio = UsarDatosEnvio()
        End If

        Dim textoPais = "Nacional"
        ' Any company country other than ESPAÑA counts as foreign, including an empty country,
        ' because UCase makes the comparison case-insensitive.
        If UCase(pais_emp) <> "ESPAÑA" Then
            textoPais = "Extranjero"
        End If

        ' impuestoIncluido is a class field; its value decides both how the totals are corrected
        ' after the header is read and which sums the tax breakdown query returns.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(tabla, NumeroVentaImprimir)
        'Obtenemos los datos para el informe
        'BOLETAS/PRESUPUESTOS
        Dim Query = "SELECT " & tablaLineas & ".CODIGO_ARTICULO, " &
                    tablaLineas & ".DESCRIPCION, " &
                    tablaLineas & ".CANTIDAD, " &
                    tablaLineas & ".PRECIO_UNITARIO, " &
                    tablaLineas & ".IMPORTE_DTO, " &
                    tablaLineas & ".DESCUENTO, " &
                    tablaLineas & ".BASE_LINEA, " &
                    tablaLineas & ".IMPORTE_IVA"
        ' NumeroVentaImprimir is placed straight into the SQL text, so it must be a number.
        Query = Query & " FROM " & tablaLineas & " WHERE " & tablaLineas & ".NUM_FACTURA = " & NumeroVentaImprimir

        ' Tenant filter. ID_CLIENTE is added when idCliente is positive, and TIENDA is added only
        ' inside that case, so a positive tienda with no idCliente filters nothing. The same
        ' pattern is repeated in every query below.
        If _connection.idCliente > 0 Then
            Query &= " AND " & tablaLineas & ".ID_CLIENTE = " & _connection.idCliente
            If _connection.tienda > 0 Then
                Query &= " AND " & tablaLineas & ".TIENDA = " & _connection.tienda
            End If
        End If
        ' One DatosListados row is created per document line, in the order the database returns
        ' them.
        Dim dtrDatos = _connection.ConsultaBD_DataTableReader(Query)
        While dtrDatos.Read
            Dim oResultadoListado = New DatosListados
            oResultadoListado.Numerico1 = NumeroVentaImprimir
            oResultadoListado.Texto18 = dtrDatos!CODIGO_ARTICULO
            oResultadoListado.Texto19 = dtrDatos.Item("DESCRIPCION")

            If esDto = False Then
                ' Once a match is found the flag stays True, so later lines are no longer checked.
                If dtrDatos!DESCRIPCION.ToString.Contains("IVA 22%") Then
                    esDto = True
                End If
            End If

            'Linea de producto decoracion
            If esDtoTotal = False Then
                If UCase(dtrDatos.Item("DESCRIPCION")).ToString.Contains("DECORACION") Then
                    esDtoTotal = True
                End If
            End If

            ' These casts fail if a line has a null CANTIDAD, PRICE or discount column, because
            ' there is no DBNull check here.
            oResultadoListado.Numerico2 = dtrDatos.Item("CANTIDAD")
            oResultadoListado.Numerico3 = dtrDatos.Item("PRECIO_UNITARIO")
            oResultadoListado.Numerico4 = dtrDatos!IMPORTE_DTO
            oResultadoListado.Numerico5 = dtrDatos!DESCUENTO
            oResultadoListado.Numerico6 = dtrDatos.Item("BASE_LINEA")

            ' Si el impuesto está incluido en el precio, se aplicará el Iva de la linea sobre el precio total
            If impuestoIncluido = True Then
                ' When tax is included, BASE_LINEA already carries the tax and is shown as is.
                oResultadoListado.Numerico6 = dtrDatos.Item("BASE_LINEA")
            End If

            ' Texto30 is explicitly blanked on every line row.
            oResultadoListado.Texto30 = ""

            ' Totals are summed from the lines. When tax is included, BaseImponible and
            ' ImporteBruto still contain tax at this point and are corrected once the header
            ' IMPORTE_IVA is known.
            BaseImponible += dtrDatos.Item("BASE_LINEA")
            ImporteBruto += dtrDatos.Item("BASE_LINEA") + dtrDatos.Item("IMPORTE_DTO")
            ImporteDescuentos += dtrDatos.Item("IMPORTE_DTO")

            listadoResultado.Add(oResultadoListado)

        End While
        ' The reader is closed before the same variable is reused for the header query.
        dtrDatos.Close()

        'Comprobamos si tiene logo de empresa
        Dim ruta = Application.StartupPath & "\imagenes\PDF-LogoEmpresa.jpg"
        ' The default logo is used unless logo_emp is non-null, non-empty and names a file that
        ' exists in the imagenes folder beside the executable.
        If IsDBNull(logo_emp) = False AndAlso Len(logo_emp) > 0 AndAlso File.Exists(Application.StartupPath & "\imagenes\" & logo_emp) = True Then
            ruta = Application.StartupPath & "\imagenes\" & logo_emp
        End If


        ' For this one connection the logo follows the line content. esDto wins over esDtoTotal,
        ' so a document with both kinds of line uses the first logo and name. Any other document
        ' falls back to the base logo and keeps the normal company name.
        If _connection.idCliente = 11770 Then
            If esDto Then
                ruta = Application.StartupPath & "\imagenes\PDF-LogoEmpresaDTO.jpg" 'Cambiamos el logo 
                Nom_Empresa = "EMPRESA MODELO NORTE"
            ElseIf esDtoTotal Then
                ruta = Application.StartupPath & "\imagenes\PDF-Logo-Alt.jpg" 'Cambiamos el logo 
                Nom_Empresa = "EMPRESA MODELO SUR"
            Else
                ruta = Application.StartupPath & "\imagenes\PDF-LogoEmpresaBase.jpg" 'Cambiamos el logo 
            End If
        End If

        ' Header query. Customer columns are aliased (DIRECCION_CLIENTE, PROVINCIA_CLIENTE,
        ' CODPOSTAL, TELF, OBS_CLIENTE) so they do not clash with the document's own columns; the
        ' code further down reads them by these aliases.
        Query = "SELECT " & tabla & ".NUM_FACTURA, " &
                tabla & ".FECHA, " &
                tabla & ".TOTAL, " &
                tabla & ".IMPORTE_IVA, " &
                tabla & ".IRPF, " &
                tabla & ".RETENCION, " &
                tabla & ".TICKETS_SERIE_C, " &
                tabla & ".OBSERVACIONES, " &
                IIf(esPresupuesto, tabla & ".DIRECCION_ALBARAN, POBLACION_ALBARAN, PROVINCIA_ALBARAN, CODPOSTAL_ALBARAN, TELEFONO_ALBARAN, ", "") &
                " " & tabla & ".ID_CLIENTE," &
                " CLIENTE.NOMBRE_CLIENTE," &
                " CLIENTE.NIF," &
                " CLIENTE.GIRO," &
                " CLIENTE.DIRECCION AS DIRECCION_CLIENTE," &
                " CLIENTE.POBLACION," &
                " CLIENTE.PROVINCIA AS PROVINCIA_CLIENTE," &
                " CLIENTE.CODIGO_POSTAL AS CODPOSTAL," &
                " CLIENTE.TELEFONO1 AS TELF," &
                " CLIENTE.EMAIL," &
                " CLIENTE.PAIS," &
                " CLIENTE.TELEFONO2," &
                " CLIENTE.MOVIL," &
                " CLIENTE.FAX," &
                " CLIENTE.CONTACTO," &
                " CLIENTE.WEB," &
                " CLIENTE.FORMA_PAGO," &
                " CLIENTE.TARIFA," &
                " CLIENTE.OBSERVACIONES AS OBS_CLIENTE" &
                " FROM " & tabla &
                " LEFT JOIN CLIENTE ON " & tabla & ".ID_CLIENTE = CLIENTE.ID_CLIENTE" &
                " WHERE " & tabla & ".NUM_FACTURA = " & NumeroVentaImprimir

        If _connection.idCliente > 0 Then
            ' Because these conditions are on CLIENTE columns in the WHERE clause, a document
            ' without a matching CLIENTE row returns no header row when idCliente is set, and the
            ' line rows then get no header data.
            Query &= " AND " & tabla & ".ID_CLIENTE = " & _connection.idCliente & " AND CLIENTE.ID_CLIENTE = " & _connection.idCliente
            If _connection.tienda > 0 Then
                Query &= " AND " & tabla & ".TIENDA = " & _connection.tienda & " AND CLIENTE.TIENDA = " & _connection.tienda
            End If
        End If
        dtrDatos = _connection.ConsultaBD_DataTableReader(Query)
        ' Only the first header row is read. If there is none, the line rows keep only their line
        ' values and no totals, date or customer.
        If dtrDatos.Read() = True Then

            If IsDBNull(dtrDatos.Item("IRPF")) = False Then
                ' Both values are checked in turn, so when IRPF and RETENCION are both non-zero,
                ' the retention amount and its label win.
                If dtrDatos.Item("IRPF") <> 0 Then
                    StrIRPF = "IRPF"
                    IRPF = dtrDatos.Item("IRPF")
                End If
            End If
            If IsDBNull(dtrDatos.Item("RETENCION")) = False Then
                If dtrDatos.Item("RETENCION") <> 0 Then
                    StrIRPF = "Retención"
                    IRPF = dtrDatos!RETENCION
                End If
            End If

            If impuestoIncluido Then
                ' With tax included, the line sums contained tax. Example: lines of 121 and 60.5
                ' with a header IMPORTE_IVA of 31.5 give BaseImponible round(181.5 - 31.5) = 150.
                ' ImporteBruto is reduced by the same tax but is not rounded.
                ImporteBruto -= dtrDatos.Item("IMPORTE_IVA")
                BaseImponible = Math.Round(BaseImponible - dtrDatos!IMPORTE_IVA, numDecimales, MidpointRounding.AwayFromZero)
            End If

            ' The same header totals, date, customer and issuer data are written onto every line
            ' row. With no lines this loop does nothing and the header data is lost.
            For Each resultado In listadoResultado
                ' IIf evaluates both branches; that is harmless here because both are constant
                ' strings.
                resultado.Texto31 = IIf(impuestoIncluido, "TOTAL", "SUBTOTAL")
                resultado.Numerico30 = numDecimales
                resultado.Numerico7 = ImporteBruto
                resultado.Numerico8 = ImporteDescuentos
                resultado.Numerico9 = BaseImponible
                resultado.Numerico10 = dtrDatos.Item("IMPORTE_IVA")
                resultado.Numerico11 = dtrDatos!TOTAL
                resultado.Texto21 = StrIRPF
                resultado.Numerico20 = IRPF
                resultado.Fecha1 = dtrDatos!FECHA
                resultado.Texto20 = nomIdFiscal

                ' Documents with no customer (ID_CLIENTE 0 or below) print the generic CLIENTE
                ' VARIOS with blank fields. In that branch Texto45 is not set.
                If dtrDatos!ID_CLIENTE > 0 Then
                    Dim CCliente = ""
                    Dim DirCliente = ""
                    Dim CPCliente = ""
                    Dim TelfCliente = ""
                    Dim NifCliente = ""
                    Dim GiroCliente = ""
                    Dim ProvCliente = ""
                    Dim PobCliente = ""
                    Dim EmailCliente = ""
                    Dim datosClienteAzure As Boolean = False

                    ' On Azure, customer fields come from a separate query, run once per line row.
                    ' That query joins the same table as the header query.
                    If bdAzure Then
                        'si la base de datos es azure el select se realiza de una manera u otra
                        Dim consultaSelectCliente As String
                        ' The Azure query reads CLIENTE.* directly, so its column names are the
                        ' unaliased ones (DIRECCION, PROVINCIA, CODIGO_POSTAL, TELEFONO1), unlike
                        ' the header aliases.
                        consultaSelectCliente = "SELECT CLIENTE.* FROM " & tabla & " INNER JOIN CLIENTE ON CLIENTE.ID_CLIENTE = " & tabla & ".ID_CLIENTE WHERE " & tabla & ".NUM_FACTURA = " & NumeroVentaImprimir & " AND CLIENTE.ID_CLIENTE > 0"
                        If _connection.idCliente > 0 Then
                            consultaSelectCliente &= " AND " & tabla & ".ID_CLIENTE = " & _connection.idCliente
                            If _connection.tienda > 0 Then
                                consultaSelectCliente &= " AND " & tabla & ".TIENDA = " & _connection.tienda & " AND CLIENTE.TIENDA = " & _connection.tienda
                            End If
                        End If

                        Dim dtrDatosCliente As DataTableReader
                        dtrDatosCliente = _connection.ConsultaBD_DataTableReader(consultaSelectCliente)
                        ' Every null column becomes an empty string. datosClienteAzure becomes
                        ' True only when a row was found; otherwise the header reader's columns
                        ' are used below.
                        If dtrDatosCliente.Read Then
                            CCliente = IIf(IsDBNull(dtrDatosCliente("NOMBRE_CLIENTE")), "", dtrDatosCliente("NOMBRE_CLIENTE"))
                            DirCliente = IIf(IsDBNull(dtrDatosCliente("DIRECCION")), "", dtrDatosCliente("DIRECCION"))
                            CPCliente = IIf(IsDBNull(dtrDatosCliente("CODIGO_POSTAL")), "", dtrDatosCliente("CODIGO_POSTAL"))
                            TelfCliente = IIf(IsDBNull(dtrDatosCliente.Item("TELEFONO1")), "", dtrDatosCliente.Item("TELEFONO1"))
                            NifCliente = IIf(IsDBNull(dtrDatosCliente.Item("NIF")), "", dtrDatosCliente.Item("NIF"))
                            GiroCliente = IIf(IsDBNull(dtrDatosCliente.Item("GIRO")), "", dtrDatosCliente.Item("GIRO"))
                            ProvCliente = IIf(IsDBNull(dtrDatosCliente.Item("PROVINCIA")), "", dtrDatosCliente.Item("PROVINCIA"))
                            PobCliente = IIf(IsDBNull(dtrDatosCliente.Item("POBLACION")), "", dtrDatosCliente.Item("POBLACION"))
                            EmailCliente = IIf(IsDBNull(dtrDatosCliente.Item("EMAIL")), "", dtrDatosCliente.Item("EMAIL"))

                            datosClienteAzure = True

                        End If
                        dtrDatosCliente.Close()
                    End If

                    If datosClienteAzure Then

                        resultado.Texto8 = CCliente
                        resultado.Texto9 = NifCliente
                        resultado.Texto10 = DirCliente
                        resultado.Texto11 = GiroCliente
                        resultado.Texto12 = PobCliente
                        resultado.Texto13 = ProvCliente
                        resultado.Texto14 = CPCliente
                        resultado.Texto15 = TelfCliente
                        resultado.Texto45 = EmailCliente
                    Else
                        resultado.Texto8 = IIf(IsDBNull(dtrDatos.Item("NOMBRE_CLIENTE")), "", dtrDatos.Item("NOMBRE_CLIENTE"))
                        resultado.Texto9 = IIf(IsDBNull(dtrDatos.Item("NIF")), "", dtrDatos.Item("NIF"))
                        resultado.Texto11 = IIf(IsDBNull(dtrDatos.Item("GIRO")), "", dtrDatos.Item("GIRO"))
                        ' The shipping columns exist in the header reader only for budgets, so
                        ' esPresupuesto must stay in this test even though datosEnvio can only be
                        ' True for budgets.
                        If esPresupuesto And datosEnvio Then
                            resultado.Texto10 = IIf(IsDBNull(dtrDatos.Item("DIRECCION_ALBARAN")), "", dtrDatos.Item("DIRECCION_ALBARAN"))
                            resultado.Texto12 = IIf(IsDBNull(dtrDatos.Item("POBLACION_ALBARAN")), "", dtrDatos.Item("POBLACION_ALBARAN"))
                            resultado.Texto13 = IIf(IsDBNull(dtrDatos.Item("PROVINCIA_ALBARAN")), "", dtrDatos.Item("PROVINCIA_ALBARAN"))
                            resultado.Texto14 = IIf(IsDBNull(dtrDatos.Item("CODPOSTAL_ALBARAN")), "", dtrDatos.Item("CODPOSTAL_ALBARAN"))
                            resultado.Texto15 = IIf(IsDBNull(dtrDatos.Item("TELEFONO_ALBARAN")), "", dtrDatos.Item("TELEFONO_ALBARAN"))
                        Else
                            resultado.Texto10 = IIf(IsDBNull(dtrDatos.Item("DIRECCION_CLIENTE")), "", dtrDatos.Item("DIRECCION_CLIENTE"))
                            resultado.Texto12 = IIf(IsDBNull(dtrDatos.Item("POBLACION")), "", dtrDatos.Item("POBLACION"))
                            resultado.Texto13 = IIf(IsDBNull(dtrDatos.Item("PROVINCIA_CLIENTE")), "", dtrDatos.Item("PROVINCIA_CLIENTE"))
                            resultado.Texto14 = IIf(IsDBNull(dtrDatos.Item("CODPOSTAL")), "", dtrDatos.Item("CODPOSTAL"))
                            resultado.Texto15 = IIf(IsDBNull(dtrDatos.Item("TELF")), "", dtrDatos.Item("TELF"))
                        End If
                        resultado.Texto45 = IIf(IsDBNull(dtrDatos.Item("EMAIL")), "", dtrDatos.Item("EMAIL"))
                    End If
                Else
                    resultado.Texto8 = "CLIENTE VARIOS"
                    resultado.Texto9 = ""
                    resultado.Texto10 = ""
                    resultado.Texto11 = ""
                    resultado.Texto12 = ""
                    resultado.Texto13 = ""
                    resultado.Texto14 = ""
                    resultado.Texto15 = ""
                End If

                resultado.Texto16 = IIf(esPresupuesto, "PRESUPUESTO", "FACTURA")

                'Datos emisor
                resultado.Texto1 = IIf(Nom_Empresa.Length = 0, "Nombre de la empresa", Nom_Empresa)
                ' Each issuer field falls back to a visible placeholder when empty (name, address,
                ' town, province, CIF, telephone). Postal code, country, email and web fall back
                ' to an empty string instead.
                resultado.Texto2 = IIf(DirEmpresa.Length = 0, "Dirección de la empresa", DirEmpresa)
                resultado.Texto7 = IIf(PobEmpresa.Length = 0, "Población", PobEmpresa)
                resultado.Texto3 = IIf(ProvEmpresa.Length = 0, "Provincia", ProvEmpresa)
                resultado.Texto6 = IIf(CifEmpresa.Length = 0, "CIF", CifEmpresa)
                resultado.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                resultado.Texto5 = IIf(telefono_emp.Length = 0, "Teléfono", telefono_emp)
                resultado.Texto25 = IIf(pais_emp.Length = 0, "", pais_emp)
                resultado.Texto26 = IIf(email_emp.Length = 0, "", email_emp)
                resultado.Texto27 = IIf(web_emp.Length = 0, "", web_emp)

                resultado.Texto34 = NomImpuesto
                resultado.Texto35 = ruta
                resultado.Texto36 = textoPais

                ' Optional year prefix taken from the document date, for example 2 followed by the
                ' slash for a header dated in that year, when anyoNumFactura is set.
                resultado.Texto17 = IIf(anyoNumFactura, Year(dtrDatos("FECHA")) & "/ ", "")

                If esPresupuesto = True Then

                    ' The zero padding is added only when the prefix plus NumFacturaEspecial is
                    ' non-empty. Str puts a leading space before non-negative numbers, so for
                    ' number 123 Str gives four characters, and the loop runs 0 to 11, appending
                    ' twelve zeros.
                    resultado.Texto17 = resultado.Texto17 & NumFacturaEspecial
                    If resultado.Texto17.Length > 0 Then
                        resultado.Texto17 &= "/ "
                        'Calculamos los huecos antes de meter el numero de factura
                        Dim contador As Integer
                        For contador = 0 To (15 - Str(NumeroVentaImprimir).Length) Step +1
                            resultado.Texto17 &= "0"
                        Next
                    End If

                End If

                resultado.Texto22 = NumCuenta_Emp 'Numero cuenta
                resultado.Texto28 = piePagina
                resultado.Numerico29 = MostrarDesglose
                resultado.Numerico28 = MostrarObsPago


                ' The header value is the same for every row, so observacion is simply set again
                ' on each pass. A null or non-zero value leaves it empty.
                If IsDBNull(dtrDatos("TICKETS_SERIE_C")) = False Then
                    If dtrDatos("TICKETS_SERIE_C") = 0 Then 'Sin servicio tecnico
                        observacion = "Sin servicio técnico"
                    End If
                End If

                ' Memo1 is left unset when there is no data-protection text.
                If textoProteccionDatos.Length > 0 Then
                    resultado.Memo1 = textoProteccionDatos
                End If
            Next

        End If

        Dim resultadoSubInforme As New List(Of DatosListados)

        'obtenemos los importes con IVA por separado si el precio tiene IVA incluido
        If impuestoIncluido = True Then
            ' Breakdown per tax rate. Without tax included, a line with BASE_LINEA 100 and
            ' IMPORTE_IVA 21 gives base 100 and total 121. With tax included, a line with
            ' BASE_LINEA 121 and IMPORTE_IVA 21 gives the same base 100 and total 121.
            Query = "SELECT PORC_IVA, SUM(BASE_LINEA - IMPORTE_IVA) AS BASEIMPONIBLE, SUM(BASE_LINEA) AS TOTALPORCIVA, SUM(IMPORTE_IVA) AS CUOTAIVA FROM " & tablaLineas & " WHERE NUM_FACTURA = " & NumeroVentaImprimir
        Else
            Query = "SELECT PORC_IVA, SUM(BASE_LINEA) AS BASEIMPONIBLE, SUM(BASE_LINEA + IMPORTE_IVA) AS TOTALPORCIVA, SUM(IMPORTE_IVA) AS CUOTAIVA FROM " & tablaLineas & " WHERE NUM_FACTURA = " & NumeroVentaImprimir
        End If

        If _connection.idCliente > 0 Then
            Query &= " AND " & tablaLineas & ".ID_CLIENTE = " & _connection.idCliente
            If _connection.tienda > 0 Then
                Query &= " AND " & tablaLineas & ".TIENDA = " & _connection.tienda
            End If
        End If

        ' One subreport row is produced per distinct PORC_IVA among the document's lines.
        Query &= " GROUP BY PORC_IVA"

        dtrDatos = _connection.ConsultaBD_DataTableReader(Query)
        While dtrDatos.Read
            Dim oResultadoListado = New DatosListados
            oResultadoListado.Numerico1 = dtrDatos.Item("PORC_IVA")
            oResultadoListado.Numerico2 = dtrDatos.Item("BASEIMPONIBLE")
            oResultadoListado.Numerico3 = dtrDatos.Item("TOTALPORCIVA")
            oResultadoListado.Numerico4 = dtrDatos.Item("CUOTAIVA")
            oResultadoListado.Texto34 = NomImpuesto
            oResultadoListado.Numerico30 = numDecimales
            resultadoSubInforme.Add(oResultadoListado)

        End While

        GuardarObsVentaInforme()

        ' Observations are shown by default. For budgets they are turned off when the budget is
        ' already invoiced (FACTURADO non-zero) or when payments are found, and the payment list
        ' is shown instead.
        Dim mostrarObservaciones As Boolean = True
        If esPresupuesto = True Then
            'Total presupuesto con decimales
            Dim TotalPresupuesto As Double = If(listadoResultado.Count > 0, listadoResultado(0).Numerico11, 0)
            Dim hayPagos As Boolean = False
            Query = "SELECT * FROM PRESUPUESTOS_CLIENTE WHERE NUM_FACTURA = " & NumeroVentaImprimir
            If _connection.idCliente > 0 Then
                Query = Query & " AND ID_CLIENTE = " & _connection.idCliente
                If _connection.tienda > 0 Then
                    Query = Query & " AND TIENDA = " & _connection.tienda
                End If
            End If
            dtrDatos = _connection.ConsultaBD_DataTableReader(Query)
            If dtrDatos.Read Then
                ' Payments are looked up only for budgets that are not yet invoiced.
                If dtrDatos.Item("FACTURADO") = 0 Then
                    hayPagos = True
                Else
                    mostrarObservaciones = False
                End If
            End If

            If hayPagos Then
                Dim esProveedor As Boolean = False
                If tabla = "PRESUPUESTOS_PROVEEDOR" Then
                    esProveedor = True
                Else
                    esProveedor = False
                End If

                'Buscamos pagos
                Query = "SELECT * FROM PAGOS_REALIZADOS WHERE (NUM_DOCUMENTO = " & NumeroVentaImprimir & " AND ES_PROVEEDOR = " & IIf(esProveedor, 1, 0) & ")"
                If _connection.idCliente > 0 Then
                    Query = Query & " AND ID_CLIENTE = " & _connection.idCliente & " AND ID_CLIENTE_DOCUMENTO = " & _connection.idCliente
                    If _connection.tienda > 0 Then
                        Query = Query & " AND TIENDA = " & _connection.tienda & " AND TIENDA_DOCUMENTO = " & _connection.tienda
                    End If
                End If
                ' Ordering by date makes the pending amount go down in payment order.
                Query = Query & " ORDER BY FECHA"

                dtrDatos = _connection.ConsultaBD_DataTableReader(Query)
                Dim dtPagos = _connection.ConsultaBD_DataTable(Query)
                If dtPagos.Rows.Count > 0 Then
                    mostrarObservaciones = False
                    For Each drFila As DataRow In dtPagos.Rows
                        'Obtenemos si hay dinero pendiente en el presupuesto
                        TotalPresupuesto = Math.Round(TotalPresupuesto - drFila("IMPORTE"), numDecimales, MidpointRounding.AwayFromZero)
                        Dim listadoObservacionesAux = New DatosListados
                        ' The date and amounts are turned into text with the current culture's
                        ' default formatting.
                        listadoObservacionesAux.Texto1 = drFila("FECHA") & " Pago: " & drFila("IMPORTE") & "€ " & drFila("FORMA_PAGO") & " Pendiente: " & TotalPresupuesto
                        listaObservaciones.Add(listadoObservacionesAux)
                    Next
                End If

                ' When MuestraPagos is set, the document title is cleared on every row, but only
                ' inside the payments branch.
                If MuestraPagos Then
                    For Each oResultadoListado In listadoResultado
                        oResultadoListado.Texto16 = ""
                    Next
                End If
            End If

        End If

        If mostrarObservaciones = True Then

            ' The observation text is followed by a second entry holding mensaje.
            If observacion.Length > 0 Then

                Dim listadoObservacionesAux = New DatosListados
                listadoObservacionesAux.Texto1 = "Observaciones: " & observacion
                listaObservaciones.Add(listadoObservacionesAux)

                listadoObservacionesAux = New DatosListados
                listadoObservacionesAux.Texto1 = "" & mensaje
                listaObservaciones.Add(listadoObservacionesAux)
            Else
                ' When there is no observation and the header TOTAL is 0, a
                ' document-without-amount note is added instead.
                If listadoResultado.Count > 0 AndAlso listadoResultado(0).Numerico11 = 0 Then
                    Dim listadoObservacionesAux = New DatosListados
                    listadoObservacionesAux.Texto1 = IIf(esPresupuesto, "PRESUPUESTO", "FACTURA") & " sin importe"
                    listaObservaciones.Add(listadoObservacionesAux)
                End If
            End If

        End If

        'Generamos el QR
        If esPresupuesto = True Then
            ' The QR is built only for budgets with Ticketbai active, using the Ticketbai fields
            ' stored for the same NUM_FACTURA in FACTURAS_EMITIDAS.
            If TicketbaiActivado Then
                Dim qrSimplificado = ""
                Dim tbaiQR = ""

                If TicketbaiActivado Then
                    Dim dtrFactura As DataTableReader = _connection.ConsultaBD_DataTableReader("select * from FACTURAS_EMITIDAS where NUM_FACTURA = " & NumeroVentaImprimir)
                    If dtrFactura.Read Then
                        qrSimplificado = IIf(IsDBNull(dtrFactura.Item("tbai_qrSimplificado")), "", dtrFactura.Item("tbai_qrSimplificado"))
                        tbaiQR = IIf(IsDBNull(dtrFactura.Item("tbai_qr")), "", dtrFactura.Item("tbai_qr"))
                    End If
                    dtrFactura.Close()

                    ' The simplified QR text is copied onto every row only when it is non-empty.
                    If qrSimplificado.Length > 0 Then

                        For Each oResultadoListado In listadoResultado
                            oResultadoListado.Texto32 = qrSimplificado
                        Next

                    End If
                    Dim AltoImagen As Single = 0
                    Dim textoQR As String = tbaiQR

                    If textoQR.Length > 0 Then

                        ' White background and black foreground are built as colors, converted to
                        ' ARGB integers and back when the encoder is set up.
                        Dim ColorQR As Color = Color.FromArgb(255, 255, 255, 255)
                        Dim ColorFondo As Integer = ColorQR.ToArgb()
                        ColorQR = Color.FromArgb(255, 0, 0, 0)
                        Dim ColorPrimer As Integer = ColorQR.ToArgb()
                        ' Byte mode with UTF-8 encodes the full Ticketbai text. Scale 4 and
                        ' version 4 fix the symbol size, so text too long for version 4 makes
                        ' Encode throw.
                        Dim EncQR As New ThoughtWorks.QRCode.Codec.QRCodeEncoder With {
                        .QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE,
                        .QRCodeScale = Integer.Parse(4),
                        .QRCodeVersion = 4,
                        .QRCodeBackgroundColor = Color.FromArgb(ColorFondo),
                        .QRCodeForegroundColor = Color.FromArgb(ColorPrimer)
                        }
                        ' Any encoding or saving error is ignored, so the document still prints,
                        ' just without the QR path in Texto33.
                        Try
                            Using QR As Image = EncQR.Encode(textoQR, System.Text.Encoding.UTF8)
                            AltoImagen = QR.Height
                            ' A fixed file name is used, so each run overwrites the previous QR
                            ' image.
                            QR.Save(Application.StartupPath & "\imagenes\QR.jpg", System.Drawing.Imaging.ImageFormat.Png)

                            For Each oResultadoListado In listadoResultado
                                oResultadoListado.Texto33 = Application.StartupPath & "\imagenes\QR.jpg"
                            Next
                            End Using
                        Catch ex As Exception

                        End Try

                    End If
                End If

            End If
        End If

        ' Captions are translated last and written onto every row. Some of these fields (Texto31,
        ' Texto45) were filled earlier and end up holding the translated caption.
        For Each cabecera In listadoResultado
            cabecera.Texto48 = traducirTexto(_connection, "PREPARAR ENVIO")
            cabecera.Texto51 = traducirTexto(_connection, "Web")

            cabecera.Texto29 = traducirTexto(_connection, "Art")
            cabecera.Texto31 = traducirTexto(_connection, "Descripcion")

            cabecera.Texto52 = traducirTexto(_connection, "Ambito")
            cabecera.Texto53 = traducirTexto(_connection, "Cant")
            cabecera.Texto45 = traducirTexto(_connection, "Legacy Code")


            cabecera.Texto44 = traducirTexto(_connection, "Status")
            cabecera.Texto47 = traducirTexto(_connection, "Documents")
            cabecera.Texto46 = traducirTexto(_connection, "Note")

            cabecera.Texto37 = traducirTexto(_connection, "Dias de tiempo de fabricación")
            cabecera.Texto38 = traducirTexto(_connection, "Fecha pedido")
            cabecera.Texto39 = traducirTexto(_connection, "Plazo de entrega o recogida")
            cabecera.Texto40 = traducirTexto(_connection, "Dias que corresponden a transporte")

            cabecera.Texto43 = traducirTexto(_connection, "Fecha de entrega")
            cabecera.Texto41 = traducirTexto(_connection, "Fecha de cliente")
            cabecera.Texto42 = traducirTexto(_connection, "ENTREGA/RECOGIDA")

            cabecera.Texto50 = traducirTexto(_connection, "DESCANSO CON RUEDAS AJUSTABLE")

        Next

        ' The finished rows are stored in the class-level fields only at this point, after every
        ' stage above has filled them.
        listaResultado = listadoResultado
        listaSubInforme = resultadoSubInforme

        ' TieneIRPF is only ever set to True here, never reset, so it keeps any value it already
        ' had when this document has no withholding.
        If IRPF <> 0 Then
            'Buscamos el importe de la retención
            TieneIRPF = True
        End If


    End Sub


#End Region


End Class
