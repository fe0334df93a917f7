' Builds the data for a work-order printout: a list of header rows and a list of subreport rows,
' published through the class fields listaResultado and listaSubInforme. A first query creates one
' header row per matching record and keeps running sums. A second query reads a single record and
' copies totals, client address, vehicle data and labels into every header row. A third query
' fills the subreport from the line table. Outside budget mode, a lookup in F_CABREC17 can add
' running-total entries to listaObservaciones. Every header row then gets its translated labels.
Imports FacturacionElectronicaPV.Utilidades
Imports ThoughtWorks.QRCode.Codec
Imports System.IO
Partial Public Class GenerarListadoVF


    ''' <summary>
    ''' Reads and writes shared class state: esPresupuesto, NumeroModelo, NumeroVentaImprimir,
    ''' IDDelegacion, vehiculo, RECargoOk, ImportadoGT and listaObservaciones. The results reach
    ''' callers only through listaResultado and listaSubInforme.
    ''' </summary>
    Public Sub CrearListadoOrdenTrabajo()

        ' This class flag stays True after the method returns, because nothing here resets it.
        esOrdenTrabajo = True

        ' When NumeroModelo is empty, the header number later falls back to the word
        ' "Presupuesto".
        Dim NumeroPresupuesto As String = NumeroModelo
        Dim HayAcceso As Boolean = False
        Dim ListadoVF As New List(Of DatosListados)
        Dim ListadoVFSubinforme As List(Of DatosListados)

        ' Stays empty unless the second query finds a nonzero value in alias18 or alias17. It then
        ' becomes the "Ex. IVA:" label.
        Dim t As String = ""
        Dim SumTotal As Double = 0
        Dim SumBase As Double = 0
        Dim SumIVA As Double = 0
        Dim SumRE As Double = 0
        ' The current date and time. Header rows and subreport rows both receive it.
        Dim FechaPresupuesto As Date = Date.Now
        ' Nothing in this method assigns Observaciones, so the text appended to Texto17 from it is
        ' always empty.
        Dim Observaciones As String = ""
        Dim TextoObservaciones As String = ""

        ' When esPresupuesto is True, the Ventas tables are read with the "VEN." prefix. Otherwise
        ' the Presupuestos tables are read with no prefix on their columns.
        Dim tabla = "Ventas"
        Dim tablaLineas = "ventasLineas"
        Dim alias1 = "VEN."
        If Not esPresupuesto Then
            tabla = "Presupuestos"
            tablaLineas = "PresupuestosLineas"
            alias1 = ""
        End If
        Dim alias2 = "VEC."
        ' For Informix the VendedoresClientes columns are written with no prefix. A query then
        ' reads, for example, "Nombre" instead of "VEC.Nombre".
        If UCase(basedatos) = "INFORMIX" Then
            alias2 = ""
        End If

        ' NumeroVenta is used below as a condition. It decides whether alias8 is subtracted from
        ' the sums and which base label is shown.
        NumeroVenta = ObtenerNumero(tabla, NumeroVentaImprimir)


        ' The FROM clause always aliases the table as VEN. Column references use alias1, which is
        ' "VEN." or empty, and the vendor join matches CodigoVendedorCliente to the vendor's
        ' Codigo.
        Dim Consulta As String = "SELECT " & alias1 & "Telefono1 alias1," & alias1 &
                                 "Telefono2 alias2," & alias1 & "Fax alias3," & alias1 & "eMail alias4," & alias1 &
                                 "eMailVentas alias5," & alias1 & "IDPedidoGT alias6," & alias1 & "IDBahia alias7," _
                                 & alias1 & "IdSeccion, " & alias2 & "Nombre from " & tabla & " VEN" &
                                 " left join VendedoresClientes " & alias2 & " On " & alias1 & "CodigoVendedorCliente = " &
                                 alias2 & "Codigo where " & alias1 & "Numero = " & NumeroVentaImprimir
        ' The delegation filter is added only when IDDelegacion is positive, and only to this
        ' first query. The second query reads by number alone.
        If IDDelegacion > 0 Then
            Consulta &= " And " & alias1 & "IDDelegacion=" & IDDelegacion
        End If
        Dim reader2 As DataTableReader = AccesoBD.ConsultaBD_DataTableReader(Consulta)

        ' Each matching record becomes its own header row. Several rows with the same number give
        ' several header rows, and they all share the totals computed here.
        While reader2.Read
            ' Telefono1 and Telefono2 go to text fields. Fax, eMail, eMailVentas, IDPedidoGT and
            ' IDBahia are assigned to numeric fields.
            Dim datosListado = New DatosListados With {.Numerico1 = NumeroVentaImprimir,
                                                       .Texto18 = reader2("Alias1"),
                                                       .Texto19 = reader2("Alias2"),
                                                       .Texto40 = obtenerNombreSeccion(reader2("IdSeccion"), reader2("Nombre")), ' traduce seccion si tienen idioma alternativo
                                                       .Numerico2 = reader2("alias3"),
                                                       .Numerico3 = reader2("alias4"),
                                                       .Numerico4 = reader2("alias5"),
                                                       .Numerico5 = reader2("alias6"),
                                                       .Numerico6 = reader2("alias7"),
                                                       .Texto30 = ""}

            If Not HayAcceso Then
                If reader2("Alias2").ToString.Contains("GT") Then
                    HayAcceso = True
                End If
            End If

            ' With a bay and an order the text becomes "(4 / 77)". With only the order it is "
            ' - 77".
            If Not esPresupuesto Then
                ' With a bay and no order, the text is "(4)".
                If Not IsDBNull(reader2("alias7")) Then
                    datosListado.Texto30 = "(" & reader2("alias7")
                    If Not IsDBNull(reader2("alias6")) Then
                        datosListado.Texto30 &= " / " & reader2("alias6")
                    End If
                    datosListado.Texto30 &= ")"
                ElseIf Not IsDBNull(reader2("alias6")) Then
                    ' Texto30 starts as an empty string, so the result begins with the separator,
                    ' for example " - 77".
                    datosListado.Texto30 &= " - " & reader2("alias6")
                End If
            End If

            ' Example: a row with alias7 = 4 and alias5 = 10 adds 4 to SumBase, 14 to SumIVA and
            ' 10 to SumTotal. With two such rows the sums are 8, 28 and 20.
            SumBase = SumBase + reader2("alias7")
            SumIVA = SumIVA + reader2("alias7") + reader2("alias5")
            SumTotal = SumTotal + reader2("alias5")
            ListadoVF.Add(datosListado)
        End While
        reader2.Close()

        ' This query returns many columns in one pass, but only its first record is read below.
        Consulta = "Select " & alias1 & "Codigo alias1," & alias1 & "Texto alias2," & alias1 & "Ancho alias3," & alias1 & _
                   "Alto alias4," & alias1 & "CodigoVendedorCliente alias5," & alias1 & "IDFormaVenta alias6," & alias1 & _
                   "IDIVA alias7," & alias1 & "BaseImponible alias8," & alias1 & "Telefono1 alias9," & alias1 & _
                   "Telefono2 alias10," & alias1 & "Codigo alias11," & alias1 & "CodigoCliente alias12," & alias1 & _
                   "Fax alias13," & alias1 & "EMail alias14," & alias1 & "eMailVentas alias15," & alias1 & _
                   "IDMoneda alias16," & alias1 & "DescEcotasas alias17," & alias1 & "Numero alias18," & alias1 & _
                   "Ecotasas alias19," & alias1 & "Nombre alias20," & alias1 & "EmpresaPresupuesto alias21," & alias1 & _
                   "CIFPresupuesto alias22," & alias1 & "DireccionPresupuesto alias23," & alias1 & _
                   "PoblacionPresupuesto alias24," & alias1 & "ProvinciaPresupuesto alias25," & alias1 & _
                   "PaisPresupuesto alias26," & alias1 & "CodPostalPresupuesto alias27," & alias1 & _
                   "ClienteGT alias28," & alias1 & "NombreGT alias29," & alias1 & "MostrarIVA alias30," & alias1 & _
                   "MostrarEcotasas alias31," & alias1 & "IDBahia alias32," & alias1 & "IDPedidoGT alias33," & alias1 & _
                   "IdSeccion," & alias1 & "fecha alias34," & alias1 & "LocalizadorGT alias35," & alias1 & _
                   "NumeroReparacion alias36," & alias1 & "IDDelegacion," & alias1 & "NumeroVenda," & alias1 &
                   "UsuarioModificacion from " & tabla & " VEN left join VendedoresClientes " & alias2 & " ON " & alias1 & _
                   "CodigoVendedorCliente = " & alias2 & "Codigo where " & alias1 & "Numero = " & NumeroVentaImprimir
        reader2 = AccesoBD.ConsultaBD_DataTableReader(Consulta)

        ' With no record, the header rows keep only the first-query fields plus the translated
        ' labels. The subreport and rectification steps still run.
        If reader2.Read Then
            ' alias17 is checked after alias18, so when both are nonzero SumRE holds alias17. For
            ' example, alias18 = 5 and alias17 = 2 give SumRE = 2.
            If Not IsDBNull(reader2("alias18")) Then
                If reader2("alias18") <> 0 Then
                    t = "Ex. IVA:"
                    SumRE = reader2("alias18")
                End If
            End If
            If Not IsDBNull(reader2("alias17")) Then
                If reader2("alias17") <> 0 Then
                    t = "Ex. IVA:"
                    SumRE = reader2("alias17")
                End If
            End If
            ' The base subtraction is rounded away from zero to numerodecimales. For example, 10 -
            ' 2.5 with 0 decimals gives 8. SumIVA is reduced without rounding.
            If NumeroVenta Then
                SumIVA = SumIVA - reader2("alias8")
                SumBase = Math.Round(SumBase - reader2("alias8"), numerodecimales, MidpointRounding.AwayFromZero)
            End If

            ' Every header row receives the same totals and header values from this single record.
            For Each lineas As DatosListados In ListadoVF

                lineas.Texto31 = IIf(NumeroVenta, "B. IMP.:", "Base Imp.:")
                lineas.Numerico30 = numerodecimales
                lineas.Numerico7 = SumIVA
                lineas.Numerico8 = SumTotal
                lineas.Numerico9 = SumBase
                lineas.Numerico10 = reader2("alias8")
                lineas.Numerico11 = reader2("alias7")
                lineas.Texto21 = t
                lineas.Numerico20 = SumRE
                lineas.Fecha1 = reader2("alias34")
                lineas.Texto20 = FechaPresupuesto.ToShortDateString
                ' A positive CodigoCliente selects the stored address, CIF, company and phones,
                ' with DBNull shown as empty. Otherwise the row shows "Venta directa", the other
                ' fields are cleared, and Texto45 is left as it was.
                If reader2("alias12") > 0 Then
                    lineas.Texto8 = (IIf(IsDBNull(reader2("alias23")), "", reader2("alias23")))
                    lineas.Texto9 = (IIf(IsDBNull(reader2("alias24")), "", reader2("alias24")))
                    lineas.Texto10 = (IIf(IsDBNull(reader2("alias27")), "", reader2("alias27")))
                    lineas.Texto11 = (IIf(IsDBNull(reader2("alias25")), "", reader2("alias25")))
                    lineas.Texto12 = (IIf(IsDBNull(reader2("alias26")), "", reader2("alias26")))
                    lineas.Texto13 = (IIf(IsDBNull(reader2("alias22")), "", reader2("alias22")))
                    lineas.Texto14 = (IIf(IsDBNull(reader2("alias21")), "", reader2("alias21")))
                    lineas.Texto15 = (IIf(IsDBNull(reader2("alias9")), "", reader2("alias9")))
                    lineas.Texto45 = (IIf(IsDBNull(reader2("alias10")), "", reader2("alias10")))
                Else
                    lineas.Texto8 = "Venta directa"
                    lineas.Texto9 = ""
                    lineas.Texto10 = ""
                    lineas.Texto11 = ""
                    lineas.Texto12 = ""
                    lineas.Texto13 = ""
                    lineas.Texto14 = ""
                    lineas.Texto15 = ""
                End If
                ' A positive alias19 loads vehiculo through CargarDatosVehiculo. Empty vehicle
                ' fields fall back to fixed words such as "Marca desconocida".
                If Not IsDBNull(reader2("alias19")) Then
                    If reader2("alias19") > 0 Then
                        CargarDatosVehiculo(reader2("alias19"))
                        Dim ficherologo As String = Application.StartupPath & strDefaultImage
                        lineas.Texto2 = ((IIf(vehiculo.NombreVehiculo.Length = 0, "Vehiculo", vehiculo.NombreVehiculo)))
                        lineas.Texto7 = ((IIf(vehiculo.MatriculaVehiculo.Length = 0, "", vehiculo.MatriculaVehiculo)))
                        lineas.Texto3 = ((IIf(vehiculo.MarcaVehiculo.Length = 0, "Marca desconocida", vehiculo.MarcaVehiculo)))
                        lineas.Texto4 = ((IIf(vehiculo.ModeloVehiculo.Length = 0, "Modelo desconocido", vehiculo.ModeloVehiculo)))
                        lineas.Texto25 = ((IIf(vehiculo.CilindradaVehiculo.Length = 0, "", vehiculo.CilindradaVehiculo)))
                        lineas.Texto5 = ((IIf(vehiculo.VINVehiculo.Length = 0, "", vehiculo.VINVehiculo)))
                        lineas.Texto27 = ((IIf(vehiculo.VersionVehiculo.Length = 0, "", vehiculo.VersionVehiculo)))
                        ' Texto35 gets a logo path only when a logo name exists and that file is
                        ' present under the startup path. Otherwise Texto35 stays unset.
                        If vehiculo.LogoVehiculo.Length > 0 Then
                            If File.Exists(Application.StartupPath & strDefaultImage & vehiculo.LogoVehiculo) Then
                                ficherologo = Application.StartupPath & strDefaultImage & vehiculo.LogoVehiculo
                                lineas.Texto35 = ficherologo
                            End If
                        End If

                    End If

                End If
                lineas.Texto16 = "Nº Orden Trabajo:"

                lineas.Texto1 = IIf(NumeroPresupuesto.Length = 0, "Presupuesto", NumeroPresupuesto)
                ' This line reads vehiculo whether or not it was loaded above, so it shows
                ' whatever that field currently holds.
                lineas.Texto32 = IIf(vehiculo.NombreVehiculo.Length = 0, "", vehiculo.NombreVehiculo)
                ' Joins plate, year and VIN with two spaces between each. With an empty plate, a
                ' year of 2015 and no VIN, the result is "Matrícula desc.  2015  ".
                lineas.Texto33 = (IIf(vehiculo.MatriculaVehiculo.Length = 0, "Matrícula desc.", vehiculo.MatriculaVehiculo)) & Space(2) & (IIf(vehiculo.AnoVehiculo.Length = 0, "", vehiculo.AnoVehiculo)) & Space(2) & (IIf(vehiculo.VINVehiculo.Length = 0, "", vehiculo.VINVehiculo))

                lineas.Texto34 = FechaPresupuesto
                lineas.Texto36 = TituloPresupuesto
                ' For GT clients, the year of alias34 is written first, followed by a slash.
                lineas.Texto17 = IIf(ClienteGT, Year(reader2("alias34")) & "/", "")

                If Not esPresupuesto Then
                    lineas.Texto17 = lineas.Texto17 & Observaciones
                    If lineas.Texto17.Length > 0 Then
                        lineas.Texto17 = lineas.Texto17 & "/"
                        ' Str adds a leading space to positive numbers. For 77, Str gives " 77",
                        ' so longTexto is 5 and the loop from 0 to 5 appends six spaces.
                        Dim longTexto = 8 - Str(NumeroVentaImprimir).Length
                        For i = 0 To longTexto
                            lineas.Texto17 = lineas.Texto17 & " "

                        Next
                    End If
                End If
                lineas.Texto22 = TextoNumeroSeguro
                If Not IsDBNull(reader2("alias21")) Then

                    ' A value of -1 in alias21 sets the shared RECargoOk flag to "o". No other
                    ' value resets that flag.
                    If reader2("alias21") = -1 Then
                        RECargoOk = "o"

                    End If
                End If
                If Not esPresupuesto Then
                    ' Builds "Gestor autorizado: (X)", adds " (Y)" when alias29 exists, then ends
                    ' with alias35, or with alias34 when alias35 is null.
                    TextoObservaciones = "Gestor autorizado: " & "(" & IIf(IsDBNull(reader2("alias28")), "", reader2("alias28")) & ")"
                    TextoObservaciones = TextoObservaciones & (IIf(IsDBNull(reader2("alias29")), "", " (" & reader2("alias29") & ")"))
                    TextoObservaciones = TextoObservaciones & (IIf(IsDBNull(reader2("alias35")), reader2("alias34"), reader2("alias35")))
                End If
            Next
        End If

        ListadoVFSubinforme = New List(Of DatosListados)

        If Not NumeroVenta Then
            Consulta = "SELECT SuFacturaNo prefijofact,sufacturano numfact,sufacturafecha fechafact,factura from " & tablaLineas & " where FacturasAgrupadas=" & NumeroVentaImprimir
        Else
            Consulta = "SELECT SuFacturaNo prefijofact,sufacturano numfact,sufacturafecha fechafact,factura from " & tablaLineas & " where FacturasAgrupadas=" & NumeroVentaImprimir
        End If
        ' Subreport rows are the line-table records whose FacturasAgrupadas equals the printed
        ' number, ordered by numlinea.
        Consulta = Consulta & " ORDER BY numlinea"

        reader2 = AccesoBD.ConsultaBD_DataTableReader(Consulta)
        While reader2.Read
            ' Each grouped invoice becomes one subreport row that keeps its prefix, number, date
            ' and invoice flag. Each row also carries the current date and the decimal count.
            Dim factura As New DatosListados With {
                                    .Numerico1 = reader2("prefijofact"),
                                    .Numerico2 = reader2("numfact"),
                                    .Numerico3 = reader2("fechafact"),
                                    .Numerico4 = reader2("factura"),
                                    .Texto34 = FechaPresupuesto,
                                    .Numerico30 = numerodecimales
                                }
            ListadoVFSubinforme.Add(factura)
        End While
        ' Called after the subreport list is complete and before any rectification handling.
        QuitarOrdenTrabajo()

        ' Busca cabeceras de factura rectificativas
        Dim FacturasRectificativas As Boolean = False
        If Not esPresupuesto Then
            ' The starting total comes from the first header row. With no header row it
            ' starts at 0.
            Dim SumaFacturasRectificativas As Double = If(ListadoVF.Count > 0, ListadoVF(0).Numerico11, 0)

            ' Only the first matching record counts. Factura = 0 enables the line search, any
            ' other value sets ImportadoGT, and no record changes neither flag.
            Consulta = "SELECT  SuFacturaNo prefijofact,sufacturano numfact,sufacturafecha fechafact,factura from F_CABREC17 where SuFacturaSerie  = " & NumeroVentaImprimir
            reader2 = AccesoBD.ConsultaBD_DataTableReader(Consulta)
            If reader2.Read Then
                If reader2("factura") = 0 Then
                    FacturasRectificativas = True 'que lo busque en la tabla Ventas
                Else
                    'busca sino es cliente GT
                    ImportadoGT = True
                End If
            End If
            If FacturasRectificativas Then
                Dim BuscarPresupuesto As Boolean = True
                If tabla = "Presupuestos" Then
                    BuscarPresupuesto = False
                Else
                    BuscarPresupuesto = True
                End If
                ' Selects the line records of this number that have importadogt = 0, and adds
                ' their count as the Linea column.
                Consulta = "select ventaactual  prefijo,venta numpresupuesto, iva, (Select count(*)  from ventaslineas where numero  = " & NumeroVentaImprimir & " and importadogt=0 )  Linea from ventaslineas where numero  = " & NumeroVentaImprimir & " and importadogt=0"

                reader2 = AccesoBD.ConsultaBD_DataTableReader(Consulta)
                Dim dt = AccesoBD.ConsultaBD_DataTable(Consulta)
                If dt.Rows.Count > 0 Then
                    ImportadoGT = True ' Como es una rectificativa hay que poner el ok de negativo
                    For Each row As DataRow In dt.Rows
                        ' Each line's iva is subtracted from the running total and rounded away
                        ' from zero. For example, a start of 100 with iva values 21 and 10 gives
                        ' observations ending in "Total: 79" and then "Total: 69".
                        SumaFacturasRectificativas = Math.Round(SumaFacturasRectificativas - row("iva"), numerodecimales, MidpointRounding.AwayFromZero)
                        Dim Observacion = New DatosListados() With {.Texto1 = row("prefijo") & "/" & row("numpresupuesto") & " / Total: " & SumaFacturasRectificativas}
                        listaObservaciones.Add(Observacion)
                    Next
                End If

                ' When payments are shown, this label replaces "Nº Orden Trabajo:" on every header
                ' row.
                If MuestraPagos Then
                    For Each d In ListadoVF
                        d.Texto16 = "      PRE-AUTORIZACIÓN IMPORTE MÁXIMO"
                    Next
                End If
            End If

        End If
        ' These translated labels overwrite values set earlier in Texto20, Texto21, Texto22,
        ' Texto32, Texto33, Texto34, Texto36 and Texto45. In the result, those fields hold the
        ' labels.
        For Each encabezado As DatosListados In ListadoVF
            encabezado.Texto20 = traducirTexto(AccesoBD, "Presupuesto:")
            encabezado.Texto21 = traducirTexto(AccesoBD, "Matrícula:")
            encabezado.Texto22 = traducirTexto(AccesoBD, "Marca:")
            encabezado.Texto23 = traducirTexto(AccesoBD, "Modelo:")
            encabezado.Texto24 = traducirTexto(AccesoBD, "Kilómetros")
            encabezado.Texto28 = traducirTexto(AccesoBD, "CIF")
            encabezado.Texto29 = traducirTexto(AccesoBD, "VIN")
            encabezado.Texto44 = traducirTexto(AccesoBD, "Fecha matriculación")
            encabezado.Texto32 = traducirTexto(AccesoBD, "Vehículo:")
            encabezado.Texto33 = traducirTexto(AccesoBD, "Matrícula")

            encabezado.Texto34 = traducirTexto(AccesoBD, "Fecha de emisión")
            encabezado.Texto45 = traducirTexto(AccesoBD, "Tel.2")
            encabezado.Texto36 = traducirTexto(AccesoBD, "TITULO DOCUMENTO")
            encabezado.Texto37 = traducirTexto(AccesoBD, "Descripción")
            encabezado.Texto38 = traducirTexto(AccesoBD, "Cantidad")
            encabezado.Texto39 = traducirTexto(AccesoBD, "Importe")
            encabezado.Texto41 = traducirTexto(AccesoBD, "Total a pagar")
            encabezado.Texto42 = traducirTexto(AccesoBD, "Base Imponible")
            encabezado.Texto43 = traducirTexto(AccesoBD, "Condiciones generales y protección de datos")

        Next
        ' The lists are handed over by reference, not copied.
        listaResultado = ListadoVF
        listaSubInforme = ListadoVFSubinforme

    End Sub


End Class
