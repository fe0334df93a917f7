' Builds the rows and the IVA sub-report for a work-order printout of one sale (budget or
' invoice), held in listaResultado and listaSubInforme. Lines are read grouped from a detail view,
' then header values from the budget or invoice header row are copied onto every line row, so the
' report can read totals and customer or vehicle data from any row. When IVA is not traced, a
' per-rate IVA breakdown is loaded. For invoices, unpaid due dates become running-total entries in
' listaObservaciones. Translated labels are written last and overwrite several fields filled
' earlier.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode.Codec
Imports System.IO
Imports System.Net.Mail
Imports System.Web.UI.HtmlControls
Imports Newtonsoft.Json
Imports FacturacionElectronicaPV.Api
Imports System.Net.Http
Imports System.Runtime.InteropServices

Partial Public Class GenerarListado

    Public Sub CrearListadoOrdenTrabajo()
        ' The flag stays set until after aplicarHeaderFooter runs near the end, so that call sees
        ' it as True.
        esOrdenTrabajo = True
        Dim Observacion As String = ""
        Dim hayPromociones As Boolean = False
        Dim listado As New List(Of DatosListados)
        Dim valorPrendaExenta As Double = 0
        Dim PrendasExentasGravadas As Double = 0
        Dim PrendasExentas As Double = 0
        Dim IVA As Double = 0
        Dim fecha As DateTime = DateTime.Now
        Dim horaFactura As String = ""
        Dim textoPersonalizado As String = ""
        Dim cliente As String = MdlMultilang.traducirTexto(conn2, "Cliente")
        Dim campo As String = MdlMultilang.traducirTexto(conn2, "Campo")
        ' The grouping column names come from translated texts, so the SELECT and GROUP BY below
        ' use whatever names the translations return: "Cliente"/"Campo" for budgets,
        ' "Prenda"/"Articulo" for invoices.
        If esPresupuesto = False Then
            cliente = MdlMultilang.traducirTexto(conn2, "Prenda")
            campo = MdlMultilang.traducirTexto(conn2, "Articulo")
        End If
        Dim campoCaracteristicas As String = MdlMultilang.traducirTexto(conn2, "Caracteristicas")
        ' The format name is compared case-insensitively, so "draleniatotaldescuento" also selects
        ' the discount column.
        If UCase(Me.formatoImpresion) = UCase("DraleniaTotalDescuento") Then
            campoCaracteristicas = MdlMultilang.traducirTexto(conn2, "Descuento")
        End If
        ' This result decides three things below: whether line amounts include IVA, whether the
        ' P.EXENTOS label is shown, and whether the IVA breakdown sub-report is loaded.
        Me.trazaIVA = FiltrarNumeroEntidad(cliente, Me.NumeroVentaImprimir)
        Dim sql = "" &
                    "SELECT " & campo & ", " &
                    "" & campoCaracteristicas & ", " &
                    "seccion, " &
                    "obs, " &
                    "SUM(entregadas) as entregadas, " &
                    "SUM(cantidad) as cantidad, " &
                    "avg(precio) as precio, " &
                    "SUM(precio_total) as precio_total, " &
                    "SUM(descuento) as descuento, " &
                    "SUM(base_imponible) as base_imponible,SUM(total_iva) as total_iva"
        ' These columns exist only in the invoice view. traza_iva is grouped for both kinds but
        ' selected only here.
        If esPresupuesto = False Then sql &= ", SUM(cantidad_factura) as cantidad_factura, traza_iva, MAX(prenda_argumento1) as prenda_argumento1, MAX(prenda_argumento2) as prenda_argumento2, MAX(prenda_argumento3) as prenda_argumento3, MAX(prenda_argumento4) as prenda_argumento4"
        sql &= " From "
        If esPresupuesto = True Then
            sql &= "v_lineas_presupuesto_detalle"
        Else
            sql &= "v_lineas_factura_detalle"
        End If

        sql &= " Where factura = " & Me.NumeroVentaImprimir
        ' A CodigoDocumento of zero or below leaves the query covering every document of the sale.
        If Me.CodigoDocumento > 0 Then sql &= " And documento = " & Me.CodigoDocumento
        sql &= " GROUP BY " &
                           "" & campo & ", " &
                           "" & campoCaracteristicas & ", " &
                           "seccion, " &
                           "obs,traza_iva"
        Dim DtReader = conn2.ConsultaBD_DataTableReader(sql)
        While DtReader.Read()
            Dim d As New DatosListados
            d.Numerico1 = Me.NumeroVentaImprimir
            ' Ordinals 0 and 1 are the two translated grouping columns, in the order they were
            ' selected.
            d.Texto18 = DtReader(0)
            d.Texto19 = DtReader(1)
            d.Texto40 = obtenerNombreSeccion(DtReader("seccion"), DtReader("obs"))
            If Not hayPromociones Then
                ' Once one characteristic contains "(PROMOCION)" the flag stays True and later
                ' rows are not checked.
                If DtReader(1).ToString.Contains("(PROMOCION)") Then
                    hayPromociones = True
                End If
            End If
            d.Numerico2 = DtReader("entregadas")
            d.Numerico3 = DtReader("precio")
            d.Numerico4 = DtReader("precio_total")
            d.Numerico5 = DtReader("descuento")
            d.Numerico6 = DtReader("base_imponible")

            ' Without IVA tracing the printed amount includes tax. With base 100 and IVA 21,
            ' Numerico6 becomes 121.
            If Me.trazaIVA = False Then d.Numerico6 = DtReader("base_imponible") + DtReader("total_iva")


            d.Texto30 = ""
            ' Arguments are joined with dashes after an opening parenthesis. With A, B, C and D
            ' set the text is "(A-B-C-D". If only the third is set it is "-C". Budgets keep an
            ' empty string.
            If Not esPresupuesto Then
                If Not IsDBNull(DtReader("prenda_argumento1")) Then
                    d.Texto30 = "(" & DtReader("prenda_argumento1")
                    If Not IsDBNull(DtReader("prenda_argumento2")) Then
                        d.Texto30 = d.Texto30 & "-" & DtReader("prenda_argumento2")
                    End If
                End If


                If Not IsDBNull(DtReader("prenda_argumento3")) Then
                    d.Texto30 = d.Texto30 & "-" & DtReader("prenda_argumento3")
                    If Not IsDBNull(DtReader("prenda_argumento4")) Then
                        d.Texto30 = d.Texto30 & "-" & DtReader("prenda_argumento4")
                    End If
                End If
            End If


            ' The totals always use the raw base and IVA from each grouped row, whatever trazaIVA
            ' is.
            PrendasExentasGravadas += DtReader("base_imponible")
            PrendasExentas += DtReader("base_imponible") + DtReader("total_iva")
            IVA += DtReader("total_iva")

            listado.Add(d)
        End While
        DtReader.Close()

        ' Explicit aliases come first. cabecera.* also supplies descuento, num_personas,
        ' matricula, recoger, hora, minuto and fecha, which are read by name below.
        sql = "" &
    "SELECT " &
    "cabecera.fecha as fecha2, " &
    "cabecera.exento as exento, " &
    "cabecera.base_imponible as base_imponible, " &
    "cabecera.total_iva as total_iva, " &
    "cabecera.importe_total as importe_total, " &
    "cabecera.* " &
    "FROM " & Me.esPresupuesto.Presupuesto_Factura("t_presupuestos_cabecera", "t_facturas_cabecera") &
    " as cabecera " &
    "WHERE cabecera.codigo = " + Me.NumeroVentaImprimir.ToString()

        DtReader = conn2.ConsultaBD_DataTableReader(sql)
        ' If the header row is missing, no line row gets header data and the totals stay
        ' undiscounted.
        If DtReader.Read() Then
            If Not IsDBNull(DtReader("descuento")) Then
                ' The general discount reduces only the taxable total. IVA is added back
                ' unchanged. With 100, 10% and IVA 21, the results are 90 and 111.
                If DtReader("descuento") <> 0 Then
                    PrendasExentasGravadas = Math.Round(PrendasExentasGravadas - (PrendasExentasGravadas * (DtReader("descuento") / 100)), 2)
                    PrendasExentas = (PrendasExentasGravadas + IVA)
                End If
            End If


            ' Every line row gets the same header values, translated labels and totals.
            For Each d As DatosListados In listado
                d.Texto31 = IIf(trazaIVA = True, "", MdlMultilang.traducirTexto(conn2, "P.EXENTOS"))
                d.Numerico30 = Me.numDecimal8
                d.Numerico7 = PrendasExentasGravadas
                d.Numerico8 = PrendasExentas
                d.Numerico9 = IVA
                d.Numerico10 = IIf(IsDBNull(DtReader("descuento")), 0, DtReader("descuento")) '% de descuento general
                d.Numerico11 = DtReader("exento")

                d.Texto21 = TipoDesc

                d.Numerico20 = Descuento
                d.Fecha1 = DtReader("fecha2")
                d.Texto20 = Vendedor
                ' With no persons recorded, only Texto8 carries text. Texto45 is not reset here,
                ' but the final label loop overwrites it anyway.
                If DtReader("num_personas") > 0 Then
                    d.Texto8 = IIf(IsDBNull(DtReader("num_adulto")), "", DtReader("num_adulto"))
                    d.Texto9 = IIf(IsDBNull(DtReader("num_junior")), "", DtReader("num_junior"))
                    d.Texto10 = IIf(IsDBNull(DtReader("num_infantil")), "", DtReader("num_infantil"))
                    d.Texto11 = IIf(IsDBNull(DtReader("num_familiar")), "", DtReader("num_familiar"))
                    d.Texto12 = IIf(IsDBNull(DtReader("num_deportivo")), "", DtReader("num_deportivo"))
                    d.Texto13 = IIf(IsDBNull(DtReader("num_imagen")), "", DtReader("num_imagen"))
                    d.Texto14 = IIf(IsDBNull(DtReader("num_bebe")), "", DtReader("num_bebe"))
                    d.Texto15 = IIf(IsDBNull(DtReader("anadida1")), "", DtReader("anadida1"))
                    d.Texto45 = IIf(IsDBNull(DtReader("anadida2")), "", DtReader("anadida2"))

                Else
                    d.Texto8 = "NO Adulto"
                    d.Texto9 = ""
                    d.Texto10 = ""
                    d.Texto11 = ""
                    d.Texto12 = ""
                    d.Texto13 = ""
                    d.Texto14 = ""
                    d.Texto15 = ""

                End If

                ' CargarDatosVehiculo is called before the usuario_ fields are read. The startup
                ' logo path replaces an empty logo, model or mail value.
                If Not IsDBNull(DtReader("matricula")) Then
                    If DtReader("matricula") > 0 Then
                        CargarDatosVehiculo(DtReader("matricula"))

                        Dim rutaGenerica As String = Application.StartupPath & "\IMAGENES\Logo.bmp"
                        d.Texto2 = IIf(Me.logo_trazar.Length = 0, rutaGenerica, Me.logo_trazar)
                        d.Texto7 = IIf(Me.usuario_marca.Length = 0, "", Me.usuario_marca)
                        d.Texto3 = IIf(Me.usuario_modelo.Length = 0, rutaGenerica, Me.usuario_modelo)
                        d.Texto4 = IIf(Me.usuario_correo.Length = 0, rutaGenerica, Me.usuario_correo)
                        d.Texto25 = IIf(Me.usuario_dni.Length = 0, "", Me.usuario_dni)
                        d.Texto5 = IIf(Me.usuario_direccion.Length = 0, "", Me.usuario_direccion)
                        d.Texto27 = IIf(Me.usuario_poblacion.Length = 0, "", Me.usuario_poblacion)
                        If Me.usuario_provincia.Length > 0 Then
                            ' Texto35 is set only when a file named after the province exists in
                            ' the default-logo folder. Otherwise it keeps its previous value.
                            If IO.File.Exists(Application.StartupPath & "\IMAGENES\LogoDefecto\" & Me.usuario_provincia) Then
                                rutaGenerica = Application.StartupPath & "\IMAGENES\LogoDefecto\" & Me.usuario_provincia
                                d.Texto35 = rutaGenerica
                            End If
                        End If
                    End If
                End If
                d.Texto16 = _ProvinciaSL
                d.Texto1 = IIf(Me.usuario_codigopostal.Length = 0, Me.CodigoPostal, Me.usuario_codigopostal)
                ' The values set here for Texto20, Texto21, Texto22, Texto32, Texto33, Texto34 and
                ' Texto36 are replaced by translated labels in the final loop.
                d.Texto32 = IIf(Me.usuario_vendedor.Length = 0, MdlMultilang.traducirTexto(conn2, "Cliente"), Me.usuario_vendedor)
                ' Missing second and third persons are skipped. With only Persona2 = X the text
                ' reads "Persona 1 -X".
                d.Texto33 = IIf(Me.Usuario_Persona1.Length = 0, "Persona 1", Me.Usuario_Persona1) & IIf(Me.Usuario_Persona2.Length = 0, "", " -" & Me.Usuario_Persona2) & IIf(Me.Usuario_Persona3.Length = 0, "", " -" & Me.Usuario_Persona3)
                d.Texto34 = _UrlSL_PROV
                d.Texto36 = usuario_cif
                ' The barcode prefix is the header year when historicoNumeroCodigoBarra is set,
                ' otherwise empty. Invoices then append coletillaCodigoBarra.
                d.Texto17 = IIf(historicoNumeroCodigoBarra, Year(DtReader("fecha")) & "" & "", "")
                If Not esPresupuesto Then
                    d.Texto17 = d.Texto17 + coletillaCodigoBarra
                    If d.Texto17.Length > 0 Then
                        d.Texto17 = d.Texto17 + ""
                        ' Str gives positive numbers a leading space. For sale 123, Str gives "
                        ' 123" (length 4), so the loop runs 0 to 4 and appends five zeros. Zeros
                        ' are added only when the prefix is not empty.
                        For i As Integer = 0 To 8 - Str(Me.NumeroVentaImprimir).Length
                            d.Texto17 = d.Texto17 + "0"
                        Next
                    End If

                End If

                d.Texto22 = Header

                If Not IsDBNull(DtReader("recoger")) Then
                    ' A value of -1 is how a True boolean compares as a number, so recoger set to
                    ' true matches here.
                    If DtReader("recoger") = -1 Then horaFactura = "Pedido recogido"
                End If

                If Not esPresupuesto Then

                    ' With hora 10 and minuto 30 this becomes "Hora: 10-30 " followed by the
                    ' header date.
                    d.Texto26 = "Hora: " & IIf(IsDBNull(DtReader("hora")), "", DtReader("hora"))
                    d.Texto26 = d.Texto26 & IIf(IsDBNull(DtReader("minuto")), "", "" & "-" & DtReader("minuto"))
                    d.Texto26 = d.Texto26 & " " & "" & IIf(IsDBNull(DtReader("fecha")), DtReader("fecha"), DtReader("fecha"))


                End If

            Next
        End If
        DtReader.Close()

        Dim listadoSubInforme As New List(Of DatosListados)
        ' The sub-report stays empty when IVA is traced, because line amounts then exclude tax and
        ' no breakdown is needed.
        If Me.trazaIVA = False Then
            sql = "" & _
                   "SELECT * FROM " & Me.esPresupuesto.Presupuesto_Factura("t_lineas_presupuesto_iva", "t_lineas_factura_iva") & " " & _
                   "WHERE codigo_presupuesto = " & Me.NumeroVentaImprimir & ""
            ' As in the line query, only a CodigoDocumento above zero filters here.
            If Me.CodigoDocumento > 0 Then sql = sql & " And documento = " & Me.CodigoDocumento

            DtReader = conn2.ConsultaBD_DataTableReader(sql)

            While DtReader.Read
                Dim d2 As New DatosListados
                ' Each IVA row of the sale becomes one sub-report row: base, rate, tax amount and
                ' IVA code.
                d2.Numerico1 = DtReader("base_imponible")
                d2.Numerico2 = DtReader("porcentaje")
                d2.Numerico3 = DtReader("cuota")
                d2.Numerico4 = DtReader("codigo_iva")
                d2.Texto34 = _UrlSL_PROV
                d2.Numerico30 = Me.numDecimal8
                listadoSubInforme.Add(d2)
            End While
            DtReader.Close()
        End If
        ' Header and footer data are applied while esOrdenTrabajo is still True. The flag is
        ' cleared only afterwards.
        aplicarHeaderFooter()
        esOrdenTrabajo = False
        'PERSONALIZADO**********************************************************************************************************
        Dim repetirPago As Boolean = False
        If esPresupuesto = False Then
            ' With no lines for an invoice, the running total starts from zero.
            ' The running total starts from the header's exento value copied into Numerico11.
            Dim totalFinal As Double = If(listado.Count > 0, listado(0).Numerico11, 0)

            Dim hayDevolucionFinanciera As Boolean = False
            ' Only the first due-date row is examined. Unpaid means a payment deduction is listed,
            ' paid sets repetirPago.
            sql = "SELECT * FROM t_facturas_vencimientos WHERE codigo_factura = " & Me.NumeroVentaImprimir
            DtReader = conn2.ConsultaBD_DataTableReader(sql)
            If DtReader.Read() Then
                If DtReader("vencimiento_pagado") = 0 Then
                    hayDevolucionFinanciera = True
                Else
                    repetirPago = True
                End If
            End If
            If hayDevolucionFinanciera Then
                Dim descontarAbono As Boolean = True
                Dim sentenciaDF As String
                ' This exact, case-sensitive format name is the only one that lists entries marked
                ' descontar_abono. Every other format lists the unmarked ones.
                If Not Me.formatoImpresion = "TintoratoriaA" Then
                    descontarAbono = False
                End If

                ' The Boolean is concatenated into the SQL as its text form, True or False.
                sentenciaDF = "SELECT * FROM t_facturas_vencimientos WHERE codigo_factura = " & Me.NumeroVentaImprimir & " and descontar_abono = " & descontarAbono & " order by f_vto"
                Dim tablaS As DataTable = conn2.ConsultaBD_DataTable(sentenciaDF)
                If tablaS.Rows.Count > 0 Then
                    repetirPago = True
                    For Each dr As DataRow In tablaS.Rows
                        ' Each due date in date order is subtracted from the running total. From
                        ' 50 with amounts 20 and 10, the entries read "… 20 € TOTAL: 30" and "… 10
                        ' € TOTAL: 20".
                        totalFinal = Math.Round(totalFinal - dr("importe"), Me.numDecimal8, MidpointRounding.AwayFromZero)
                        Dim dl As DatosListados
                        dl = New DatosListados
                        dl.Texto1 = dr("f_vto") & " " & dr("importe") & " € TOTAL: " & totalFinal
                        listaObservaciones.Add(dl)
                    Next
                End If
                ' When payments are shown, the province text copied from _ProvinciaSL is blanked
                ' on every row.
                If MuestraPagos Then
                    For Each d As DatosListados In listado
                        d.Texto16 = ""
                    Next

                End If
            End If

        End If
        ' The labels are written last, so they replace any value the earlier loops stored in these
        ' same fields.
        For Each dl As DatosListados In listado


            dl.Texto20 = traducirTexto(conn2, "Texto1")
            dl.Texto21 = traducirTexto(conn2, "TextoIVA")
            dl.Texto22 = traducirTexto(conn2, "TextoEXENTO")
            dl.Texto23 = traducirTexto(conn2, "dtoGnralIDC")
            dl.Texto24 = traducirTexto(conn2, "importeTotalIDC")
            dl.Texto28 = traducirTexto(conn2, "TITulo1")
            dl.Texto29 = traducirTexto(conn2, "ConOmbreRedIDC")
            dl.Texto44 = traducirTexto(conn2, "VendedorIDC")
            dl.Texto32 = traducirTexto(conn2, "SRezonSocialIDC")
            dl.Texto33 = traducirTexto(conn2, "InscritaIDC")
            dl.Texto34 = traducirTexto(conn2, "ofcnpalIDC")
            dl.Texto45 = traducirTexto(conn2, "correosEmpresaIDC")
            dl.Texto36 = traducirTexto(conn2, "CifIDC")
            dl.Texto37 = traducirTexto(conn2, "OrdenTrabajo")
            dl.Texto38 = traducirTexto(conn2, "EntragaIDC")
            dl.Texto39 = traducirTexto(conn2, "EntregadoIDC")
            dl.Texto41 = traducirTexto(conn2, "TextoFirmaClienteIDC")
            dl.Texto42 = traducirTexto(conn2, "TextoGraciasIDC")
            dl.Texto43 = traducirTexto(conn2, "textoF4IDC")

        Next

        ' Both lists are published only after all fields are filled. A sale with no lines yields
        ' an empty result list.
        Me.listaResultado = listado
        Me.listaSubInforme = listadoSubInforme
    End Sub
End Class
