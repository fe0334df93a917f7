' Loads one sale, either a quote or a ticket depending on esPresupuesto, and turns it into two
' in-memory lists of DatosListados for report printing. The sale lines are read first, and their
' amounts are summed into running totals. The header row is read next, with client, company and
' optional bank data, and those values are copied onto every line record. A second pass over the
' lines then builds the payment sub-report. Finally, translated captions are stamped on each
' record, and the lists are published through listaResultado and listaSubInforme.
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature.Parameters
Imports FirmaXadesNet.Utils
Imports ThoughtWorks.QRCode.Codec
Imports Newtonsoft.Json
Imports ComprobacionQR
Imports System.ServiceModel

Partial Public Class GenerarListadoVF
    Public Sub CrearListadoNotaEntrega()
        Dim NombreCliente As String = NombreClientePorDefectoSegunPais
        Dim facturaNominativa As Boolean = False
        Dim facturaNif As Boolean = False
        Dim listadoDatos As New List(Of DatosListados)
        Dim textoNif As String = ""
        Dim valorNif As Double = 0
        Dim baseImp1 As Double = 0
        Dim totlaFactura As Double = 0
        Dim totalIva As Double = 0
        Dim fechaDoc As DateTime = Date.Now
        Dim sufijoPDF As String = ""
        Dim txtQR As String = ""
        Dim esFactFormaPago As Boolean = False
        Dim tablaVentas As String = Tabla_VENTAS
        Dim tablaLineas As String = Tabla_VENTAS_LINEAS
        Dim noTraducir As Boolean

        ' Quotes use the Tabla_VENTAS pair and everything else uses the ticket pair. Every later
        ' query takes its table names from these two variables, so the choice here decides which
        ' columns exist later on.
        If Not esPresupuesto Then
            tablaVentas = Tabla_VENTAS_TICKET
            tablaLineas = Tabla_VENTAS_TICKET_LINEAS
        End If

        ' The result picks whether the shipping columns (the 2/Envio set) or the main address
        ' columns (the 1 set) fill the address fields when the bank table is not used.
        esFactFormaPago = UsarDatosEnvio()


        ' Texto36 carries this label to the report, and one database name gets a different value.
        Dim datosDescuento As String = "Persona Descuento"
        If UCase(nombreBBDD) = "DORLARO" Then
            datosDescuento = "idpersDescuentoFactura"
        End If

        ' This shared flag drives four later branches: the per-line amount, the subtraction of
        ' header IVA from the totals, the caption in Texto31 and the payment-method column of the
        ' sub-report.
        existeFacturaCorreccion = ExisteFacturaRectificativa(tablaVentas, NumeroVentaImprimir)
        ' The ticket-only columns are appended only when esPresupuesto is false. The loop below
        ' reads them under the same condition, so a quote never touches a column its query lacks.
        Dim consulta As String = "select " & tablaLineas & ".Fecha, " & tablaLineas & ".ref_factura, " & tablaLineas & ".BaseImp, " & tablaLineas & ".IRPF, " & tablaLineas & ".Recargo, " & tablaLineas & ".Descuento, " & tablaLineas & ".importeDto, " & tablaLineas & ".IVA, " & tablaLineas & ".Id_Grupo_Linea"
        If Not esPresupuesto Then
            consulta = consulta & ", num_caja, fechaTicket, Texto, fechaTexto"
        End If
        consulta = consulta & " from " & tablaLineas & " where " & tablaLineas & ".Id_Grupo_Linea = " & NumeroVentaImprimir

        Dim conjuntoResultado As DataTableReader = conexBDD.ConsultaBD_DataTableReader(consulta)

        ' Each line row becomes one report record, and Numerico1 ties it to the sale number.
        While conjuntoResultado.Read
            Dim datoListado As New DatosListados
            datoListado.Numerico1 = NumeroVentaImprimir
            datoListado.Texto18 = conjuntoResultado("Fecha")
            datoListado.Texto19 = conjuntoResultado("ref_factura")
            If Not facturaNominativa Then
                If conjuntoResultado("ref_factura").ToString.Contains("BSP") Then
                    facturaNominativa = True
                End If
            End If
            If Not facturaNif Then
                If UCase(conjuntoResultado("ref_factura")).ToString.Contains("BSE") Then
                    facturaNif = True
                End If
            End If
            datoListado.Numerico2 = conjuntoResultado("BaseImp")
            datoListado.Numerico3 = conjuntoResultado("IRPF")
            datoListado.Numerico4 = conjuntoResultado("Recargo")
            datoListado.Numerico5 = conjuntoResultado("Descuento")
            datoListado.Numerico6 = conjuntoResultado("importeDto")
            ' Without a corrective invoice, the line amount shown includes IVA. For example,
            ' importeDto 100 with IVA 21 gives Numerico6 = 121. With a corrective invoice, it
            ' stays at 100.
            If Not existeFacturaCorreccion Then
                datoListado.Numerico6 = conjuntoResultado("importeDto") + conjuntoResultado("IVA")
            End If
            datoListado.Texto30 = ""
            ' Texto30 is assembled from whichever ticket fields are non-null. A null num_caja
            ' skips both the box number and its date, but the text part can still be appended
            ' after " / ".
            If Not esPresupuesto Then
                If Not IsDBNull(conjuntoResultado("num_caja")) Then
                    datoListado.Texto30 = "Num. Caja: " & conjuntoResultado("num_caja")
                    If Not IsDBNull(conjuntoResultado("fechaTicket")) Then
                        datoListado.Texto30 = datoListado.Texto30 & "  " & conjuntoResultado("fechaTicket")
                    End If
                End If
                If Not IsDBNull(conjuntoResultado("Texto")) Then
                    datoListado.Texto30 = datoListado.Texto30 & " / " & conjuntoResultado("Texto")
                    If Not IsDBNull(conjuntoResultado("fechaTexto")) Then
                        datoListado.Texto30 = datoListado.Texto30 & "  " & conjuntoResultado("fechaTexto")
                    End If
                End If
            End If
            ' The running totals use importeDto and Recargo, not the per-line IVA. For example,
            ' lines (100, Recargo 5) and (50, Recargo 2) give baseImp1 150, totlaFactura 157 and
            ' totalIva 7.
            baseImp1 = baseImp1 + conjuntoResultado("importeDto")
            totlaFactura = totlaFactura + (conjuntoResultado("importeDto") + conjuntoResultado("Recargo"))
            totalIva = totalIva + conjuntoResultado("Recargo")
            listadoDatos.Add(datoListado)
        End While
        ' The reader is closed before the variable is reused for the header query.
        conjuntoResultado.Close()

        ' The default logo is logo.jpg in the startup folder. It is replaced only when a file
        ' named by logoPV exists there.
        Dim imagen As String = System.Windows.Forms.Application.StartupPath & "\logo.jpg"
        If IsDBNull(logoPV) Or logoPV.Length > 0 Then
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\" & logoPV) Then
                imagen = System.Windows.Forms.Application.StartupPath & "\" & logoPV
            End If
        End If

        ' The left joins keep the sale row even when no client or company matches, and the missing
        ' columns then come back as DBNull. IIf adds xEstado only for quotes and num_caja only for
        ' tickets.
        consulta = "select " & tablaVentas & ".Fecha, " & tablaVentas & ".NIF, " & tablaVentas & ".CIF, " & tablaVentas & ".IVA, " & tablaVentas & ".Entrega As TotalFactura, " & tablaVentas & ".IdDatosSociedades_Banco, " & tablaVentas & ".Corregida, " & tablaVentas & ".NumFactura, " &
                   IIf(esPresupuesto, tablaVentas & ".xEstado, ", "") &
                   IIf(Not esPresupuesto, "num_caja, ", "") &
                   "isnull(" & tablaVentas & ".ref_factura, '') As SerieFactura, " &
                   "Clientes.DatosSociedades_Banco, " &
                   "Clientes.swift, " &
                   "Clientes.DomiciliacionBancaria, " &
                   "Clientes.Calle1, " &
                   "Clientes.CP1, " &
                   "Clientes.Poblacion1, " &
                   "Clientes.Provincia1, " &
                   "Clientes.Pais1, " &
                   "Clientes.Telefono1, " &
                   "Clientes.Movil1, " &
                   "Clientes.Email1, " &
                   "Clientes.Fax1, " &
                   "Clientes.Calle2, " &
                   "Clientes.CP2, " &
                   "Clientes.Poblacion2, " &
                   "Clientes.Provincia2, " &
                   "Clientes.Pais2, " &
                   "Clientes.TelefonoEnvio, " &
                   "Clientes.MovilEnvio, " &
                   "Clientes.EmailEnvio, " &
                   "Clientes.FaxEnvio, " &
                   "Clientes.NombreEnvio, " &
                   "Clientes.DomicilioEnvio, " &
                   "Clientes.InfoBanco, " &
                   "sociedades.NIF As NIF_Emisor, " &
                   "sociedades.FechaInicioFacturacion As FechaFactura" &
                   " from " & tablaVentas & " left join Clientes on Clientes.Cliente = " & tablaVentas & ".Cliente_a_facturar left join sociedades on sociedades.codigoSociedad = Clientes.codigoSociedad" & " where " & tablaVentas & ".Numero = " & NumeroVentaImprimir
        conjuntoResultado = conexBDD.ConsultaBD_DataTableReader(consulta)

        ' Only the first header row is used. If no row exists, the line records keep no header,
        ' bank or user data.
        If conjuntoResultado.Read Then
            ' A zero is treated as no identifier. CIF is checked after NIF, so when both are
            ' non-zero the CIF value wins. Both cases use the same "CIF : " label.
            If Not IsDBNull(conjuntoResultado("NIF")) Then
                If conjuntoResultado("NIF") <> 0 Then
                    textoNif = "CIF : "
                    valorNif = conjuntoResultado("NIF")
                End If
            End If
            If Not IsDBNull(conjuntoResultado("CIF")) Then
                If conjuntoResultado("CIF") <> 0 Then
                    textoNif = "CIF : "
                    valorNif = conjuntoResultado("CIF")
                End If
            End If
            ' The header IVA comes off the totals only when a corrective invoice exists, and the
            ' base is rounded to noDecimales away from zero. For example, base 150.00 with IVA
            ' 31.555 and noDecimales 2 gives 118.45 (118.445 rounded away from zero).
            If existeFacturaCorreccion Then
                totlaFactura = totlaFactura - conjuntoResultado("IVA")
                baseImp1 = Math.Round(baseImp1 - conjuntoResultado("IVA"), noDecimales, MidpointRounding.AwayFromZero)
            End If
            ' Every line record receives the same header values, so the report can print totals
            ' and addresses from any row.
            For Each dato As DatosListados In listadoDatos
                dato.Texto31 = IIf(existeFacturaCorreccion, fact_f_r, fact_f_l)
                dato.Numerico30 = noDecimales
                dato.Numerico7 = totlaFactura
                dato.Numerico8 = totalIva
                dato.Numerico9 = baseImp1
                dato.Numerico10 = conjuntoResultado("IVA")
                dato.Numerico11 = conjuntoResultado("TotalFactura")
                dato.Texto21 = textoNif
                dato.Numerico20 = valorNif
                dato.Fecha1 = conjuntoResultado("Fecha")
                dato.Texto20 = carpetaPlantillas
                ' A positive bank id fills Texto8 to Texto15 from the bank table or from the
                ' client row. Otherwise those fields are blanked, and Texto40 to Texto42 and
                ' Texto45 are left untouched here.
                If conjuntoResultado("IdDatosSociedades_Banco") > 0 Then
                    Dim DatosSociedades_Banco As String = ""
                    Dim iban_DatosSociedades_Banco As String = ""
                    Dim codigoSociedad_sociedades_SER As String = ""
                    Dim nombreSociedad_sociedades_SER As String = ""
                    Dim swift_DatosSociedades_Banco As String = ""
                    Dim DomiciliacionBancaria As String = ""
                    Dim nombreSociedad_DatosSociedades_Banco As String = ""
                    Dim cp_DatosSociedades_Banco As String = ""
                    Dim infoBanco As String = ""
                    Dim seHaCogidoDatosSociedades_Banco As Boolean = False
                    ' The bank row is found through a subquery on the same sale number. The flag
                    ' becomes true only when that query returns a row, and with no row the code
                    ' falls back to the client columns of the header.
                    If usarDatosBanco Then
                        Dim consultaBanco As String = "select DatosSociedades_Banco.DatosSociedades_Banco, DatosSociedades_Banco.iban, sociedades.codigoSociedad As codigoSociedad_SER, sociedades.nombreSociedad As nombreSociedad_SER, DatosSociedades_Banco.swift, DatosSociedades_Banco.DomiciliacionBancaria, DatosSociedades_Banco.nombreSociedad, DatosSociedades_Banco.CP1, DatosSociedades_Banco.InfoBanco from DatosSociedades_Banco inner join sociedades on sociedades.codigoSociedad = DatosSociedades_Banco.codigoSociedad where DatosSociedades_Banco.IdDatosSociedades_Banco = (select IdDatosSociedades_Banco from " & tablaVentas & " where Numero = " & NumeroVentaImprimir & ")"
                        Dim conjuntoResultado_banco As DataTableReader = conexBDD.ConsultaBD_DataTableReader(consultaBanco)
                        If conjuntoResultado_banco.Read Then
                            ' Each column is turned from DBNull into an empty string, so the
                            ' string fields never hold DBNull.
                            DatosSociedades_Banco = IIf(IsDBNull(conjuntoResultado_banco("DatosSociedades_Banco")), "", conjuntoResultado_banco("DatosSociedades_Banco"))
                            iban_DatosSociedades_Banco = IIf(IsDBNull(conjuntoResultado_banco("iban")), "", conjuntoResultado_banco("iban"))
                            codigoSociedad_sociedades_SER = IIf(IsDBNull(conjuntoResultado_banco("codigoSociedad_SER")), "", conjuntoResultado_banco("codigoSociedad_SER"))
                            nombreSociedad_sociedades_SER = IIf(IsDBNull(conjuntoResultado_banco("nombreSociedad_SER")), "", conjuntoResultado_banco("nombreSociedad_SER"))
                            swift_DatosSociedades_Banco = IIf(IsDBNull(conjuntoResultado_banco("swift")), "", conjuntoResultado_banco("swift"))
                            DomiciliacionBancaria = IIf(IsDBNull(conjuntoResultado_banco("DomiciliacionBancaria")), "", conjuntoResultado_banco("DomiciliacionBancaria"))
                            nombreSociedad_DatosSociedades_Banco = IIf(IsDBNull(conjuntoResultado_banco("nombreSociedad")), "", conjuntoResultado_banco("nombreSociedad"))
                            cp_DatosSociedades_Banco = IIf(IsDBNull(conjuntoResultado_banco("CP1")), "", conjuntoResultado_banco("CP1"))
                            infoBanco = IIf(IsDBNull(conjuntoResultado_banco("InfoBanco")), "", conjuntoResultado_banco("InfoBanco"))
                            seHaCogidoDatosSociedades_Banco = True
                        End If
                        conjuntoResultado_banco.Close()
                    End If
                    If seHaCogidoDatosSociedades_Banco Then
                        dato.Texto8 = DatosSociedades_Banco
                        dato.Texto9 = swift_DatosSociedades_Banco
                        dato.Texto10 = iban_DatosSociedades_Banco
                        dato.Texto11 = DomiciliacionBancaria
                        dato.Texto12 = cp_DatosSociedades_Banco
                        dato.Texto13 = nombreSociedad_DatosSociedades_Banco
                        dato.Texto14 = codigoSociedad_sociedades_SER
                        dato.Texto15 = nombreSociedad_sociedades_SER
                        dato.Texto45 = infoBanco
                    Else
                        dato.Texto8 = IIf(IsDBNull(conjuntoResultado("DatosSociedades_Banco")), "", conjuntoResultado("DatosSociedades_Banco"))
                        dato.Texto9 = IIf(IsDBNull(conjuntoResultado("swift")), "", conjuntoResultado("swift"))
                        dato.Texto11 = IIf(IsDBNull(conjuntoResultado("DomiciliacionBancaria")), "", conjuntoResultado("DomiciliacionBancaria"))
                        ' With shipping data in use, the shipping name and address replace Texto8
                        ' and Texto11 only when they are non-empty. An empty shipping name keeps
                        ' the bank-holder value read just above.
                        If esFactFormaPago Then
                            dato.Texto10 = IIf(IsDBNull(conjuntoResultado("Calle2")), "", conjuntoResultado("Calle2"))
                            dato.Texto12 = IIf(IsDBNull(conjuntoResultado("CP2")), "", conjuntoResultado("CP2"))
                            dato.Texto13 = IIf(IsDBNull(conjuntoResultado("Poblacion2")), "", conjuntoResultado("Poblacion2"))
                            dato.Texto14 = IIf(IsDBNull(conjuntoResultado("Provincia2")), "", conjuntoResultado("Provincia2"))
                            dato.Texto15 = IIf(IsDBNull(conjuntoResultado("Pais2")), "", conjuntoResultado("Pais2"))
                            dato.Texto40 = IIf(IsDBNull(conjuntoResultado("MovilEnvio")), "", conjuntoResultado("MovilEnvio"))
                            dato.Texto41 = IIf(IsDBNull(conjuntoResultado("EmailEnvio")), "", conjuntoResultado("EmailEnvio"))
                            dato.Texto42 = IIf(IsDBNull(conjuntoResultado("FaxEnvio")), "", conjuntoResultado("FaxEnvio"))
                            Dim nombreEnvio As String = IIf(IsDBNull(conjuntoResultado("NombreEnvio")), "", conjuntoResultado("NombreEnvio"))
                            Dim domicilioEnvio As String = IIf(IsDBNull(conjuntoResultado("DomicilioEnvio")), "", conjuntoResultado("DomicilioEnvio"))
                            If nombreEnvio.Length > 0 Then
                                dato.Texto8 = nombreEnvio
                            End If
                            If domicilioEnvio.Length > 0 Then
                                dato.Texto11 = domicilioEnvio
                            End If
                        Else
                            dato.Texto10 = IIf(IsDBNull(conjuntoResultado("Calle1")), "", conjuntoResultado("Calle1"))
                            dato.Texto12 = IIf(IsDBNull(conjuntoResultado("CP1")), "", conjuntoResultado("CP1"))
                            dato.Texto13 = IIf(IsDBNull(conjuntoResultado("Poblacion1")), "", conjuntoResultado("Poblacion1"))
                            dato.Texto14 = IIf(IsDBNull(conjuntoResultado("Provincia1")), "", conjuntoResultado("Provincia1"))
                            dato.Texto15 = IIf(IsDBNull(conjuntoResultado("Pais1")), "", conjuntoResultado("Pais1"))
                            dato.Texto40 = IIf(IsDBNull(conjuntoResultado("Movil1")), "", conjuntoResultado("Movil1"))
                            dato.Texto41 = IIf(IsDBNull(conjuntoResultado("Email1")), "", conjuntoResultado("Email1"))
                            dato.Texto42 = IIf(IsDBNull(conjuntoResultado("Fax1")), "", conjuntoResultado("Fax1"))
                        End If
                        dato.Texto45 = IIf(IsDBNull(conjuntoResultado("InfoBanco")), "", conjuntoResultado("InfoBanco"))
                    End If
                Else
                    dato.Texto8 = ""
                    dato.Texto9 = ""
                    dato.Texto10 = ""
                    dato.Texto11 = ""
                    dato.Texto12 = ""
                    dato.Texto13 = ""
                    dato.Texto14 = ""
                    dato.Texto15 = ""
                End If
                dato.Texto16 = carpetaPlantillas
                ' Each user-profile value falls back to a fixed default when it is empty. The
                ' mobile number falls back to "1111", and the web page, database name, box and
                ' cooperative fall back to an empty string.
                dato.Texto1 = IIf(NombreCliente.Length = 0, CSU, NombreCliente)
                dato.Texto2 = IIf(tlfUsuario.Length = 0, STU, tlfUsuario)
                dato.Texto7 = IIf(extensionUsuario.Length = 0, EXU, extensionUsuario)
                dato.Texto3 = IIf(mailUsuario.Length = 0, MLU, mailUsuario)
                dato.Texto6 = IIf(movilUsuario.Length = 0, "1111", movilUsuario)
                dato.Texto4 = IIf(paginaWebUsuario.Length = 0, "", paginaWebUsuario)
                dato.Texto5 = IIf(faxUsuario.Length = 0, FXU, faxUsuario)
                dato.Texto25 = IIf(nombreBBDD.Length = 0, "", nombreBBDD)
                dato.Texto26 = IIf(apartadoUsuario.Length = 0, "", apartadoUsuario)
                dato.Texto27 = IIf(cooperativaUsuario.Length = 0, "", cooperativaUsuario)
                dato.Texto34 = nombreUsuarioSinAcentos
                dato.Texto35 = imagen
                dato.Texto36 = datosDescuento
                ' The prefix is the sale year plus letraSerieIPFacturacion, but only when
                ' numFacturaEmpieZeroCeros is set.
                dato.Texto17 = IIf(numFacturaEmpieZeroCeros, Year(conjuntoResultado("Fecha")) & letraSerieIPFacturacion, "")
                ' For tickets, letraSerieFacturacion is appended. When the text is non-empty,
                ' letraSerieIPFacturacion and a run of zeros follow. Str keeps a leading space for
                ' the sign, so sale 123 gives " 123" (length 4), the loop runs from 0 to 4, and
                ' five zeros are added.
                If Not esPresupuesto Then
                    dato.Texto17 = dato.Texto17 & letraSerieFacturacion
                    If dato.Texto17.Length > 0 Then
                        dato.Texto17 = dato.Texto17 & letraSerieIPFacturacion
                        For i As Integer = 0 To 8 - Str(NumeroVentaImprimir).Length
                            dato.Texto17 = dato.Texto17 & "0"
                        Next
                    End If
                End If
                ' These values come from the class state set before this call, not from the
                ' queries here.
                dato.Texto22 = relacionEntrega
                dato.Texto28 = observacionesFactura
                dato.Numerico29 = totalIRPF
                dato.Numerico28 = baseImponible
                If Not IsDBNull(conjuntoResultado("Corregida")) Then
                    If conjuntoResultado("Corregida") = -1 Then
                        sufijoPDF = "_R"
                    End If
                End If
                If Not esPresupuesto Then
                    txtQR = "VERI*FACTU*" & IIf(IsDBNull(conjuntoResultado("NIF_Emisor")), "", conjuntoResultado("NIF_Emisor"))
                    txtQR = txtQR & IIf(IsDBNull(conjuntoResultado("NumFactura")), "", "*" & conjuntoResultado("NumFactura"))
                    txtQR = txtQR & IIf(IsDBNull(conjuntoResultado("SerieFactura")), "", "*" & conjuntoResultado("SerieFactura"))
                    txtQR = txtQR & "*"
                    txtQR = txtQR & IIf(IsDBNull(conjuntoResultado("FechaFactura")), conjuntoResultado("Fecha"), conjuntoResultado("FechaFactura"))
                End If
                ' AndAlso guarantees that xEstado is read only when the quote query actually
                ' selected it. A ticket header has no such column.
                If esPresupuesto AndAlso Not IsDBNull(conjuntoResultado("xEstado")) Then
                    dato.Texto22 = dato.Texto22 & " / " & conjuntoResultado("xEstado")
                End If
                ' Memo1 is filled only when there is detail text. Otherwise it keeps whatever
                ' DatosListados gives it by default.
                If observacionesDetalle.Length > 0 Then
                    dato.Memo1 = observacionesDetalle
                End If
            Next
        End If

        Dim datosListadoSubInforme As New List(Of DatosListados)

        ' The payment method comes from FormaPago normally and from Id_Forma_Pago when a
        ' corrective invoice exists. Both are aliased to FormaPago, so the reading loop stays the
        ' same.
        If Not existeFacturaCorreccion Then
            consulta = "select fecha, Entrega, IVA as Cuota, FormaPago from " & tablaLineas & " where Id_Grupo_Linea = " & NumeroVentaImprimir
        Else
            consulta = "select fecha, Entrega, IVA as Cuota, Id_Forma_Pago as FormaPago from " & tablaLineas & " where Id_Grupo_Linea = " & NumeroVentaImprimir
        End If
        ' Sorting by fecha lists the payments in date order in the sub-report.
        consulta = consulta & " order by fecha"

        conjuntoResultado = conexBDD.ConsultaBD_DataTableReader(consulta)
        ' Each line row becomes one sub-report record with its date, delivered amount, IVA amount
        ' and payment method. It also carries the user name and the decimal count used for
        ' formatting.
        While conjuntoResultado.Read
            Dim datosListado As New DatosListados
            datosListado.Numerico1 = conjuntoResultado("fecha")
            datosListado.Numerico2 = conjuntoResultado("Entrega")
            datosListado.Numerico3 = conjuntoResultado("Cuota")
            datosListado.Numerico4 = conjuntoResultado("FormaPago")
            datosListado.Texto34 = nombreUsuarioSinAcentos
            datosListado.Numerico30 = noDecimales
            datosListadoSubInforme.Add(datosListado)
        End While
        CerrarConexionBD()
        noTraducir = False
        ' These captions overwrite Texto31, Texto40 to Texto42 and Texto45, which were set earlier
        ' for each record. The report therefore shows the translated labels in those fields, not
        ' the caption or contact values assigned above.
        For Each dato As DatosListados In listadoDatos
            dato.Texto48 = traducirTexto(conexBDD, "Matrícula")
            dato.Texto51 = traducirTexto(conexBDD, "Identificación")
            dato.Texto29 = traducirTexto(conexBDD, "Teléfono")
            dato.Texto31 = traducirTexto(conexBDD, "Factura  Final")
            dato.Texto52 = traducirTexto(conexBDD, "Persona a cargo")
            dato.Texto53 = traducirTexto(conexBDD, "Propuesta")
            dato.Texto45 = traducirTexto(conexBDD, "Info")
            dato.Texto44 = traducirTexto(conexBDD, "Servicio")
            dato.Texto47 = traducirTexto(conexBDD, "Prov")
            dato.Texto46 = traducirTexto(conexBDD, "Pais")
            dato.Texto37 = traducirTexto(conexBDD, "Qty")
            dato.Texto38 = traducirTexto(conexBDD, "Total")
            dato.Texto39 = traducirTexto(conexBDD, "Entrada")
            dato.Texto40 = traducirTexto(conexBDD, "Salida")
            dato.Texto43 = traducirTexto(conexBDD, "Pax")
            dato.Texto41 = traducirTexto(conexBDD, "Adulto")
            dato.Texto42 = traducirTexto(conexBDD, "Niño")
            dato.Texto50 = traducirTexto(conexBDD, "Cliente")
        Next

        ' The callers read the results through these shared fields, not through a return value.
        listaResultado = listadoDatos
        listaSubInforme = datosListadoSubInforme
        ' TieneIRPF is only ever set to true here, and only when a non-zero NIF or CIF was found.
        ' A zero identifier leaves any earlier value as it was.
        If Not valorNif = 0 Then
            TieneIRPF = True
        End If
    End Sub
End Class
