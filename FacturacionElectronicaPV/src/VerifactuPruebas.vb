' Builds a fixed sample invoice or ticket, signs it with a PFX certificate and, for the ticket,
' sends it and reports the outcome in a message box. EnviarFacturaPrueba and EnviarTicketPrueba
' follow one path: they take a number from a counter file in the output folder and assemble
' issuer, recipient, line and tax data from the private helpers. They then hash a base string with
' SHA-256, build the XML document and save it under a stem made of series plus number. Signing
' receives only that stem, and its output is then looked for at the stem plus "_FirmaSRI.xml" and
' loaded. The counter file and the output folder are the only state shared between calls.
Imports System.IO
Imports System.Xml

Public Module VerifactuPruebas

    ''' <summary>
    ''' Gives the two DataSets a fixed set of table and column names without replacing anything
    ''' already present. In the header set, the first table is treated as the line table, and the
    ''' other named tables are copies of it added only when absent. In the tax set, a table named
    ''' DetalleIGIC is found or built from a copy of the first table. Its IGIC_ columns are then
    ''' filled from alternative source columns when those exist, and with constants otherwise. A
    ''' Nothing DataSet is skipped.
    ''' </summary>
    Private Sub NormalizarXsdDataSets(cabecera As DataSet, igic As DataSet)
        If cabecera IsNot Nothing AndAlso cabecera.Tables.Count > 0 Then
            Dim lineas As DataTable = cabecera.Tables(0)
            ' An unnamed first table is named "FacturaLineas", so the AsegurarTabla call for that
            ' name below finds it and adds no copy. A first table with some other name gets a copy
            ' under "FacturaLineas" as well.
            If String.IsNullOrWhiteSpace(lineas.TableName) Then
                lineas.TableName = "FacturaLineas"
            End If
            ' The copies are taken before the columns below are added, so a copied table only has
            ' the columns lineas had on entry.
            AsegurarTabla(cabecera, lineas, "FacturaLineas")
            AsegurarTabla(cabecera, lineas, "Destinatario")
            AsegurarTabla(cabecera, lineas, "Factura")
            AsegurarTabla(cabecera, lineas, "Desglose")
            AsegurarTabla(cabecera, lineas, "Pagos")
            ' A default is written to every existing row only when its column is new; existing
            ' columns keep their values. For example, a line table without Total gets 121 in each
            ' row.
            AsegurarColumna(lineas, "Linea", GetType(Int32), 1)
            AsegurarColumna(lineas, "Descripcion", GetType(String), "Producto de Prueba")
            AsegurarColumna(lineas, "Cantidad", GetType(Decimal), 1D)
            AsegurarColumna(lineas, "Precio", GetType(Decimal), 100D)
            AsegurarColumna(lineas, "Dto", GetType(Decimal), 21D)
            AsegurarColumna(lineas, "ImporteDto", GetType(Decimal), 21D)
            AsegurarColumna(lineas, "Total", GetType(Decimal), 121D)
        End If

        If igic IsNot Nothing Then
            Dim tablaIgic As DataTable = Nothing
            ' The match ignores case, so a table named "detalleigic" is picked up and then renamed
            ' to the exact casing in the Else branch below.
            For Each t As DataTable In igic.Tables
                If String.Equals(t.TableName, "DetalleIGIC", StringComparison.OrdinalIgnoreCase) Then
                    tablaIgic = t
                    Exit For
                End If
            Next
            If tablaIgic Is Nothing Then
                If igic.Tables.Count > 0 Then
                    ' Copy brings both schema and rows, and the original first table stays in the
                    ' set, so the set then holds both.
                    tablaIgic = igic.Tables(0).Copy()
                Else
                    tablaIgic = New DataTable()
                End If
                tablaIgic.TableName = "DetalleIGIC"
                If Not igic.Tables.Contains("DetalleIGIC") Then
                    igic.Tables.Add(tablaIgic)
                End If
            Else
                tablaIgic.TableName = "DetalleIGIC"
            End If

            ' Each source column is mapped into its IGIC_ name only once. The Not Contains guard
            ' keeps an existing target column from being overwritten. Null or non-numeric source
            ' values become 0 through ValorDecimal.
            If tablaIgic.Columns.Contains("ImporteRetencionTributo") AndAlso Not tablaIgic.Columns.Contains("IGIC_Base") Then
                tablaIgic.Columns.Add("IGIC_Base", GetType(Decimal))
                For Each r As DataRow In tablaIgic.Rows
                    r("IGIC_Base") = ValorDecimal(r, "ImporteRetencionTributo")
                Next
            End If
            If tablaIgic.Columns.Contains("TipoImpositivoIGIC") AndAlso Not tablaIgic.Columns.Contains("IGIC_Porcentaje") Then
                tablaIgic.Columns.Add("IGIC_Porcentaje", GetType(Decimal))
                For Each r As DataRow In tablaIgic.Rows
                    r("IGIC_Porcentaje") = ValorDecimal(r, "TipoImpositivoIGIC")
                Next
            End If
            If tablaIgic.Columns.Contains("CuotaRepercutida") AndAlso Not tablaIgic.Columns.Contains("IGIC_Importe") Then
                tablaIgic.Columns.Add("IGIC_Importe", GetType(Decimal))
                For Each r As DataRow In tablaIgic.Rows
                    r("IGIC_Importe") = ValorDecimal(r, "CuotaRepercutida")
                Next
            End If

            ' Runs after the mapping, so these constants only apply where neither the target nor
            ' its source column existed.
            AsegurarColumna(tablaIgic, "IGIC_Base", GetType(Decimal), 21D)
            AsegurarColumna(tablaIgic, "IGIC_Porcentaje", GetType(Decimal), 100D)
            AsegurarColumna(tablaIgic, "IGIC_Importe", GetType(Decimal), 21D)
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 for a Nothing row, an absent column, DBNull or any value Convert.ToDecimal
    ''' rejects, so callers never see an exception. String values are converted using the current
    ''' culture.
    ''' </summary>
    Private Function ValorDecimal(row As DataRow, columna As String) As Decimal
        Try
            If row Is Nothing OrElse Not row.Table.Columns.Contains(columna) Then Return 0D
            If row.IsNull(columna) Then Return 0D
            Return Convert.ToDecimal(row(columna))
        Catch
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' Adds a full copy of origen, schema and rows, under the new name only when no table of that
    ''' name exists, so repeated calls add nothing.
    ''' </summary>
    Private Sub AsegurarTabla(cabecera As DataSet, origen As DataTable, tabla As String)
        If Not cabecera.Tables.Contains(tabla) Then
            Dim copia = origen.Copy()
            copia.TableName = tabla
            cabecera.Tables.Add(copia)
        End If
    End Sub

    ''' <summary>
    ''' A new column is filled with valor in every row already present. An existing column is left
    ''' untouched even if its type differs from tipo.
    ''' </summary>
    Private Sub AsegurarColumna(tabla As DataTable, columna As String, tipo As Type, valor As Object)
        If Not tabla.Columns.Contains(columna) Then
            tabla.Columns.Add(columna, tipo)
            For Each r As DataRow In tabla.Rows
                r(columna) = valor
            Next
        End If
    End Sub

    ''' <summary>
    ''' Maps True to "S" and False to "N"; the result is passed on as vencStr.
    ''' </summary>
    Private Function PorcentajeFiscalVF(regimenSimEq As Boolean) As String
        Return If(regimenSimEq, "S", "N")
    End Function

    ''' <summary>
    ''' Nothing, empty or whitespace falls back to a fixed subfolder of the temp path.
    ''' CreateDirectory creates missing parents and does nothing when the folder exists, so every
    ''' caller can use the result directly. An invalid path throws to the caller.
    ''' </summary>
    Private Function CarpetaSalidaVF(Optional carpetaSalida As String = Nothing) As String
        Dim dir As String = If(String.IsNullOrWhiteSpace(carpetaSalida),
                               Path.Combine(Path.GetTempPath(), "FacturacionElectronicaPV_Pruebas"),
                               carpetaSalida)
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>
    ''' The contact fields get sample defaults. The argument order into EmisorPV differs from this
    ''' signature: local is passed seventh, after provincia.
    ''' </summary>
    Private Function EmisorPruebas(razonSocial As String, domicilio As String, numeroId As String, local As String,
                                   Optional direccion As String = "Direccion de Prueba",
                                   Optional ciudad As String = "Ciudad de Prueba",
                                   Optional provincia As String = "Provincia de Prueba",
                                   Optional codigoPais As String = "ES",
                                   Optional telefono As String = "600000000",
                                   Optional email As String = "emisor@prueba.com") As EmisorPV
        Return New EmisorPV(razonSocial, domicilio, numeroId, direccion, ciudad, provincia, local, codigoPais, telefono, email)
    End Function

    ''' <summary>
    ''' Fixed sample recipient; the trailing parameters get empty strings and False.
    ''' </summary>
    Private Function ReceptorPruebas() As ReceptorPV
        Return New ReceptorPV("Cliente de Prueba", "Calle Ejemplo 1", "Ciudad Receptor", "ES",
                              "35000A", "Provincia Receptor", "", "", False, "")
    End Function

    ''' <summary>
    ''' One line table with a single row, plus copies of it named Destinatario, Factura, Desglose
    ''' and Pagos. The DataSet's own name is separate from its table names.
    ''' </summary>
    Private Function CabeceraPruebas() As DataSet
        Dim cabecera As New DataSet("Destinatario")
        Dim lineas As New DataTable("FacturaLineas")

        lineas.Columns.Add("Linea", GetType(Int32))
        lineas.Columns.Add("Descripcion", GetType(String))
        lineas.Columns.Add("Cantidad", GetType(Decimal))
        lineas.Columns.Add("Precio", GetType(Decimal))
        lineas.Columns.Add("Dto", GetType(Decimal))
        lineas.Columns.Add("ImporteDto", GetType(Decimal))
        lineas.Columns.Add("Total", GetType(Decimal))

        Dim cantidad As Decimal = 1D
        Dim precio As Decimal = 100D
        Dim dto As Decimal = 21D
        ' Worked case: 100 * 21 / 100 = 21, rounded to two decimals gives 21.00, and total = 100 +
        ' 21 = 121. These match the amounts hard-coded in both senders.
        Dim importeDto As Decimal = Math.Round((precio * dto) / 100D, 2)
        Dim total As Decimal = precio + importeDto

        lineas.Rows.Add(1, "Producto de Prueba", cantidad, precio, dto, importeDto, total)

        cabecera.Tables.Add(lineas)

        ' The copies are taken after the row is added, so each copy holds the same single row.
        AsegurarTabla(cabecera, lineas, "Destinatario")
        AsegurarTabla(cabecera, lineas, "Factura")
        AsegurarTabla(cabecera, lineas, "Desglose")
        AsegurarTabla(cabecera, lineas, "Pagos")

        Return cabecera
    End Function

    ''' <summary>
    ''' One row with base 100, rate 21 and amount 21, plus a copy under a second name. Because
    ''' DetalleIGIC already has all three IGIC_ columns, NormalizarXsdDataSets leaves this set
    ''' unchanged.
    ''' </summary>
    Private Function IgicPruebas() As DataSet
        Dim igic As New DataSet("IGIC_Verifactu")
        Dim tablaIgic As New DataTable("DetalleIGIC")

        tablaIgic.Columns.Add("IGIC_Base", GetType(Decimal))
        tablaIgic.Columns.Add("IGIC_Porcentaje", GetType(Decimal))
        tablaIgic.Columns.Add("IGIC_Importe", GetType(Decimal))

        tablaIgic.Rows.Add(100D, 21D, 21D)
        igic.Tables.Add(tablaIgic)

        Dim tablaIgicRate = tablaIgic.Copy()
        tablaIgicRate.TableName = "DetalleIGICRateFact"
        igic.Tables.Add(tablaIgicRate)

        Return igic
    End Function

    ''' <summary>
    ''' Returns the inner text of the first CSV element in the given namespace found anywhere in the
    ''' document. A Nothing document, no match or any exception during the lookup gives an empty
    ''' string.
    ''' </summary>
    Private Function ExtraerNsVF(xml As XmlDocument) As String
        If xml Is Nothing Then Return String.Empty
        Try
            Dim ns As New XmlNamespaceManager(xml.NameTable)
            ns.AddNamespace("sii", "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/verifactu/ws/sii.xsd")
            Dim node = xml.SelectSingleNode("//sii:CSV", ns)
            If node IsNot Nothing Then Return node.InnerText
        Catch
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Deletes files left by an earlier run with the same stem: the stem with any extension, signed
    ''' copies and saved responses. Errors on each file and on the whole search are swallowed, so a
    ''' locked file stays and the caller continues.
    ''' </summary>
    Private Sub LimpiarArchivosComprobante(rutaComprobante As String)
        Try
            Dim dir As String = Path.GetDirectoryName(rutaComprobante)
            Dim baseName As String = Path.GetFileName(rutaComprobante)
            If String.IsNullOrEmpty(dir) OrElse String.IsNullOrEmpty(baseName) Then Exit Sub

            ' The first pattern needs a dot right after the stem, so names such as
            ' stem_FirmaSRI.xml or stem-Respuesta-.xml need their own patterns.
            Dim patrones() As String = {baseName & ".*", baseName & "_FirmaSRI*.xml", baseName & "-Respuesta-*.xml"}
            For Each patron In patrones
                Dim archivos() As String = Directory.GetFiles(dir, patron)
                For Each archivo In archivos
                    Try
                        File.Delete(archivo)
                    Catch
                    End Try
                Next
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the signed file exists and has been loaded, and False when signing wrote
    ''' no signed file. Any other failure while building, saving, signing or loading throws to the
    ''' caller.
    ''' </summary>
    Public Function EnviarFacturaPrueba(rutaPfx As String, clavePfx As String,
                           razonSocial As String, numeroId As String,
                           local As String, regimenIVA As String,
                           regimenSimEq As Boolean, tipoNif As String,
                           Optional carpetaSalida As String = Nothing,
                           Optional usarServidorPruebas As Boolean = True) As Boolean

        Dim fecha As DateTime = DateTime.Now
        Dim domicilioPruebas As String = "Calle Ejemplo 1"
        ' The series is "PRUEBA-", then a timestamp, then "_", then local plus "_" when local is
        ' not blank. The number is appended directly, e.g. a series ending "_L1_" and number 3
        ' give a stem ending "_L1_3".
        Dim numSerieStr As String = String.Format("PRUEBA-{0:yyyyMMdd-HHmmss}_", fecha) &
                                    If(String.IsNullOrWhiteSpace(local), "", local & "_")
        ' The counter is read from the same output folder the files go to, which is the temp
        ' default when no folder is given.
        Dim numFacturaInt As Integer = ObtenerSiguienteNumeroPrueba(CarpetaSalidaVF(carpetaSalida), 1)
        ' This string is appended to the series for the QR, the hash input and the file stem, so
        ' all three share one number.
        Dim numFacturaStr As String = numFacturaInt.ToString()

        Dim emisor As EmisorPV = EmisorPruebas(razonSocial, domicilioPruebas, numeroId, local)
        Dim receptor As ReceptorPV = ReceptorPruebas()
        Dim cabecera As DataSet = CabeceraPruebas()
        Dim igic As DataSet = IgicPruebas()
        ' With the sets built just above, every table and column is already present, so this call
        ' changes nothing.
        NormalizarXsdDataSets(cabecera, igic)

        ' Amounts match the single sample line: base 100, tax 21, total 121, all discounts zero.
        Dim baseImp As Decimal = 100D
        Dim dtoPPPorc As Decimal = 0D
        Dim total As Decimal = 121D
        Dim dtoPPEuro As Decimal = 0D
        Dim totalLineas As Decimal = 121D
        Dim ivaSoportadoEuro As Decimal = 21D
        Dim totalPagar As Decimal = 121D
        Dim tipoDtoPorc As Decimal = 0D
        Dim dtoGlobalPorc As Decimal = 0D
        Dim importeBruto As Decimal = 100D
        Dim dtoGlobalEuro As Decimal = 0D

        Dim nIGIC As String = "N"
        Dim impNaturaleza As Integer = 0
        Dim imprimirImpFiscal As String = "N"
        Dim esRectificativa As Boolean = False
        Dim ticketRectificativa As String = ""
        Dim facturaRectificativa As String = ""
        Dim descVenta As String = ""
        Dim idComprador As String = numeroId
        Dim clienteEspecial As Integer = 0
        Dim ultimaActComprador As DateTime = fecha.AddMinutes(-1)
        Dim numSerieCompletoPV As String = numSerieStr
        Dim recargoStr As String = String.Empty
        ' A blank regimenIVA falls back to "N".
        Dim regimenStr As String = If(String.IsNullOrWhiteSpace(regimenIVA), "N", regimenIVA)
        Dim vencStr As String = PorcentajeFiscalVF(regimenSimEq)

        Dim generarQr As New GenerarQr()
        ' Built from the issuer number, the full series plus number, the date as dd-MM-yyyy and
        ' the total, with usarServidorPruebas passed on.
        Dim qr As String = generarQr.GenerarURL(emisor.Identificacion_Numero, numSerieStr & numFacturaStr, fecha.ToString("dd-MM-yyyy"), total, False, usarServidorPruebas)

        Dim generarHuella As New GenerarHuella()
        ' IDType is 03 because esRectificativa is False here. The last argument is today's date as
        ' yyyy-MM-dd, taken from DateTime.Now at this point.
        Dim cadenaHash As String = generarHuella.GenerarCadenaBaseAlta(
            emisor.Identificacion_Numero,
            numSerieStr & numFacturaStr,
            fecha.ToString("dd-MM-yyyy"),
            If(esRectificativa, "<IDType>02</IDType>", "<IDType>03</IDType>"),
            ivaSoportadoEuro,
            total,
            recargoStr,
            DateTime.Now.ToString("yyyy-MM-dd"))
        ' The fingerprint goes into the document below and is computed over the same series,
        ' number, tax and total.
        Dim huella As String = generarHuella.GenerarHuellaSHA256(cadenaHash)

        ' ultimaActComprador is passed as text through CStr, which formats it with the current
        ' culture.
        Dim factura As New FacturaElectronicaVF(False, numFacturaStr, huella,
                                               emisor, receptor, "Pruebas Facturacion Electronica PV", cabecera, igic, numSerieStr,
                                               tipoDtoPorc, dtoGlobalPorc, importeBruto, dtoGlobalEuro, baseImp, dtoPPPorc,
                                               total, dtoPPEuro, totalLineas, ivaSoportadoEuro, totalPagar,
                                               ticketRectificativa, facturaRectificativa, esRectificativa, clienteEspecial,
                                               CStr(ultimaActComprador), numSerieCompletoPV, recargoStr, descVenta, fecha,
                                               idComprador, regimenStr, vencStr,
                                               0D, DateTime.MinValue)

        Dim carpetaBase As String = CarpetaSalidaVF(carpetaSalida)
        ' The stem has no extension; ".xml" and "_FirmaSRI.xml" are appended to it in the steps
        ' below.
        Dim rutaComprobante As String = Path.Combine(carpetaBase, numSerieStr & numFacturaStr)

        FuncionesComunes.SaveXmlWithRetry(factura.CreaXMLFacturaElectronica(), rutaComprobante & ".xml", 5, 200)

        Dim firmaVF As New FirmaVF()
        ' The PFX path is joined to the application startup folder here, so rutaPfx is read as
        ' relative to it. The ticket path passes rutaPfx unchanged.
        firmaVF.FirmaXML_Verifactu(rutaComprobante, Application.StartupPath & "\" & rutaPfx, False, clavePfx)

        ' A missing signed file is the only case that returns False instead of throwing.
        If Not File.Exists(rutaComprobante & "_FirmaSRI.xml") Then
            Return False
        End If

        Dim xmlDocFir As XmlDocument = FuncionesComunes.LoadXmlWithRetry(rutaComprobante & "_FirmaSRI.xml", 5, 200)
        Dim recepcion As New RecepcionPV()
        recepcion.comprobanteXml = xmlDocFir.OuterXml
        Return True
    End Function


    ''' <summary>
    ''' Same build steps as the invoice, but without normalization. It then clears earlier files,
    ''' saves, signs, sends through ComunicacionVF, saves the response and shows the result. A
    ''' missing signed file makes the Load below throw, and nothing catches it here.
    ''' </summary>
    Public Sub EnviarTicketPrueba(rutaPfx As String, clavePfx As String,
                                  razonSocial As String, numeroId As String,
                                  local As String, regimenIVA As String,
                                  regimenSimEq As Boolean,
                                  Optional carpetaSalida As String = Nothing,
                                  Optional usarServidorPruebas As Boolean = True)

        Dim fecha As DateTime = DateTime.Now
        Dim domicilioPruebas As String = "Calle Ejemplo 1"
        Dim numSerieStr As String = String.Format("TICKET-{0:yyyyMMdd-HHmmss}_", fecha) &
                                    If(String.IsNullOrWhiteSpace(local), "", local & "_")
        ' With limite 2, a fresh folder starts tickets at 2. Both senders use the same counter
        ' file in the same folder, so invoices and tickets draw from one sequence.
        Dim numFacturaInt As Integer = ObtenerSiguienteNumeroPrueba(CarpetaSalidaVF(carpetaSalida), 2)
        Dim numFacturaStr As String = numFacturaInt.ToString()

        Dim emisor As EmisorPV = EmisorPruebas(razonSocial, domicilioPruebas, numeroId, local)
        Dim receptor As ReceptorPV = ReceptorPruebas()
        Dim cabecera As DataSet = CabeceraPruebas()
        Dim igic As DataSet = IgicPruebas()

        Dim baseImp As Decimal = 100D
        Dim dtoPPPorc As Decimal = 0D
        Dim total As Decimal = 121D
        Dim dtoPPEuro As Decimal = 0D
        Dim totalLineas As Decimal = 121D
        Dim ivaSoportadoEuro As Decimal = 21D
        Dim totalPagar As Decimal = 121D
        Dim tipoDtoPorc As Decimal = 0D
        Dim dtoGlobalPorc As Decimal = 0D
        Dim importeBruto As Decimal = 100D
        Dim dtoGlobalEuro As Decimal = 0D

        Dim nIGIC As String = "N"
        Dim impNaturaleza As Integer = 0
        Dim imprimirImpFiscal As String = "N"
        Dim esRectificativa As Boolean = False
        Dim ticketRectificativa As String = ""
        Dim facturaRectificativa As String = ""
        Dim descVenta As String = ""
        Dim idComprador As String = numeroId
        Dim clienteEspecial As Integer = 0
        Dim ultimaActComprador As DateTime = fecha.AddMinutes(-1)
        Dim numSerieCompletoPV As String = numSerieStr
        Dim recargoStr As String = String.Empty
        Dim regimenStr As String = If(String.IsNullOrWhiteSpace(regimenIVA), "N", regimenIVA)
        Dim vencStr As String = PorcentajeFiscalVF(regimenSimEq)

        Dim generarQr As New GenerarQr()
        Dim qr As String = generarQr.GenerarURL(emisor.Identificacion_Numero, numSerieStr & numFacturaStr, fecha.ToString("dd-MM-yyyy"), total, False, usarServidorPruebas)

        Dim generarHuella As New GenerarHuella()
        Dim cadenaHash As String = generarHuella.GenerarCadenaBaseAlta(
            emisor.Identificacion_Numero,
            numSerieStr & numFacturaStr,
            fecha.ToString("dd-MM-yyyy"),
            If(esRectificativa, "<IDType>02</IDType>", "<IDType>03</IDType>"),
            ivaSoportadoEuro,
            total,
            recargoStr,
            fecha.ToString("yyyy-MM-dd"))
        Dim huella As String = generarHuella.GenerarHuellaSHA256(cadenaHash)

        Dim ticket As New TiqueteElectronicoVF(False, numFacturaStr, huella,
                                              emisor, receptor, "Pruebas Ticket Verifactu", cabecera, igic, numSerieStr,
                                              tipoDtoPorc, dtoGlobalPorc, importeBruto, dtoGlobalEuro, baseImp, dtoPPPorc,
                                              total, dtoPPEuro, totalLineas, ivaSoportadoEuro, totalPagar,
                                              ticketRectificativa, facturaRectificativa, esRectificativa, clienteEspecial,
                                              CStr(ultimaActComprador), numSerieCompletoPV, recargoStr, descVenta, fecha,
                                              idComprador, regimenStr, vencStr)

        Dim carpetaBase As String = CarpetaSalidaVF(carpetaSalida)
        Dim rutaComprobante As String = Path.Combine(carpetaBase, numSerieStr & numFacturaStr)
        ' Removes leftovers with the same stem, including a stale _FirmaSRI.xml that the Load
        ' below would otherwise read if signing wrote nothing.
        LimpiarArchivosComprobante(rutaComprobante)
        ticket.CreaXMLFacturaElectronica().Save(rutaComprobante & ".xml")

        Dim firmaVF As New FirmaVF()
        ' rutaPfx is passed as given, and the same path is used for sending and for reading the
        ' expiry date.
        firmaVF.FirmaXML_Verifactu(rutaComprobante, rutaPfx, False, clavePfx)

        Dim xmlDocFirmado As New XmlDocument()
        xmlDocFirmado.Load(rutaComprobante & "_FirmaSRI.xml")

        Dim recepcion As New RecepcionPV()
        recepcion.comprobanteXml = xmlDocFirmado.OuterXml

        Dim comunicacion As New ComunicacionVF()
        comunicacion.EnvioDatosWR(rutaPfx, clavePfx, recepcion, usarServidorPruebas, False)

        ' xmlRespuesta can be Nothing after the send, so the response is only saved when present.
        If comunicacion.xmlRespuesta IsNot Nothing Then
            ' Saved as stem plus "-Respuesta-.xml", which the third cleanup pattern removes on a
            ' later run with the same stem.
            comunicacion.xmlRespuesta.Save(rutaComprobante & "-Respuesta-.xml")
        End If

        ' ExtraerNsVF returns an empty string for a Nothing response, so the Else branch also
        ' covers a failed send.
        Dim respuestaVF As String = ExtraerNsVF(comunicacion.xmlRespuesta)
        ' Any non-empty CSV value counts as accepted. A missing response or element shows
        ' "Revisar Datos".
        If Not String.IsNullOrEmpty(respuestaVF) Then
            ' The two branches build the same text except for the first line. Each one reads the
            ' certificate expiry from the PFX file again.
            Dim datosCert As String = "Correcto" & vbCrLf & vbCrLf &
                                      "Nombre Empresa: " & razonSocial & vbCrLf &
                                      "NIF: " & numeroId & vbCrLf &
                                      "Tipo de N.I.F.: " & regimenStr & vbCrLf &
                                      "Fecha Caducidad Certificado: " & CStr(FuncionesComunes.ObtenerFechaCaducidadCertificado(rutaPfx, clavePfx)) & vbCrLf &
                                      "Clave certificado: " & clavePfx & vbCrLf
            MsgBox(datosCert, MsgBoxStyle.Information, "Datos Certificado")
        Else
            Dim datosCert As String = "Revisar Datos" & vbCrLf & vbCrLf &
                                      "Nombre Empresa: " & razonSocial & vbCrLf &
                                      "NIF: " & numeroId & vbCrLf &
                                      "Tipo de N.I.F.: " & regimenStr & vbCrLf &
                                      "Fecha Caducidad Certificado: " & CStr(FuncionesComunes.ObtenerFechaCaducidadCertificado(rutaPfx, clavePfx)) & vbCrLf &
                                      "Clave certificado: " & clavePfx & vbCrLf
            MsgBox(datosCert, MsgBoxStyle.Information, "Datos Certificado")
        End If
    End Sub

    ''' <summary>
    ''' Worked case: with no counter file and limite 1, valor starts at 0, becomes 1 and "1" is
    ''' written; the next call reads 1 and returns 2. With the default limite, a fresh counter
    ''' starts at 99999. Any file error returns limite without writing, so repeated failures keep
    ''' returning the same number.
    ''' </summary>
    Private Function ObtenerSiguienteNumeroPrueba(ByVal carpetaSalida As String, Optional limite As Integer = 99999) As Integer
        Try
            Dim archivoCounter As String = Path.Combine(carpetaSalida, "pruebas_counter.txt")
            Dim valor As Integer = limite - 1
            If File.Exists(archivoCounter) Then
                Dim contenido As String = File.ReadAllText(archivoCounter).Trim()
                ' A failed TryParse sets valor to 0, so it is reset to limite - 1 to keep the same
                ' start as a missing file.
                If Not Integer.TryParse(contenido, valor) Then
                    valor = limite - 1
                End If
            End If
            valor += 1
            File.WriteAllText(archivoCounter, valor.ToString())
            Return valor
        Catch
            ' Returned unchanged, so a failed read or write gives the same number a fresh counter
            ' would.
            Return limite
        End Try
    End Function

End Module
