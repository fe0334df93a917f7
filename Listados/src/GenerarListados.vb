' Builds a resumed accounting listing of sales documents dated between desde and hasta, producing
' one DatosListados row per document line whose BaseImponible is not zero. It first reads the
' header/line table pair chosen by tipoVenta, then always reads CabeceraServicios/LineasServicios.
' When tipoVenta is "facturas de servicio" it also reads CabeceraReparaciones/LineasReparaciones
' and CabeceraAlbaranes/LineasAlbaranes. For each header it runs a second query for that
' document's lines, so reads are nested header-then-lines. After every source is read, common
' heading, footer and unit-total fields are stamped on each row and the list is published through
' listaResultado.
Imports System.Data.SqlClient
Imports Utilidades
Imports ConexionBD
Imports Comprobaciones
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports ImpresionVentas
Imports CodigoBarras

Partial Public Class GenerarListado

    ''' <summary>
    ''' Reads class-level settings (tipoVenta, desde, hasta, IdEmpresa, CambiarNombreTablas,
    ''' TituloListado, TipoIVAFactura and the footer and description texts) and writes its output
    ''' only to listaResultado; returns nothing.
    ''' </summary>
    Public Sub CrearListadoContableFacturasResumido()

        Dim ListaDatos As New List(Of DatosListados)
        ' These three sums are declared but never accumulated here. Only SumaUnidades is filled,
        ' from the qty totals, and it ends up in every row.
        Dim SumaBaseImponible As Double = 0
        Dim SumaImpuestos As Double = 0
        Dim SumaTotal As Double = 0
        Dim SumaUnidades As Long = 0

        Dim TextoTablas1 As String
        Dim tablaCabecera As String = "CabeceraFacturas"
        Dim tablaLineas As String = "LineasFacturas"
        Dim Titulo As String = "LISTADO CONTABLE DE FACTURAS"
        ' TituloListado replaces the default title, but the Select Case below overwrites Titulo
        ' for the three known tipoVenta values. So a custom title survives only when tipoVenta
        ' matches none of them; the default tables stay in use in that case too.
        If TituloListado.Length > 0 Then Titulo = TituloListado
        Dim DReader1 As DataTableReader

        ' Picks the header and line tables for the first pass. "facturas de servicio" pairs its
        ' own header table with the ordinary LineasFacturas line table.
        Select Case tipoVenta
            Case "facturas"
                tablaCabecera = "CabeceraFacturas"
                tablaLineas = "LineasFacturas"
                Titulo = "FACTURACIÓN "

            Case "facturas de reparacion"
                tablaCabecera = "CabeceraFacturasReparaciones"
                tablaLineas = "LineasFacturasReparaciones"
                Titulo = "FACTURACIÓN DE REPARACIONES "

            Case "facturas de servicio"
                tablaCabecera = "CabeceraFacturasServicios"
                tablaLineas = "LineasFacturas"
                Titulo = "FACTURACIÓN DE SERVICIOS "

        End Select

        ' Both dates are formatted with FormatoFecha and quoted, so the text of that format must
        ' be one the database accepts for a Between comparison on Fecha.
        TextoTablas1 = "Select * from " & tablaCabecera & " Where " & tablaCabecera & ".Fecha Between '" & Format(desde, FormatoFecha) & "' AND '" & Format(hasta, FormatoFecha) & "'"
        ' With CambiarNombreTablas, every "Tabla." qualifier becomes "[Tabla].". For example
        ' "CabeceraFacturas.Fecha" turns into "[CabeceraFacturas].Fecha". Only qualified
        ' occurrences change; the bare name after "from" is left as it is.
        If CambiarNombreTablas Then TextoTablas1 = TextoTablas1.Replace(tablaCabecera & ".", "[" & tablaCabecera & "].")
        ' An IdEmpresa of -1 or lower means no company filter; any value of 0 or more restricts
        ' headers to that company.
        If IdEmpresa > -1 Then TextoTablas1 = TextoTablas1 & " AND " & tablaCabecera & ".idempresa=" & IdEmpresa
        ' The ordering is appended after the bracket replacement. It uses unqualified column
        ' names, so the replacement has nothing to change in it.
        TextoTablas1 &= " Order By Fecha, Numero"

        ' Each row of this reader drives one extra query for its lines. The number of queries
        ' therefore grows with the number of headers in the range.
        DReader1 = ConsultaBD_DataTableReader(TextoTablas1)
        While DReader1.Read
            ' The document type is worked out once per header and copied into Texto23 of every
            ' main row built from that header's lines.
            Dim Tipo As String = ObtenerTipoDocumento(tipoVenta, DReader1("Numero"))

            'Ahora las lineas
            Dim SelectLineas As String = "Select * from " & tablaLineas & " where NumeroFactura=" & DReader1("Numero")

            ' The header Numero is concatenated without quotes here, so the match on NumeroFactura
            ' is numeric. The repair and delivery-note passes further down quote it instead.
            Dim DReaderLineas As DataTableReader = ConsultaBD_DataTableReader(SelectLineas)
            While DReaderLineas.Read
                ' Lines with a zero base are skipped entirely. That includes the extra Niva row,
                ' so such a line contributes nothing to the listing.
                If DReaderLineas("BaseImponible") = 0 Then Continue While
                Dim ResultadoLista As New DatosListados
                ResultadoLista.Fecha3 = DReader1("Fecha")
                ResultadoLista.Texto11 = DReader1("Numero")
                ResultadoLista.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                ResultadoLista.Texto4 = DReader1("TipoIVA")

                ' Two ways of deriving the amounts. When Contabilizado is False, base =
                ' BaseImponible, VAT = ImporteIVA and total = Importe + ImporteIVA; for example
                ' Importe 100 and ImporteIVA 21 give a total of 121.
                If DReader1("Contabilizado") = False Then
                    ResultadoLista.Numerico2 = DReaderLineas("BaseImponible")
                    ResultadoLista.Numerico3 = DReaderLineas("ImporteIVA")
                    ResultadoLista.Numerico4 = DReaderLineas("Importe") + DReaderLineas("ImporteIVA")
                Else
                    ResultadoLista.Numerico3 = DReaderLineas("CuotaIVA")
                    ResultadoLista.Numerico2 = DReaderLineas("Importe") - DReaderLineas("ImporteIVA")
                    ResultadoLista.Numerico4 = DReaderLineas("Importe")
                End If

                ResultadoLista.Texto5 = IIf(IsDBNull(DReader1("Nombre")), "", DReader1("Nombre"))
                ResultadoLista.Numerico20 = DReader1("VariosConta")
                ResultadoLista.Numerico21 = DReader1("VariosConta3")
                ResultadoLista.Texto6 = IIf(IsDBNull(DReader1("VariosConta2")), "", DReader1("VariosConta2"))
                ResultadoLista.Texto20 = IIf(IsDBNull(DReader1("Serie")), "", DReader1("Serie"))
                ResultadoLista.Texto21 = IIf(IsDBNull(DReader1("FechaSII")), "", DReader1("FechaSII"))
                ResultadoLista.Texto22 = IIf(IsDBNull(DReader1("Proveedor")), "", DReader1("Proveedor"))
                ' Aux7 from the line goes into Numerico22 as it stands, with null becoming 0. The
                ' extra Niva row below instead stores NombreCuenta of the same value.
                ResultadoLista.Numerico22 = (IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7")))
                ResultadoLista.Texto23 = Tipo
                ResultadoLista.Texto26 = ""

                ' A header with a non-null, non-zero Niva produces one additional row per
                ' qualifying line. That row carries the fixed labels "IVA", "Niva" and "21%" and
                ' has a zero base.
                If IsDBNull(DReader1("Niva")) = False AndAlso DReader1("Niva") <> 0 Then
                    Dim ResultadoLista2 As New DatosListados
                    ResultadoLista2.Fecha3 = DReader1("Fecha")
                    ResultadoLista2.Texto11 = DReader1("Numero")
                    ResultadoLista2.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                    ResultadoLista2.Texto4 = DReader1("TipoIVA")
                    ResultadoLista2.Texto20 = "IVA"
                    ResultadoLista2.Texto21 = "Niva"
                    ResultadoLista2.Texto22 = "21%"
                    ResultadoLista2.Numerico2 = 0

                    ' The amount passed to CalculoImportes is the line base, reduced by CuotaIVA
                    ' when the header is Contabilizado. For example BaseImponible 100 and CuotaIVA
                    ' 21 give 79.
                    Dim ValorImportes As Double = DReaderLineas("BaseImponible")
                    If DReader1("Contabilizado") = True Then ValorImportes -= DReaderLineas("CuotaIVA")

                    ' Numerico3 and Numerico4 receive the same CalculoImportes result, computed
                    ' from Aux7 (null as 0) and ValorImportes.
                    ResultadoLista2.Numerico3 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                    ResultadoLista2.Numerico4 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                    ResultadoLista2.Texto5 = DReader1("Nombre")
                    ResultadoLista2.Numerico20 = DReader1("VariosConta")
                    ResultadoLista2.Numerico22 = NombreCuenta(CStr(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))))
                    ResultadoLista2.Texto10 = ""
                    ' The extra row is added before the main row, so in listaResultado it comes
                    ' directly ahead of the line it was derived from.
                    ListaDatos.Add(ResultadoLista2)

                End If
                ListaDatos.Add(ResultadoLista)
            End While
            ' Each lines reader is closed before the next header is read, so only one lines reader
            ' is open at a time.
            DReaderLineas.Close()

        End While
        DReader1.Close()

        ' Ahora las unidades
        TextoTablas1 = "select sum (" & tablaCabecera & ".qty) as cantidad from " & tablaCabecera & " where " & tablaCabecera & ".Fecha Between '" & Format(desde, FormatoFecha) & "' and '" & Format(hasta, FormatoFecha) & "'"

        ' The units query gets the same bracket and company rules as the header query. Its date
        ' range matches the one used for the rows, so the units cover the same headers.
        If CambiarNombreTablas Then TextoTablas1 = TextoTablas1.Replace(tablaCabecera & ".", "[" & tablaCabecera & "].")
        If IdEmpresa > -1 Then TextoTablas1 = TextoTablas1 & " AND " & tablaCabecera & ".idempresa=" & IdEmpresa

        DReader1 = ConsultaBD_DataTableReader(TextoTablas1)
        If DReader1.Read Then
            ' This first qty total is assigned outright, and a null sum (no matching headers)
            ' counts as 0. The servicios pass later adds to it.
            SumaUnidades = IIf(IsDBNull(DReader1("cantidad")), 0, DReader1("cantidad"))
        End If
        DReader1.Close()

        ' From here on, the servicios tables are read no matter what tipoVenta is. Their rows are
        ' appended after those of the first pass.
        tablaCabecera = "CabeceraServicios"
        tablaLineas = "LineasServicios"

        ' This header query has no Order By, so servicios rows follow whatever order the database
        ' returns.
        TextoTablas1 = "Select * from CabeceraServicios Where CabeceraServicios.Fecha Between '" & Format(desde, FormatoFecha) & "' AND '" & Format(hasta, FormatoFecha) & "'"
        If CambiarNombreTablas Then TextoTablas1 = TextoTablas1.Replace(tablaCabecera & ".", "[" & tablaCabecera & "].")
        If IdEmpresa > -1 Then TextoTablas1 = TextoTablas1 & " AND " & tablaCabecera & ".idempresa=" & IdEmpresa

        DReader1 = ConsultaBD_DataTableReader(TextoTablas1)
        While DReader1.Read
            Dim Tipo As String = ObtenerTipoDocumento(tipoVenta, DReader1("Numero"))

            'Ahora las lineas
            Dim SelectLineas As String = "Select * from LineasServicios where NumeroFactura=" & DReader1("Numero")

            Dim DReaderLineas As DataTableReader = ConsultaBD_DataTableReader(SelectLineas)
            While DReaderLineas.Read
                ' The per-line logic repeats the first pass. It differs only in the table read and
                ' in the Texto26 tag set below.
                If DReaderLineas("BaseImponible") = 0 Then Continue While
                Dim ResultadoLista As New DatosListados
                ResultadoLista.Fecha3 = DReader1("Fecha")
                ResultadoLista.Texto11 = DReader1("Numero")
                ResultadoLista.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                ResultadoLista.Texto4 = DReader1("TipoIVA")

                If DReader1("Contabilizado") = False Then
                    ResultadoLista.Numerico2 = DReaderLineas("BaseImponible")
                    ResultadoLista.Numerico3 = DReaderLineas("ImporteIVA")
                    ResultadoLista.Numerico4 = DReaderLineas("Importe") + DReaderLineas("ImporteIVA")
                Else
                    ResultadoLista.Numerico3 = DReaderLineas("CuotaIVA")
                    ResultadoLista.Numerico2 = DReaderLineas("Importe") - DReaderLineas("ImporteIVA")
                    ResultadoLista.Numerico4 = DReaderLineas("Importe")
                End If

                ResultadoLista.Texto5 = IIf(IsDBNull(DReader1("Nombre")), "", DReader1("Nombre"))
                ResultadoLista.Numerico20 = DReader1("VariosConta")
                ResultadoLista.Numerico21 = DReader1("VariosConta3")
                ResultadoLista.Texto6 = IIf(IsDBNull(DReader1("VariosConta2")), "", DReader1("VariosConta2"))
                ResultadoLista.Texto20 = IIf(IsDBNull(DReader1("Serie")), "", DReader1("Serie"))
                ResultadoLista.Texto21 = IIf(IsDBNull(DReader1("FechaSII")), "", DReader1("FechaSII"))
                ResultadoLista.Texto22 = IIf(IsDBNull(DReader1("Proveedor")), "", DReader1("Proveedor"))
                ResultadoLista.Numerico22 = (IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7")))
                ResultadoLista.Texto23 = Tipo
                ' The tag depends on the class-level TipoIVAFactura, not on any column of the
                ' current header. Every servicios row in one run therefore gets the same tag:
                ' "agrario" for "agrario 7" or "agrario simplificado" (case-insensitive),
                ' otherwise "IVA".
                If LCase(TipoIVAFactura) = "agrario 7" Or LCase(TipoIVAFactura) = "agrario simplificado" Then
                    ResultadoLista.Texto26 = "agrario"
                Else
                    ResultadoLista.Texto26 = "IVA"
                End If

                ' Same extra Niva row as in the first pass, built from the servicios header and
                ' line.
                If IsDBNull(DReader1("Niva")) = False AndAlso DReader1("Niva") <> 0 Then
                    Dim ResultadoLista2 As New DatosListados
                    ResultadoLista2.Fecha3 = DReader1("Fecha")
                    ResultadoLista2.Texto11 = DReader1("Numero")
                    ResultadoLista2.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                    ResultadoLista2.Texto4 = DReader1("TipoIVA")
                    ResultadoLista2.Texto20 = "IVA"
                    ResultadoLista2.Texto21 = "Niva"
                    ResultadoLista2.Texto22 = "21%"
                    ResultadoLista2.Numerico2 = 0

                    Dim ValorImportes As Double = DReaderLineas("BaseImponible")
                    If DReader1("Contabilizado") = True Then ValorImportes -= DReaderLineas("CuotaIVA")

                    ResultadoLista2.Numerico3 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                    ResultadoLista2.Numerico4 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                    ResultadoLista2.Texto5 = DReader1("Nombre")
                    ResultadoLista2.Numerico20 = DReader1("VariosConta")
                    ResultadoLista2.Numerico22 = NombreCuenta(CStr(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))))
                    ResultadoLista2.Texto10 = ""
                    ListaDatos.Add(ResultadoLista2)

                End If
                ' As before, the Niva row precedes its main row.
                ListaDatos.Add(ResultadoLista)
            End While
            DReaderLineas.Close()

        End While
        DReader1.Close()

        ' Ahora las unidades
        TextoTablas1 = "select sum (" & tablaCabecera & ".qty) as cantidad from " & tablaCabecera & " where " & tablaCabecera & ".Fecha Between '" & Format(desde, FormatoFecha) & "' and '" & Format(hasta, FormatoFecha) & "'"

        If CambiarNombreTablas Then TextoTablas1 = TextoTablas1.Replace(tablaCabecera & ".", "[" & tablaCabecera & "].")
        If IdEmpresa > -1 Then TextoTablas1 = TextoTablas1 & " AND " & tablaCabecera & ".idempresa=" & IdEmpresa

        DReader1 = ConsultaBD_DataTableReader(TextoTablas1)
        If DReader1.Read Then
            ' The servicios qty total is added to the invoice total. A null sum adds 0.
            SumaUnidades = SumaUnidades + IIf(IsDBNull(DReader1("cantidad")), 0, DReader1("cantidad"))
        End If
        DReader1.Close()

        ' The repair and delivery-note passes run only for service invoicing. Their qty is not
        ' added to SumaUnidades.
        If tipoVenta = "facturas de servicio" Then

            tablaCabecera = "CabeceraReparaciones"
            tablaLineas = "LineasReparaciones"

            ' Repair headers use the same date, bracket, company and ordering rules as the first
            ' pass.
            TextoTablas1 = "Select * from CabeceraReparaciones Where CabeceraReparaciones.Fecha Between '" & Format(desde, FormatoFecha) & "' AND '" & Format(hasta, FormatoFecha) & "'"
            If CambiarNombreTablas Then TextoTablas1 = TextoTablas1.Replace(tablaCabecera & ".", "[" & tablaCabecera & "].")
            If IdEmpresa > -1 Then TextoTablas1 = TextoTablas1 & " AND " & tablaCabecera & ".idempresa=" & IdEmpresa
            TextoTablas1 &= " Order By Fecha, Numero"

            DReader1 = ConsultaBD_DataTableReader(TextoTablas1)
            While DReader1.Read
                Dim Tipo As String = ObtenerTipoDocumento(tipoVenta, DReader1("Numero"))

                'Ahora las lineas
                Dim SelectLineas As String = "Select * from LineasReparaciones where NumeroFactura='" & DReader1("Numero") & "'"

                ' Here Numero is wrapped in quotes when matched against NumeroFactura in
                ' LineasReparaciones.
                Dim DReaderLineas As DataTableReader = ConsultaBD_DataTableReader(SelectLineas)
                While DReaderLineas.Read
                    If DReaderLineas("BaseImponible") = 0 Then Continue While
                    Dim ResultadoLista As New DatosListados
                    ' A null DatosTransacion defaults to "Factura At: ", which selects the
                    ' positive branch below. Any other value selects the negated branch.
                    Dim TextoProducto As String = IIf(IsDBNull(DReader1("DatosTransacion")), "Factura At: ", DReader1("DatosTransacion"))
                    ResultadoLista.Fecha3 = DReader1("Fecha")
                    ' The main row's number joins the header Numero and Referencia. For example
                    ' Numero 15 and Referencia R3 give "15 A- R3". The extra Niva row keeps only
                    ' Numero.
                    ResultadoLista.Texto11 = DReader1("Numero") & " A- " & DReader1("Referencia")
                    ResultadoLista.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                    ResultadoLista.Texto4 = DReader1("TipoIVA")

                    ' When DatosTransacion is null or exactly "Factura At: ", the amounts follow
                    ' the same two derivations as the invoice passes.
                    If TextoProducto = "Factura At: " Then
                        If DReader1("Contabilizado") = False Then
                            ResultadoLista.Numerico2 = DReaderLineas("BaseImponible")
                            ResultadoLista.Numerico3 = DReaderLineas("ImporteIVA")
                            ResultadoLista.Numerico4 = DReaderLineas("Importe") + DReaderLineas("ImporteIVA")
                        Else
                            ResultadoLista.Numerico3 = DReaderLineas("CuotaIVA")
                            ResultadoLista.Numerico2 = DReaderLineas("Importe") - DReaderLineas("ImporteIVA")
                            ResultadoLista.Numerico4 = DReaderLineas("Importe")
                        End If
                    Else
                        ' For any other DatosTransacion, the same amounts are computed and then
                        ' negated. For example a non-booked line with base 100 and ImporteIVA 21
                        ' gives -100, -21 and -121.
                        If DReader1("Contabilizado") = False Then
                            ResultadoLista.Numerico2 = -DReaderLineas("BaseImponible")
                            ResultadoLista.Numerico3 = -DReaderLineas("ImporteIVA")
                            ResultadoLista.Numerico4 = -(DReaderLineas("Importe") + DReaderLineas("ImporteIVA"))
                        Else
                            ResultadoLista.Numerico3 = -DReaderLineas("CuotaIVA")
                            ResultadoLista.Numerico2 = -(DReaderLineas("Importe") - DReaderLineas("ImporteIVA"))
                            ResultadoLista.Numerico4 = -DReaderLineas("Importe")
                        End If
                    End If

                    ResultadoLista.Texto5 = IIf(IsDBNull(DReader1("Nombre")), "", DReader1("Nombre"))
                    ResultadoLista.Numerico20 = DReader1("VariosConta")
                    ResultadoLista.Numerico21 = DReader1("VariosConta3")
                    ResultadoLista.Texto6 = IIf(IsDBNull(DReader1("VariosConta2")), "", DReader1("VariosConta2"))
                    ResultadoLista.Texto20 = IIf(IsDBNull(DReader1("Serie")), "", DReader1("Serie"))
                    ResultadoLista.Texto21 = IIf(IsDBNull(DReader1("FechaSII")), "", DReader1("FechaSII"))
                    ResultadoLista.Texto22 = IIf(IsDBNull(DReader1("Proveedor")), "", DReader1("Proveedor"))
                    ResultadoLista.Numerico22 = (IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7")))
                    ResultadoLista.Texto23 = Tipo
                    ' Repair rows are tagged "rep" in Texto26, which tells them apart from
                    ' invoice, servicios and delivery-note rows in the same list.
                    ResultadoLista.Texto26 = "rep"

                    ' The extra Niva row is never negated, even when the main row above was
                    ' negated through DatosTransacion.
                    If IsDBNull(DReader1("Niva")) = False AndAlso DReader1("Niva") <> 0 Then
                        Dim ResultadoLista2 As New DatosListados
                        ResultadoLista2.Fecha3 = DReader1("Fecha")
                        ResultadoLista2.Texto11 = DReader1("Numero")
                        ResultadoLista2.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                        ResultadoLista2.Texto4 = DReader1("TipoIVA")
                        ResultadoLista2.Texto20 = "IVA"
                        ResultadoLista2.Texto21 = "Niva"
                        ResultadoLista2.Texto22 = "21%"
                        ResultadoLista2.Numerico2 = 0

                        Dim ValorImportes As Double = DReaderLineas("BaseImponible")
                        If DReader1("Contabilizado") = True Then ValorImportes -= DReaderLineas("CuotaIVA")

                        ResultadoLista2.Numerico3 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                        ResultadoLista2.Numerico4 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                        ResultadoLista2.Texto5 = IIf(IsDBNull(DReader1("Nombre")), "", DReader1("Nombre"))
                        ResultadoLista2.Numerico20 = DReader1("VariosConta")
                        ResultadoLista2.Numerico22 = NombreCuenta(CStr(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))))
                        ResultadoLista2.Texto10 = ""
                        ListaDatos.Add(ResultadoLista2)
                    End If
                    ListaDatos.Add(ResultadoLista)
                End While
                DReaderLineas.Close()

            End While
            DReader1.Close()

            ' tablaCabecera is switched so the bracket and company rules target CabeceraAlbaranes.
            ' The lines query below names LineasAlbaranes directly and does not use tablaLineas.
            tablaCabecera = "CabeceraAlbaranes"
            tablaLineas = "LineasReparaciones"

            TextoTablas1 = "Select * from CabeceraAlbaranes Where CabeceraAlbaranes.Fecha Between '" & Format(desde, FormatoFecha) & "' AND '" & Format(hasta, FormatoFecha) & "'"
            If CambiarNombreTablas Then TextoTablas1 = TextoTablas1.Replace(tablaCabecera & ".", "[" & tablaCabecera & "].")
            If IdEmpresa > -1 Then TextoTablas1 = TextoTablas1 & " AND " & tablaCabecera & ".idempresa=" & IdEmpresa
            TextoTablas1 &= " Order By Fecha, Numero"

            DReader1 = ConsultaBD_DataTableReader(TextoTablas1)
            While DReader1.Read
                Dim Tipo As String = ObtenerTipoDocumento(tipoVenta, DReader1("Numero"))

                'Ahora las lineas
                Dim SelectLineas As String = "Select * from LineasAlbaranes where NumeroAlbaran='" & DReader1("Numero") & "'"

                ' Delivery-note lines are matched on NumeroAlbaran with a quoted header Numero.
                Dim DReaderLineas As DataTableReader = ConsultaBD_DataTableReader(SelectLineas)
                While DReaderLineas.Read
                    ' Zero-base delivery-note lines are skipped, extra Niva row included, just as
                    ' in the other passes.
                    If DReaderLineas("BaseImponible") = 0 Then Continue While
                    Dim ResultadoLista As New DatosListados
                    ' The sign rule is the same as in the repair pass: a null or exactly "Factura
                    ' At: " DatosTransacion keeps the amounts positive, and anything else negates
                    ' them.
                    Dim TextoProducto As String = IIf(IsDBNull(DReader1("DatosTransacion")), "Factura At: ", DReader1("DatosTransacion"))
                    ResultadoLista.Fecha3 = DReader1("Fecha")
                    ResultadoLista.Texto11 = DReader1("Numero") & " A- " & DReader1("Referencia")
                    ResultadoLista.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                    ResultadoLista.Texto4 = DReader1("TipoIVA")

                    If TextoProducto = "Factura At: " Then
                        If DReader1("Contabilizado") = False Then
                            ResultadoLista.Numerico2 = DReaderLineas("BaseImponible")
                            ResultadoLista.Numerico3 = DReaderLineas("ImporteIVA")
                            ResultadoLista.Numerico4 = DReaderLineas("Importe") + DReaderLineas("ImporteIVA")
                        Else
                            ResultadoLista.Numerico3 = DReaderLineas("CuotaIVA")
                            ResultadoLista.Numerico2 = DReaderLineas("Importe") - DReaderLineas("ImporteIVA")
                            ResultadoLista.Numerico4 = DReaderLineas("Importe")
                        End If
                    Else
                        If DReader1("Contabilizado") = False Then
                            ResultadoLista.Numerico2 = -DReaderLineas("BaseImponible")
                            ResultadoLista.Numerico3 = -DReaderLineas("ImporteIVA")
                            ResultadoLista.Numerico4 = -(DReaderLineas("Importe") + DReaderLineas("ImporteIVA"))
                        Else
                            ResultadoLista.Numerico3 = -DReaderLineas("CuotaIVA")
                            ResultadoLista.Numerico2 = -(DReaderLineas("Importe") - DReaderLineas("ImporteIVA"))
                            ResultadoLista.Numerico4 = -DReaderLineas("Importe")
                        End If
                    End If

                    ResultadoLista.Texto5 = IIf(IsDBNull(DReader1("Nombre")), "", DReader1("Nombre"))
                    ResultadoLista.Numerico20 = DReader1("VariosConta")
                    ResultadoLista.Numerico21 = DReader1("VariosConta3")
                    ResultadoLista.Texto6 = IIf(IsDBNull(DReader1("VariosConta2")), "", DReader1("VariosConta2"))
                    ResultadoLista.Texto20 = IIf(IsDBNull(DReader1("Serie")), "", DReader1("Serie"))
                    ResultadoLista.Texto21 = IIf(IsDBNull(DReader1("FechaSII")), "", DReader1("FechaSII"))
                    ResultadoLista.Texto22 = IIf(IsDBNull(DReader1("Proveedor")), "", DReader1("Proveedor"))
                    ResultadoLista.Numerico22 = (IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7")))
                    ResultadoLista.Texto23 = Tipo
                    ' Delivery-note rows are tagged "alba" in Texto26.
                    ResultadoLista.Texto26 = "alba"

                    ' Same extra Niva row, with positive amounts only, built from the
                    ' delivery-note header and line.
                    If IsDBNull(DReader1("Niva")) = False AndAlso DReader1("Niva") <> 0 Then
                        Dim ResultadoLista2 As New DatosListados
                        ResultadoLista2.Fecha3 = DReader1("Fecha")
                        ResultadoLista2.Texto11 = DReader1("Numero")
                        ResultadoLista2.Texto2 = IIf(IsDBNull(DReader1("CIF")), "", DReader1("CIF"))
                        ResultadoLista2.Texto4 = DReader1("TipoIVA")
                        ResultadoLista2.Texto20 = "IVA"
                        ResultadoLista2.Texto21 = "Niva"
                        ResultadoLista2.Texto22 = "21%"
                        ResultadoLista2.Numerico2 = 0

                        Dim ValorImportes As Double = DReaderLineas("BaseImponible")
                        If DReader1("Contabilizado") = True Then ValorImportes -= DReaderLineas("CuotaIVA")

                        ResultadoLista2.Numerico3 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                        ResultadoLista2.Numerico4 = CalculoImportes(CDbl(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))), ValorImportes)
                        ResultadoLista2.Texto5 = IIf(IsDBNull(DReader1("Nombre")), "", DReader1("Nombre"))
                        ResultadoLista2.Numerico20 = DReader1("VariosConta")
                        ResultadoLista2.Numerico22 = NombreCuenta(CStr(IIf(IsDBNull(DReaderLineas("Aux7")), 0, DReaderLineas("Aux7"))))
                        ResultadoLista2.Texto10 = ""
                        ListaDatos.Add(ResultadoLista2)
                    End If
                    ListaDatos.Add(ResultadoLista)
                End While
                DReaderLineas.Close()

            End While
            ' Closing here ends the last pass. Every reader opened in this method has been closed
            ' before the list is finalised.
            DReader1.Close()

        End If

        ' Fields shared by the whole listing are copied onto every row, because DatosListados
        ' holds one flat record per row with no separate header.
        For Each lin In ListaDatos
            lin.Texto35 = nombreempresa
            lin.Texto34 = Pie1Mensaje
            lin.Texto33 = Pie2Mensaje
            lin.Texto30 = Titulo
            lin.Texto31 = DescripcioLargaListado
            ' Both dates are shown with the short date format of the current culture, not with
            ' FormatoFecha.
            lin.Texto36 = desde.ToShortDateString
            lin.Texto37 = hasta.ToShortDateString
            ' Every row gets the same constant "Ir" in Texto25, whichever pass produced it.
            lin.Texto25 = "Ir"
            ' Every row carries the same combined unit total: invoice qty plus servicios qty.
            lin.Numerico17 = SumaUnidades
        Next
        ' The list is published only after every pass has finished, so a failure part-way through
        ' leaves listaResultado holding its previous value.
        listaResultado = ListaDatos
    End Sub

End Class
