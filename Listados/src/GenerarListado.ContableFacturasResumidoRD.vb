' Builds the summarized accounting listing of documents in the desde–hasta range. It reads header
' rows from Facturas and then from Rectificativas, and for purchases (tipoVenta "C") also from
' Compras. For each header row it runs an aggregate query on that document's lines to get the
' taxable base, IVA, surcharge and highest retention percentage, and turns each aggregated row
' into a DatosListados entry, preceded by a retention entry when TotalRetencion is non-zero. A
' count of breakdown lines is accumulated between passes. At the end, company data, titles, period
' and line count are stamped on every entry, and the list is published through listaResultado.
Imports Utilidades.Números
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports ConexionBD.BasesDeDatos
Imports ConexionBD.Registros.ClientesDB
Imports Utilidades.Cadenas
Imports System.Security.Cryptography
Imports Utilidades.GeneradorPDF
Imports Utilidades.GeneradorExcel
Imports Comprobaciones.Cliente
Imports Utilidades.DepuradorTexto
Imports System.Math
Imports ConexionBD.Registros
Imports PermisosEmpleado.Presentacion
Imports Utilidades

Partial Public Class GenerarListado

    ''' <summary>
    ''' Reads only shared fields of the partial class: tipoVenta, desde, hasta, cm_LimiteRegistros,
    ''' procesoEmpleadoEnlazado, TituloListado, TituloSubListado, NombreClienteSeleccionado and the
    ''' company fields. Its only output is the assignment to listaResultado, so callers must set
    ''' those fields first and read the result afterwards.
    ''' </summary>
    Public Sub CrearListadoContableFacturasResumido_RD()
        ' Entries are kept in the order they are produced, and nothing sorts this list afterwards.
        Dim lista As New List(Of DatosListados)
        Dim Importe_Bruto As Double = 0
        Dim Importe_Retencionh As Double = 0
        Dim Importe_FacturaIVAh As Double = 0
        ' Ends as the breakdown-line count for tipoVenta's table plus the ConceptoRectificativas
        ' count; the Compras pass adds nothing to it.
        Dim NumeroLineas As Long = 0
        Dim Sql As String
        Dim TablaDesglose As String = "Concepto"
        Dim NombreTablaFacturas As String = "Facturas"
        Dim TituloConceptos As String = "Cuentas de Facturas"
        ' A custom TituloListado survives only when tipoVenta is not A, V or C, because the Select
        ' Case below overwrites the title; e.g. TituloListado "Resumen" with tipoVenta "V" ends as
        ' "Cuentas de Ventas".
        If TituloListado.Length > 0 Then
            TituloConceptos = TituloListado
        End If

        ' tipoVenta picks the breakdown table used by the first line count and the listing title;
        ' any other value keeps the defaults set above.
        Select Case tipoVenta
            Case "A"
                TablaDesglose = "ConceptoAlbaranes"
                NombreTablaFacturas = "Albaranes"
                TituloConceptos = "Cuentas de Albaranes"
            Case "V"
                TablaDesglose = "ConceptoVentas"
                NombreTablaFacturas = "Ventas"
                TituloConceptos = "Cuentas de Ventas"
            Case "C"
                TablaDesglose = "DesgloseCompras"
                NombreTablaFacturas = "Facturas"
                TituloConceptos = "Cuentas de Compras"
        End Select

        ' Both dates go through FormatoFechaMySQL inside # delimiters, and both ends of the range
        ' are inclusive.
        Sql = "SELECT * FROM Facturas WHERE Fecha >= #" & Format(desde, FormatoFechaMySQL) & "# AND Fecha <= #" & Format(hasta, FormatoFechaMySQL) & "# "

        If procesoEmpleadoEnlazado Then
            Sql = Sql.Replace(TablaDesglose & ".CodigoEmpleado", "IFNULL(" & TablaDesglose & ".CodigoEmpleado, 0)")
        End If

        ' A cm_LimiteRegistros of -1 or lower appends no row limit.
        If cm_LimiteRegistros > -1 Then
            Sql = Sql & " AND EXISTS (SELECT 1 FROM " & TablaDesglose & ") LIMIT 0 , " & cm_LimiteRegistros
        End If

        Sql = Sql & " ORDER BY Numero;"

        Dim DTRFacturas As DataTableReader = ConsultaBD_DataTableReader(Sql)

        Do While DTRFacturas.Read()
            ' The account is looked up once per document number, before its lines are read, and
            ' reaches only the main entry through Texto23; retention entries never receive it.
            Dim CuentaCliente As String = ObtenerCuentaCliente(tipoVenta, DTRFacturas("Numero"))

            ' Without GROUP BY, an aggregate query returns exactly one row, so the inner loop runs
            ' once per invoice; porcentaje is the highest PorcentajeRetencion among that invoice's
            ' lines.
            Dim consulta As String = "SELECT Sum(Cantidad * Precio) AS BaseImponible, Sum(Cantidad * Precio * PorcentajeIva / 100) AS IVA, Sum(Cantidad * Precio * (1 + PorcentajeIva / 100)) AS Base, Sum(Cantidad * Precio * RecargoEquivalencia / 100) AS ImporteBase, Max(PorcentajeRetencion) AS porcentaje FROM Concepto WHERE Numero = " & DTRFacturas("Numero")

            ' Each document opens its own reader, which is closed after its rows are consumed and
            ' before the outer reader advances.
            Dim DTRDesglose As DataTableReader = ConsultaBD_DataTableReader(consulta)

            Do While DTRDesglose.Read()
                Dim nuevo As New DatosListados
                nuevo.Fecha3 = DTRFacturas("Fecha")
                nuevo.Texto11 = IIf(IsDBNull(DTRFacturas("concepto")), "", DTRFacturas("concepto"))
                nuevo.Texto2 = IIf(IsDBNull(DTRFacturas("Serie")), "", DTRFacturas("Serie"))
                nuevo.Texto4 = DTRFacturas("NumeroFacturaRectificativa")

                ' Without surcharge, e.g. one line of 2 × 50 at 21% gives BaseImponible 100 and
                ' IVA 21 into Numerico2 and Numerico3, and Numerico4 = Base 121 + IVA 21 = 142.
                If DTRFacturas("IncluidoRecargoEquivalencia") = False Then
                    nuevo.Numerico2 = DTRDesglose("BaseImponible")
                    nuevo.Numerico3 = DTRDesglose("IVA")
                    nuevo.Numerico4 = DTRDesglose("Base") + DTRDesglose("IVA")
                Else
                    ' With surcharge included, Numerico3 carries the surcharge amount instead of
                    ' IVA and Numerico2 is recovered as Base − IVA; the same line with
                    ' RecargoEquivalencia 5.2 gives Numerico3 5.2, Numerico2 121 − 21 = 100 and
                    ' Numerico4 121.
                    nuevo.Numerico3 = DTRDesglose("ImporteBase")
                    nuevo.Numerico2 = DTRDesglose("Base") - DTRDesglose("IVA")
                    nuevo.Numerico4 = DTRDesglose("Base")
                End If

                nuevo.Texto5 = IIf(IsDBNull(DTRFacturas("CifNif")), "", DTRFacturas("CifNif"))
                nuevo.Numerico20 = DTRFacturas("codigocliente")
                nuevo.Numerico21 = DTRFacturas("Total")
                nuevo.Texto6 = IIf(IsDBNull(DTRFacturas("NombreCliente")), "", DTRFacturas("NombreCliente"))
                nuevo.Texto20 = IIf(IsDBNull(DTRFacturas("TipoDescuentoEspecial")), "", DTRFacturas("TipoDescuentoEspecial"))
                nuevo.Texto21 = IIf(IsDBNull(DTRFacturas("DescuentoEspecial")), "", DTRFacturas("DescuentoEspecial"))
                nuevo.Texto22 = IIf(IsDBNull(DTRFacturas("tipoiva")), "", DTRFacturas("tipoiva"))
                ' porcentaje is NULL when no line has a retention percentage, so it falls back to
                ' 0.
                nuevo.Numerico22 = IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje"))
                nuevo.Texto23 = CuentaCliente
                nuevo.Texto26 = "Factura"

                ' A retention entry is created only when TotalRetencion is present and non-zero;
                ' its amounts come from the aggregated lines, not from TotalRetencion.
                If Not IsDBNull(DTRFacturas("TotalRetencion")) Then
                    If DTRFacturas("TotalRetencion") <> 0 Then
                        ' Retention entries put the document number in Texto11, fixed labels in
                        ' Texto20–22 and "Retención" in Texto10; Numerico2 stays 0, so only
                        ' Numerico3 and Numerico4 carry the amount.
                        Dim registro1 As New DatosListados
                        registro1.Fecha3 = DTRFacturas("Fecha")
                        registro1.Texto11 = DTRFacturas("Numero")
                        registro1.Texto2 = DTRFacturas("Serie")
                        registro1.Texto4 = DTRFacturas("NumeroFacturaRectificativa")
                        registro1.Texto20 = "Cuenta de Retenciones"
                        registro1.Texto21 = "Retenciones a cuenta"
                        registro1.Texto22 = "300 % y comisiones"
                        registro1.Numerico2 = 0
                        Dim BaseImponible As Double

                        BaseImponible = DTRDesglose("BaseImponible")
                        ' When surcharge is included, the surcharge amount is taken off the base
                        ' before the percentage is applied; e.g. BaseImponible 100 and ImporteBase
                        ' 5.2 leave 94.8.
                        If DTRFacturas("IncluidoRecargoEquivalencia") = True Then
                            BaseImponible = BaseImponible - DTRDesglose("ImporteBase")
                        End If

                        ' Numerico3 and Numerico4 receive the same CalcularPorcentaje result,
                        ' computed from porcentaje (0 when NULL) and the adjusted base.
                        registro1.Numerico3 = CalcularPorcentaje(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")), BaseImponible)
                        registro1.Numerico4 = CalcularPorcentaje(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")), BaseImponible)
                        registro1.Texto5 = DTRFacturas("CifNif")
                        registro1.Numerico20 = DTRFacturas("codigocliente")
                        registro1.Numerico22 = ConvertirNumero(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")))
                        registro1.Texto10 = "Retención"
                        ' The retention entry is added before its invoice entry, so in the list it
                        ' comes right before the document it belongs to.
                        lista.Add(registro1)
                    End If
                End If

                lista.Add(nuevo)
            Loop

            DTRDesglose.Close()
        Loop

        DTRFacturas.Close()

        ' Counts the rows of tipoVenta's breakdown table in the same date range and assigns
        ' NumeroLineas; the rectificativa count below adds to it.
        Sql = "SELECT Count(" & TablaDesglose & ".Numero) AS Lineas FROM " & TablaDesglose & " WHERE " & TablaDesglose & ".Fecha >= #" & Format(desde, FormatoFechaMySQL) & "# And Fecha <= #" & Format(hasta, FormatoFechaMySQL) & "# "

        If procesoEmpleadoEnlazado Then
            Sql = Sql.Replace(TablaDesglose & ".CodigoEmpleado", "IFNULL(" & TablaDesglose & ".CodigoEmpleado, 0)")
        End If

        If cm_LimiteRegistros > -1 Then
            Sql = Sql & " AND EXISTS (SELECT 1 FROM " & TablaDesglose & ") LIMIT 0 , " & cm_LimiteRegistros
        End If

        DTRFacturas = ConsultaBD_DataTableReader(Sql)

        If DTRFacturas.Read Then
            ' A NULL count is taken as 0.
            NumeroLineas = IIf(IsDBNull(DTRFacturas("Lineas")), 0, DTRFacturas("Lineas"))
        End If

        DTRFacturas.Close()

        ' From here on the breakdown table is ConceptoRectificativas whatever tipoVenta is, and
        ' header rows come from Rectificativas.
        TablaDesglose = "ConceptoRectificativas"
        NombreTablaFacturas = "Rectificativas"
        Sql = "SELECT * FROM Rectificativas WHERE Fecha >= #" & Format(desde, FormatoFechaMySQL) & "# AND Fecha <= #" & Format(hasta, FormatoFechaMySQL) & "# "

        If procesoEmpleadoEnlazado Then
            Sql = Sql.Replace(TablaDesglose & ".CodigoEmpleado", "IFNULL(" & TablaDesglose & ".CodigoEmpleado, 0)")
        End If

        If cm_LimiteRegistros > -1 Then
            Sql = Sql & " AND EXISTS (SELECT 1 FROM " & TablaDesglose & ") LIMIT 0 , " & cm_LimiteRegistros
        End If

        DTRFacturas = ConsultaBD_DataTableReader(Sql)

        ' Follows the same steps as the invoice loop, with lines from ConceptoRectificativas and
        ' its own rule for the Texto26 label.
        Do While DTRFacturas.Read()
            Dim CuentaCliente As String = ObtenerCuentaCliente(tipoVenta, DTRFacturas("Numero"))

            Dim consulta As String = "SELECT Sum(Cantidad * Precio) AS BaseImponible, Sum(Cantidad * Precio * PorcentajeIva / 100) AS IVA, Sum(Cantidad * Precio * (1 + PorcentajeIva / 100)) AS Base, Sum(Cantidad * Precio * RecargoEquivalencia / 100) AS ImporteBase, Max(PorcentajeRetencion) AS porcentaje FROM ConceptoRectificativas WHERE Numero = " & DTRFacturas("Numero")

            Dim DTRDesglose As DataTableReader = ConsultaBD_DataTableReader(consulta)

            Do While DTRDesglose.Read()
                Dim nuevo As New DatosListados
                nuevo.Fecha3 = DTRFacturas("Fecha")
                nuevo.Texto11 = IIf(IsDBNull(DTRFacturas("concepto")), "", DTRFacturas("concepto"))
                nuevo.Texto2 = DTRFacturas("Serie")
                nuevo.Texto4 = DTRFacturas("NumeroFacturaRectificativa")

                If DTRFacturas("IncluidoRecargoEquivalencia") = False Then
                    nuevo.Numerico2 = DTRDesglose("BaseImponible")
                    nuevo.Numerico3 = DTRDesglose("IVA")
                    nuevo.Numerico4 = DTRDesglose("Base") + DTRDesglose("IVA")
                Else
                    nuevo.Numerico3 = DTRDesglose("ImporteBase")
                    nuevo.Numerico2 = DTRDesglose("Base") - DTRDesglose("IVA")
                    nuevo.Numerico4 = DTRDesglose("Base")
                End If

                nuevo.Texto5 = IIf(IsDBNull(DTRFacturas("CifNif")), "", DTRFacturas("CifNif"))
                nuevo.Numerico20 = DTRFacturas("codigocliente")
                nuevo.Numerico21 = DTRFacturas("Total")
                nuevo.Texto6 = DTRFacturas("NombreCliente")
                nuevo.Texto20 = IIf(IsDBNull(DTRFacturas("TipoDescuentoEspecial")), "", DTRFacturas("TipoDescuentoEspecial"))
                nuevo.Texto21 = IIf(IsDBNull(DTRFacturas("DescuentoEspecial")), "", DTRFacturas("DescuentoEspecial"))
                nuevo.Texto22 = IIf(IsDBNull(DTRFacturas("tipoiva")), "", DTRFacturas("tipoiva"))
                nuevo.Numerico22 = IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje"))
                nuevo.Texto23 = CuentaCliente

                ' The label depends on NombreClienteSeleccionado, not on the row, so every
                ' rectificativa in one run gets the same value; LCase makes the match
                ' case-insensitive, e.g. "Contado" gives "Factura simplificada".
                If LCase(NombreClienteSeleccionado) = "varios" Or LCase(NombreClienteSeleccionado) = "contado" Then
                    nuevo.Texto26 = "Factura simplificada"
                Else
                    nuevo.Texto26 = "Factura completa"
                End If

                If Not IsDBNull(DTRFacturas("TotalRetencion")) Then
                    If DTRFacturas("TotalRetencion") <> 0 Then
                        Dim registro1 As New DatosListados
                        registro1.Fecha3 = DTRFacturas("Fecha")
                        registro1.Texto11 = DTRFacturas("Numero")
                        registro1.Texto2 = DTRFacturas("Serie")
                        registro1.Texto4 = DTRFacturas("NumeroFacturaRectificativa")
                        registro1.Texto20 = "Cuenta de Retenciones"
                        registro1.Texto21 = "Retenciones a cuenta"
                        registro1.Texto22 = "300 % y comisiones"
                        registro1.Numerico2 = 0
                        Dim BaseImponible As Double = DTRDesglose("BaseImponible")
                        If DTRFacturas("IncluidoRecargoEquivalencia") = True Then
                            BaseImponible = BaseImponible - DTRDesglose("ImporteBase")
                        End If
                        registro1.Numerico3 = CalcularPorcentaje(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")), BaseImponible)
                        registro1.Numerico4 = CalcularPorcentaje(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")), BaseImponible)
                        registro1.Texto5 = DTRFacturas("CifNif")
                        registro1.Numerico20 = DTRFacturas("codigocliente")
                        registro1.Numerico22 = ConvertirNumero(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")))
                        registro1.Texto10 = "Retención"
                        lista.Add(registro1)
                    End If
                End If

                lista.Add(nuevo)
            Loop

            DTRDesglose.Close()
        Loop

        DTRFacturas.Close()

        ' TablaDesglose is still ConceptoRectificativas here, so this count covers rectificativa
        ' lines only.
        Sql = "SELECT Count(" & TablaDesglose & ".Numero) AS Lineas FROM " & TablaDesglose & " WHERE " & TablaDesglose & ".Fecha >= #" & Format(desde, FormatoFechaMySQL) & "# And Fecha <= #" & Format(hasta, FormatoFechaMySQL) & "# "

        If procesoEmpleadoEnlazado Then
            Sql = Sql.Replace(TablaDesglose & ".CodigoEmpleado", "IFNULL(" & TablaDesglose & ".CodigoEmpleado, 0)")
        End If

        If cm_LimiteRegistros > -1 Then
            Sql = Sql & " AND EXISTS (SELECT 1 FROM " & TablaDesglose & ") LIMIT 0 , " & cm_LimiteRegistros
        End If

        DTRFacturas = ConsultaBD_DataTableReader(Sql)

        If DTRFacturas.Read Then
            ' Adds to the first count instead of replacing it.
            NumeroLineas = NumeroLineas + IIf(IsDBNull(DTRFacturas("Lineas")), 0, DTRFacturas("Lineas"))
        End If

        DTRFacturas.Close()


        ' Only purchases get this third pass over Compras; for other types the list holds only
        ' invoice and rectificativa entries.
        If tipoVenta = "C" Then
            TablaDesglose = "ConceptoCompras"
            NombreTablaFacturas = "Compras"
            ' The LEFT JOIN gives one row per ConceptoCompras line, or a single row with a NULL
            ' CodigoContable when there are no lines, and each such row runs its own aggregate
            ' query over the whole purchase.
            Sql = "SELECT Compras.*, ConceptoCompras.CodigoContable FROM Compras LEFT JOIN ConceptoCompras ON Compras.Numero = ConceptoCompras.Numero WHERE Compras.Fecha >= #" & Format(desde, FormatoFechaMySQL) & "# AND Fecha <= #" & Format(hasta, FormatoFechaMySQL) & "# "

            If procesoEmpleadoEnlazado Then
                Sql = Sql.Replace(TablaDesglose & ".CodigoEmpleado", "IFNULL(" & TablaDesglose & ".CodigoEmpleado, 0)")
            End If

            If cm_LimiteRegistros > -1 Then
                Sql = Sql & " AND EXISTS (SELECT 1 FROM " & TablaDesglose & ") LIMIT 0 , " & cm_LimiteRegistros
            End If

            Sql = Sql & " ORDER BY Compras.Numero;"

            DTRFacturas = ConsultaBD_DataTableReader(Sql)

            Do While DTRFacturas.Read()
                Dim CuentaCliente As String = ObtenerCuentaCliente(tipoVenta, DTRFacturas("Numero"))
                ' Unlike the earlier aggregates this one groups by Numero, so a purchase with no
                ' lines returns no row and yields no entry.
                Dim Consulta1 As String = "SELECT Numero, Sum(Cantidad * Precio) AS BaseImponible, Sum(Cantidad * Precio * PorcentajeIva / 100) AS IVA, Sum(Cantidad * Precio * (1 + PorcentajeIva / 100)) AS Base, Sum(Cantidad * Precio * RecargoEquivalencia / 100) AS ImporteBase, Max(PorcentajeRetencion) AS porcentaje FROM ConceptoCompras WHERE Numero = " & DTRFacturas("Numero") & " GROUP BY Numero"

                Dim DTRDesglose As DataTableReader = ConsultaBD_DataTableReader(Consulta1)

                Do While DTRDesglose.Read()
                    Dim nuevo As New DatosListados
                    ' A missing CodigoContable is taken as account "600", which selects the
                    ' positive branch below.
                    Dim CuentaContable As String = IIf(IsDBNull(DTRFacturas("CodigoContable")), "600", DTRFacturas("CodigoContable"))
                    nuevo.Fecha3 = DTRFacturas("Fecha")
                    ' Joins number and name with a space, e.g. 15 and "Ana" give "15 Ana".
                    nuevo.Texto11 = DTRFacturas("Numero") & " " & DTRFacturas("nombrecliente")
                    nuevo.Texto2 = IIf(IsDBNull(DTRFacturas("Serie")), "", DTRFacturas("Serie"))
                    nuevo.Texto4 = DTRFacturas("NumeroFacturaRectificativa")

                    ' Account "600" keeps the figures positive; any other account stores the same
                    ' figures negated, e.g. BaseImponible 100 becomes Numerico2 -100.
                    If CuentaContable = "600" Then
                        If DTRFacturas("IncluidoRecargoEquivalencia") = False Then
                            nuevo.Numerico2 = DTRDesglose("BaseImponible")
                            nuevo.Numerico3 = DTRDesglose("IVA")
                            nuevo.Numerico4 = DTRDesglose("Base") + DTRDesglose("IVA")
                        Else
                            nuevo.Numerico3 = DTRDesglose("ImporteBase")
                            nuevo.Numerico2 = DTRDesglose("Base") - DTRDesglose("IVA")
                            nuevo.Numerico4 = DTRDesglose("Base")
                        End If
                    Else
                        If DTRFacturas("IncluidoRecargoEquivalencia") = False Then
                            nuevo.Numerico2 = -DTRDesglose("BaseImponible")
                            nuevo.Numerico3 = -DTRDesglose("IVA")
                            nuevo.Numerico4 = -(DTRDesglose("Base") + DTRDesglose("IVA"))
                        Else
                            nuevo.Numerico3 = -DTRDesglose("ImporteBase")
                            nuevo.Numerico2 = -(DTRDesglose("Base") - DTRDesglose("IVA"))
                            nuevo.Numerico4 = -DTRDesglose("Base")
                        End If
                    End If

                    nuevo.Texto5 = IIf(IsDBNull(DTRFacturas("CifNif")), "", DTRFacturas("CifNif"))
                    nuevo.Numerico20 = DTRFacturas("codigocliente")
                    nuevo.Numerico21 = DTRFacturas("Total")
                    nuevo.Texto6 = IIf(IsDBNull(DTRFacturas("NombreCliente")), "", DTRFacturas("NombreCliente"))
                    nuevo.Texto20 = IIf(IsDBNull(DTRFacturas("TipoDescuentoEspecial")), "", DTRFacturas("TipoDescuentoEspecial"))
                    nuevo.Texto21 = IIf(IsDBNull(DTRFacturas("DescuentoEspecial")), "", DTRFacturas("DescuentoEspecial"))
                    nuevo.Texto22 = IIf(IsDBNull(DTRFacturas("tipoiva")), "", DTRFacturas("tipoiva"))
                    nuevo.Numerico22 = IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje"))
                    nuevo.Texto23 = CuentaCliente
                    nuevo.Texto26 = "Factura de compra"

                    If Not IsDBNull(DTRFacturas("TotalRetencion")) Then
                        If DTRFacturas("TotalRetencion") <> 0 Then
                            Dim registro1 As New DatosListados
                            registro1.Fecha3 = DTRFacturas("Fecha")
                            registro1.Texto11 = DTRFacturas("Numero")
                            registro1.Texto2 = DTRFacturas("Serie")
                            registro1.Texto4 = DTRFacturas("NumeroFacturaRectificativa")
                            registro1.Texto20 = "Cuenta de Retenciones"
                            registro1.Texto21 = "Retenciones a cuenta"
                            registro1.Texto22 = "300 % y comisiones"
                            registro1.Numerico2 = 0
                            Dim BaseImponible As Double = DTRDesglose("BaseImponible")
                            If DTRFacturas("IncluidoRecargoEquivalencia") = True Then
                                BaseImponible = BaseImponible - DTRDesglose("ImporteBase")
                            End If
                            registro1.Numerico3 = CalcularPorcentaje(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")), BaseImponible)
                            registro1.Numerico4 = CalcularPorcentaje(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")), BaseImponible)
                            registro1.Texto5 = DTRFacturas("CifNif")
                            registro1.Numerico20 = DTRFacturas("codigocliente")
                            registro1.Numerico22 = ConvertirNumero(IIf(IsDBNull(DTRDesglose("porcentaje")), 0, DTRDesglose("porcentaje")))
                            registro1.Texto10 = "Retención"
                            lista.Add(registro1)
                        End If
                    End If

                    ' As in the other passes, the retention entry built just above goes into the
                    ' list ahead of this one.
                    lista.Add(nuevo)
                Loop

                DTRDesglose.Close()
            Loop

            DTRFacturas.Close()
        End If

        ' Common fields are stamped after all passes so that every entry, retention entries
        ' included, carries them, and NumeroLineas holds its final total only at this point.
        For Each datos In lista
            datos.Texto35 = CifEmpresa
            datos.Texto34 = NombreEmpresa
            datos.Texto33 = DireccionEmpresa
            datos.Texto30 = TituloConceptos
            datos.Texto31 = TituloSubListado
            datos.Texto36 = desde.ToShortDateString
            datos.Texto37 = hasta.ToShortDateString
            datos.Texto25 = "Contabilidad"
            datos.Numerico17 = NumeroLineas
        Next

        ' Replaces any earlier result with the new list, which is empty when no document matched.
        listaResultado = lista
    End Sub

End Class
