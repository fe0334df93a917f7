' Builds the data rows for the printout of one quote or home sale, identified by
' NumeroVentaImprimir and switched by esPresupuesto. The line items are read first, and their
' totals are summed into local accumulators. The document header is read next, and its values and
' those totals are copied onto every line row. Observation rows, payment notes and, for sales, a
' QR image come after that. The result is handed back through listaResultado, listaSubInforme and
' listaObservaciones. Header fields depend on totals from the first pass, so the two loops must
' keep this order.
Partial Public Class GenerarListadoVF

    Public Sub CrearListadoPresupuesto()
        ' Captured once; every row's Texto1 later receives this value.
        Dim nombre As String = nombreEmpresa

        ' Only quotes can set this, from UsarDatosEnvio. When true, the customer fields are taken
        ' from the texto0–texto6 columns instead of the regular address columns.
        Dim presupuestoEnvio As Boolean = False
        ' Sums PvpCIva plus PorcentajeRMesa for each line; when there is a tip, PorcentajeIM is
        ' subtracted once after the header is read.
        Dim importeTotal As Double = 0
        ' Stays 0 unless the header has a non-zero importeTotal or PorcentajeRE1_2; any non-zero
        ' value sets TieneIRPF at the end.
        Dim importeIVA As Double
        Dim importeRMESA As Double = 0
        Dim informe As String = ""

        ' RutaReportes names the header table and Separador names the line table. Quotes use
        ' RutasReportes.Presupuestos with "~", and the block below switches both for sales.
        Dim RutaReportes As String = RutasReportes.Presupuestos

        Dim Separador As String = "~"

        If Not esPresupuesto Then
            RutaReportes = RutasReportes.Ventas_Domicilio
            Separador = "!"
        End If
        If esPresupuesto Then
            presupuestoEnvio = UsarDatosEnvio()
        End If

        ' Becomes "1" when textoAdicional1 equals "C/IVA" in any letter case; it reaches the
        ' report as Texto36 on every row.
        Dim iva As String = "0"
        If UCase(textoAdicional1) = "C/IVA" Then
            iva = "1"
        End If

        ' When this is positive, the line and observation queries filter on IdDocumentoOrigen;
        ' otherwise they filter on IdDocumento = NumeroVentaImprimir.
        Dim contadoraux As Long = -1
        ' tienePropina decides whether PorcentajeIM is added to each line's price or taken out of
        ' the document totals.
        tienePropina = ComprobarVentasPropina(RutaReportes, NumeroVentaImprimir)


        ' The constant DESORDEN = 1 goes to Texto18 on every line row.
        Dim consulta As String = "Select 1 as DESORDEN, " & Separador & ".IdProducto, " & Separador & ".nombreproducto as DESCRIPCION, " & Separador & ".importeEuros, " _
         & Separador & ".Recargo, " & Separador & ".PorcentajeRMesa, " & Separador & ".PvpSIva, " & Separador & ".PvpCIva, " & Separador & ".PorcentajeIM"


        ' Only sales select the colour, size, room and bed columns, and the row loop reads them
        ' only under the same Not esPresupuesto test.
        If Not esPresupuesto Then
            consulta &= ", " & Separador & ".IdColor, " & Separador & ".NombreColor, " & Separador & ".IdTalla, " & Separador & ".NombreTalla, Habitacion, IdCama, NombreCama"
        End If

        If contadoraux > 0 Then
            consulta &= " FROM " & Separador & " WHERE " & Separador & ".IdDocumentoOrigen = " & contadoraux
        Else
            consulta &= " FROM " & Separador & " WHERE " & Separador & ".IdDocumento = " & NumeroVentaImprimir
        End If

        Dim DatosBD As DataTableReader = ConectorBasedeDatos.ConsultaBD_DataTableReader(consulta)

        Dim listadatos As New List(Of DatosListados)

        Dim importeTotalRecargo As Double = 0

        Dim observacion As String = ""
        Dim observacion2 As String = ""

        Dim entregado As Boolean = False
        Dim devuelto As Boolean = False
        ' Each line row becomes one DatosListados holding its own values; document-wide values are
        ' filled in after the header query.
        While DatosBD.Read


            Dim datoPresupuesto As DatosListados = New DatosListados

            datoPresupuesto.Numerico1 = NumeroVentaImprimir
            datoPresupuesto.Texto18 = DatosBD("DESORDEN")
            datoPresupuesto.Texto19 = DatosBD("DESCRIPCION")
            ' The "[ENTREGADO]" match is case-sensitive, while "[DEVUELTO]" is matched on the
            ' uppercased description; each flag stops checking once it is set.
            If Not entregado Then
                If DatosBD("DESCRIPCION").ToString.Contains("[ENTREGADO]") Then
                    entregado = True
                End If
            End If
            If Not devuelto Then
                If UCase(DatosBD("DESCRIPCION")).ToString.Contains("[DEVUELTO]") Then
                    devuelto = True
                End If
            End If

            datoPresupuesto.Numerico2 = DatosBD("importeEuros")

            datoPresupuesto.Numerico3 = DatosBD("Recargo")
            datoPresupuesto.Numerico4 = DatosBD("PorcentajeRMesa")

            datoPresupuesto.Numerico5 = DatosBD("PvpSIva")
            datoPresupuesto.Numerico6 = DatosBD("PvpCIva")
            ' Without a tip, PorcentajeIM is folded into the shown price, so PvpCIva 10 with
            ' PorcentajeIM 0.5 gives Numerico6 = 10.5. With a tip, Numerico6 stays at PvpCIva.
            If Not tienePropina Then
                datoPresupuesto.Numerico6 = DatosBD("PvpCIva") + DatosBD("PorcentajeIM")
            End If
            datoPresupuesto.Texto30 = ""
            ' Texto30 first gets the colour text, with the size appended when present. If a room
            ' is present, the room text replaces the colour text instead of being added to it:
            ' colour Rojo, size M, room 12, bed A ends as "Hab: 12 - A".
            If Not esPresupuesto Then
                If Not IsDBNull(DatosBD("IdColor")) Then
                    datoPresupuesto.Texto30 = "Color:" & DatosBD("NombreColor")
                    If Not IsDBNull(DatosBD("IdTalla")) Then
                        datoPresupuesto.Texto30 = datoPresupuesto.Texto30 & " - " & DatosBD("NombreTalla")
                    End If
                End If
                If Not IsDBNull(DatosBD("Habitacion")) Then
                    datoPresupuesto.Texto30 = "Hab: " & DatosBD("Habitacion")
                    If Not IsDBNull(DatosBD("IdCama")) Then
                        datoPresupuesto.Texto30 = datoPresupuesto.Texto30 & " - " & DatosBD("NombreCama")
                    End If
                End If
            End If
            ' The two totals differ by the table surcharge. Lines (PvpCIva 10, PorcentajeRMesa 1)
            ' and (5, 0) give importeTotalRecargo 15, importeTotal 16 and importeRMESA 1.
            importeTotalRecargo += DatosBD("PvpCIva")
            importeTotal += DatosBD("PvpCIva") + DatosBD("PorcentajeRMesa")


            importeRMESA += DatosBD("PorcentajeRMesa")
            listadatos.Add(datoPresupuesto)

        End While
        ' The reader is closed before the same variable is reassigned to the header query.
        DatosBD.Close()


        ' Falls back to logo_empresa.jpg in the startup folder unless the named file exists under
        ' the imagenes folder.
        Dim rutalogo As String = Application.StartupPath & "\logo_empresa.jpg"
        If IsDBNull(nombreArchivoLogo) Or nombreArchivoLogo.Length > 0 Then
            If System.IO.File.Exists(Application.StartupPath & "\imagenes\" & nombreArchivoLogo) Then
                rutalogo = Application.StartupPath & "\imagenes\" & nombreArchivoLogo
            End If
        End If


        ' Columns depend on the mode: quotes add the texto shipping columns, and sales add Pagado,
        ' UsuarioAnular, Cuenta, FechaPrimeraFactura and forma_pago. The LEFT JOIN keeps the
        ' header row even without a comment row, in which case FechaHora and Comentario come back
        ' as DBNull.
        consulta = "SELECT " & RutaReportes & ".Fecha, " & RutaReportes & ".Nombre, " & RutaReportes & ".Direccion2, " & RutaReportes & ".CodigoPostal, " _
            & RutaReportes & ".Provincia, " & RutaReportes & ".Pais, " & RutaReportes & ".Poblacion, " & RutaReportes & ".Telefono, " _
            & IIf(esPresupuesto, RutaReportes & ".texto0, texto2, texto3, texto5, texto6, ", "") _
            & IIf(Not esPresupuesto, RutaReportes & ".Pagado, UsuarioAnular, Cuenta, FechaPrimeraFactura, ", "") _
            & IIf(Not esPresupuesto, RutaReportes & ".forma_pago, ", "") _
            & "DF.FechaHora, " & RutaReportes & ".Email, " _
            & "importeTotal, " _
            & "PorcentajeRE1_2, " _
            & "PorcentajeIM, " _
            & "BaseIM, " _
            & "numeroDocumento, " _
            & "Documento1, " _
            & "IdPresupuesto, " _
            & "ListadoDatosAdicionales, " _
            & "DF.Comentario, " _
            & "Entregado, " _
            & "Repartidor, " _
            & "ImporteVuelta, " _
            & "NumeroEscalon, " _
            & "Mesa, " _
            & "Codigo, " _
            & "texto4, " _
            & "texto7, " _
            & "fechaDocumento" _
            & " FROM " & RutaReportes & " LEFT JOIN " & RutaReportes & "Comentario AS DF ON DF.IdDocumento = NumeroVenta" _
            & " WHERE " & RutaReportes & ".NumeroVenta = " & NumeroVentaImprimir
        DatosBD = ConectorBasedeDatos.ConsultaBD_DataTableReader(consulta)
        ' Without a header row, the line rows keep only their per-line values and none of the
        ' document-wide fields below are set.
        If DatosBD.Read Then
            ' Both checks can match; PorcentajeRE1_2 is tested second, so when both are non-zero
            ' informe ends as "Ventas a Domicilio" and importeIVA holds PorcentajeRE1_2.
            If Not IsDBNull(DatosBD("importeTotal")) Then
                If DatosBD("importeTotal") <> 0 Then
                    informe = "Presupuesto"
                    importeIVA = DatosBD("importeTotal")
                End If
            End If
            If Not IsDBNull(DatosBD("PorcentajeRE1_2")) Then
                If DatosBD("PorcentajeRE1_2") <> 0 Then
                    informe = "Ventas a Domicilio"
                    importeIVA = DatosBD("PorcentajeRE1_2")
                End If
            End If
            ' With a tip, PorcentajeIM is removed from both totals. Only importeTotalRecargo is
            ' rounded, using decimales and midpoint away from zero: 21.125 minus 1 gives 20.125,
            ' which becomes 20.13 at two decimals.
            If tienePropina Then
                importeTotal -= DatosBD("PorcentajeIM")
                importeTotalRecargo = Math.Round(importeTotalRecargo - DatosBD("PorcentajeIM"), decimales, MidpointRounding.AwayFromZero)
            End If
            ' Every row receives the same totals and header data, so the report can show document
            ' values from any row.
            For Each datosPresupuesto As DatosListados In listadatos
                datosPresupuesto.Texto31 = IIf(tienePropina, "ApartadoTotales", "")
                datosPresupuesto.Numerico30 = decimales
                datosPresupuesto.Numerico7 = importeTotal
                datosPresupuesto.Numerico8 = importeRMESA
                datosPresupuesto.Numerico9 = importeTotalRecargo
                ' BaseIM copied here is also read back from the first row as the opening pending
                ' balance for sale payments.
                datosPresupuesto.Numerico10 = DatosBD("PorcentajeIM")
                datosPresupuesto.Numerico11 = DatosBD("BaseIM")
                datosPresupuesto.Texto21 = informe
                datosPresupuesto.Numerico20 = importeIVA
                datosPresupuesto.Fecha1 = DatosBD("Fecha")
                datosPresupuesto.Texto20 = MedioPago
                ' A positive numeroDocumento fills the customer block. Otherwise the fixed label
                ' "Familia" is used and the address fields are blanked.
                If DatosBD("numeroDocumento") > 0 Then
                    Dim nombre1 As String = ""
                    Dim nombre2 As String = ""
                    Dim DNI As String = ""
                    Dim DIR1 As String = ""
                    Dim DIR2 As String = ""
                    Dim CodPostal As String = ""
                    Dim Municipio As String = ""
                    Dim Pais As String = ""
                    Dim Telefono As String = ""
                    Dim agregaClienteAsociado As Boolean = False
                    If mostrarClienteAsociado Then
                        ' Runs once per line row when mostrarClienteAsociado is set, reading only
                        ' the first DOCUMENTO row whose DOCUMENTOId is the sale number and whose
                        ' numerodocumento is 0.
                        Dim consultaClienteAsociado As String = "Select * FROM DOCUMENTO WHERE DOCUMENTOId=" & NumeroVentaImprimir & " and numerodocumento =0 "
                        Dim DatosClienteAsociado As DataTableReader = ConectorBasedeDatos.ConsultaBD_DataTableReader(consultaClienteAsociado)
                        If DatosClienteAsociado.Read Then
                            nombre1 = IIf(IsDBNull(DatosClienteAsociado("Nombre")), "", DatosClienteAsociado("Nombre"))
                            nombre2 = IIf(IsDBNull(DatosClienteAsociado("apellido1")), "", DatosClienteAsociado("apellido1"))
                            DNI = IIf(IsDBNull(DatosClienteAsociado("Documento")), "", DatosClienteAsociado("Documento"))
                            DIR1 = IIf(IsDBNull(DatosClienteAsociado("Direccion")), "", DatosClienteAsociado("Direccion"))
                            DIR2 = IIf(IsDBNull(DatosClienteAsociado("Direccion2")), "", DatosClienteAsociado("Direccion2"))
                            CodPostal = IIf(IsDBNull(DatosClienteAsociado("CodigoPostal")), "", DatosClienteAsociado("CodigoPostal"))
                            Municipio = IIf(IsDBNull(DatosClienteAsociado("Municipio")), "", DatosClienteAsociado("Municipio"))
                            Pais = IIf(IsDBNull(DatosClienteAsociado("Pais")), "", DatosClienteAsociado("Pais"))
                            Telefono = IIf(IsDBNull(DatosClienteAsociado("Telefono")), "", DatosClienteAsociado("Telefono"))

                            agregaClienteAsociado = True
                        End If
                        DatosClienteAsociado.Close()

                    End If

                    ' The associated customer puts apellido1 in Texto10 and Direccion in Texto15;
                    ' the header path puts province or shipping text in those same fields.
                    If agregaClienteAsociado Then
                        datosPresupuesto.Texto8 = nombre1
                        datosPresupuesto.Texto9 = DIR2
                        datosPresupuesto.Texto10 = nombre2
                        datosPresupuesto.Texto11 = CodPostal
                        datosPresupuesto.Texto12 = Pais
                        datosPresupuesto.Texto13 = Municipio
                        datosPresupuesto.Texto14 = DNI
                        datosPresupuesto.Texto15 = DIR1
                        datosPresupuesto.Texto45 = Telefono
                    Else
                        datosPresupuesto.Texto8 = IIf(IsDBNull(DatosBD("Nombre")), "", DatosBD("Nombre"))
                        datosPresupuesto.Texto9 = IIf(IsDBNull(DatosBD("Direccion2")), "", DatosBD("Direccion2"))
                        datosPresupuesto.Texto11 = IIf(IsDBNull(DatosBD("CodigoPostal")), "", DatosBD("CodigoPostal"))
                        ' The texto0–texto6 columns exist only in the quote version of the header
                        ' query, so this branch needs esPresupuesto as well as presupuestoEnvio.
                        If esPresupuesto And presupuestoEnvio Then
                            datosPresupuesto.Texto10 = IIf(IsDBNull(DatosBD("texto0")), "", DatosBD("texto0"))
                            datosPresupuesto.Texto12 = IIf(IsDBNull(DatosBD("texto6")), "", DatosBD("texto6"))
                            datosPresupuesto.Texto13 = IIf(IsDBNull(DatosBD("texto5")), "", DatosBD("texto5"))
                            datosPresupuesto.Texto14 = IIf(IsDBNull(DatosBD("texto2")), "", DatosBD("texto2"))
                            datosPresupuesto.Texto15 = IIf(IsDBNull(DatosBD("texto3")), "", DatosBD("texto3"))
                        Else
                            datosPresupuesto.Texto10 = IIf(IsDBNull(DatosBD("Provincia")), "", DatosBD("Provincia"))
                            datosPresupuesto.Texto12 = IIf(IsDBNull(DatosBD("Pais")), "", DatosBD("Pais"))
                            datosPresupuesto.Texto13 = IIf(IsDBNull(DatosBD("Poblacion")), "", DatosBD("Poblacion"))
                            datosPresupuesto.Texto14 = IIf(IsDBNull(DatosBD("Documento1")), "", DatosBD("Documento1"))
                            datosPresupuesto.Texto15 = IIf(IsDBNull(DatosBD("Email")), "", DatosBD("Email"))
                        End If
                        datosPresupuesto.Texto45 = IIf(IsDBNull(DatosBD("Telefono")), "", DatosBD("Telefono"))
                    End If

                Else
                    datosPresupuesto.Texto8 = "Familia"
                    datosPresupuesto.Texto9 = ""
                    datosPresupuesto.Texto10 = ""
                    datosPresupuesto.Texto11 = ""
                    datosPresupuesto.Texto12 = ""
                    datosPresupuesto.Texto13 = ""

                    datosPresupuesto.Texto14 = ""
                    datosPresupuesto.Texto15 = ""
                End If
                ' This label can be replaced later by "Pagos" when sale payments are shown.
                datosPresupuesto.Texto16 = IIf(esPresupuesto, "Presupuesto: ", "Venta a domicilio: ")

                datosPresupuesto.Texto1 = IIf(nombre.Length = 0, 0, nombre)
                ' Each empty company field is replaced by a fixed placeholder text, except the
                ' postcode, which stays empty.
                datosPresupuesto.Texto2 = IIf(cifEmpresa.Length = 0, "BIF", cifEmpresa)
                datosPresupuesto.Texto7 = IIf(telefonoEmpresa.Length = 0, "600000000", telefonoEmpresa)
                datosPresupuesto.Texto3 = IIf(direccionEmpresa.Length = 0, "Calle Ejemplo 1", direccionEmpresa)
                datosPresupuesto.Texto6 = IIf(ciudadEmpresa.Length = 0, "safasdfadsfasdfd", ciudadEmpresa)
                datosPresupuesto.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                datosPresupuesto.Texto5 = IIf(paisEmpresa.Length = 0, "Mi País 123", paisEmpresa)

                datosPresupuesto.Texto25 = IIf(textoAdicional1.Length = 0, "", textoAdicional1)
                datosPresupuesto.Texto26 = IIf(textoAdicional2.Length = 0, "", textoAdicional2)
                datosPresupuesto.Texto27 = IIf(textoAdicional3.Length = 0, "", textoAdicional3)
                datosPresupuesto.Texto34 = Fecha
                datosPresupuesto.Texto35 = rutalogo
                datosPresupuesto.Texto36 = iva

                ' The document number prefix is the year of the header Fecha plus "/" when
                ' mostrarAnoEnNumero is set. Sales then append serieDocumento and, if the prefix
                ' is not empty, a "/" followed by zeros.
                datosPresupuesto.Texto17 = IIf(mostrarAnoEnNumero, Year(CDate(DatosBD("Fecha"))) & "/", "")
                If Not esPresupuesto Then
                    datosPresupuesto.Texto17 &= serieDocumento
                    If datosPresupuesto.Texto17.Length > 0 Then
                        datosPresupuesto.Texto17 &= "/"
                        ' Str gives non-negative numbers a leading space, so sale 125 gives " 125"
                        ' of length 4. rellenoFech is then 4, and the loop from 0 to 4 appends
                        ' five zeros: serie "A" without year yields "A/00000".
                        Dim rellenoFech As Integer = 8 - Str(NumeroVentaImprimir).Length
                        For dconta As Integer = 0 To rellenoFech
                            datosPresupuesto.Texto17 &= "0"
                        Next
                    End If

                End If

                datosPresupuesto.Texto22 = textoPie
                datosPresupuesto.Texto28 = textoPie2
                datosPresupuesto.Numerico29 = anchoLogo
                datosPresupuesto.Numerico28 = altoLogo
                ' A FechaHora of -1 in the comment row marks the document as annulled.
                ' observacion, once set, drives the annulment notes added further down.
                If Not IsDBNull(DatosBD("FechaHora")) Then
                    If DatosBD("FechaHora") = -1 Then
                        observacion = "Anulada"
                    End If

                End If
                ' observacion2 is rebuilt for each row from the payment type, the optional user
                ' and account, and FechaPrimeraFactura, falling back to Fecha when that is null.
                If Not esPresupuesto Then
                    observacion2 = "Tipo de pago: " & IIf(IsDBNull(DatosBD("Pagado")), "", DatosBD("Pagado"))
                    observacion2 &= IIf(IsDBNull(DatosBD("UsuarioAnular")), "", ", " & DatosBD("UsuarioAnular"))
                    observacion2 &= IIf(IsDBNull(DatosBD("Cuenta")), "", ", " & DatosBD("Cuenta"))
                    observacion2 &= " - Fecha: "
                    observacion2 &= IIf(IsDBNull(DatosBD("FechaPrimeraFactura")), DatosBD("Fecha"), DatosBD("FechaPrimeraFactura"))
                End If

                ' Quote footers get IVA_VDI and the header ImporteTotal appended after textoPie.
                If esPresupuesto Then
                    If Not IsDBNull(DatosBD("ImporteTotal")) Then
                        datosPresupuesto.Texto22 &= FuncionesComunes.IVA_VDI & DatosBD("ImporteTotal")

                    End If
                End If
                ' Memo1 is left unset when there are no document observations.
                If observacionesDocumento.Length > 0 Then
                    datosPresupuesto.Memo1 = observacionesDocumento
                End If

                ' forma_pago is selected only for sales, so this read must stay inside the same
                ' mode test.
                If Not esPresupuesto Then
                    If Not IsDBNull(DatosBD("forma_pago")) Then
                        datosPresupuesto.Texto56 = "Forma Pago:" & DatosBD("forma_pago")
                    End If
                End If

            Next
        End If

        ' Rows for the sub-report, taken from the observations table that belongs to the line
        ' table.
        Dim listadatosSubInforme As New List(Of DatosListados)

        ' The tip variants add a constant Propina column; all variants are sorted by linea.
        If contadoraux > 0 Then
            If Not tienePropina Then
                consulta = "SELECT *  From " & Separador & "Observaciones Where iddocumentoorigen= " & contadoraux
            Else
                consulta = "SELECT *, 1 As Propina From " & Separador & "Observaciones Where iddocumentoorigen= " & contadoraux
            End If
        Else
            If Not tienePropina Then
                consulta = "SELECT *  From " & Separador & "Observaciones Where iddocumento= " & NumeroVentaImprimir
            Else
                consulta = "SELECT *, 1 As Propina From " & Separador & "Observaciones Where iddocumento= " & NumeroVentaImprimir
            End If
        End If
        consulta &= " order by linea"

        DatosBD = ConectorBasedeDatos.ConsultaBD_DataTableReader(consulta)

        While DatosBD.Read
            ' Rows with NumeradorDocumento 0 are skipped, so only numbered references reach the
            ' sub-report.
            If DatosBD("NumeradorDocumento") <> 0 Then
                Dim datoSubinforme As New DatosListados
                datoSubinforme.Numerico1 = DatosBD("NumeradorDocumento")
                datoSubinforme.Numerico2 = DatosBD("LineaAlbaranD")
                datoSubinforme.Numerico3 = DatosBD("Cantidad")
                datoSubinforme.Numerico4 = DatosBD("Unidad")
                datoSubinforme.Texto34 = Fecha
                datoSubinforme.Numerico30 = decimales
                listadatosSubInforme.Add(datoSubinforme)
            End If
        End While

        ' Becomes true when payment lines are added or when the comment row has a non-zero
        ' Habitacion; either way the annulment and tax notes below are skipped.
        Dim ultimoComent As Boolean = False

        ' Called before anything is appended to listaObservaciones in the rest of this method.
        InicializarObservaciones()


        If Not esPresupuesto Then
            ' Index 0 is read here only when there are line rows, otherwise the balance starts at
            ' 0. BaseIM, copied onto every row, is the starting amount for the pending balance.
            Dim importeApagar As Double = If(listadatos.Count > 0, listadatos(0).Numerico11, 0)
            Dim hayNumeroHabitacion As Boolean = False


            ' Only the first comment row counts: Habitacion 0 enables the payment listing, and any
            ' other value just sets ultimoComent.
            consulta = "Select det.Habitacion From Comentario Det where det.iddocumento=" & NumeroVentaImprimir
            DatosBD = ConectorBasedeDatos.ConsultaBD_DataTableReader(consulta)
            If DatosBD.Read Then
                If DatosBD("Habitacion") = 0 Then
                    hayNumeroHabitacion = True
                Else
                    ultimoComent = True
                End If
            End If
            If hayNumeroHabitacion Then
                Dim escala As Boolean = True
                ' Inside this sale-only block RutaReportes was already set to Ventas_Domicilio, so
                ' escala comes out False. Concatenated into the SQL, it compares Escalonado with
                ' the text 'False'.
                If RutaReportes = RutasReportes.Ventas_Domicilio Then
                    escala = False

                Else
                    escala = True

                End If

                consulta = "Select Fecha, Importe, FormaPago From Pagos where iddocumento=" & NumeroVentaImprimir & " and Escalonado='" & escala & "'"
                consulta &= " order by Fecha"
                DatosBD = ConectorBasedeDatos.ConsultaBD_DataTableReader(consulta)
                Dim tablaPagos As DataTable = ConectorBasedeDatos.ConsultaBD_DataTable(consulta)
                ' Each payment, in date order, lowers the running balance, which is rounded like
                ' the totals. With BaseIM 100 and payments of 30 then 45.5, the lines show
                ' Pendiente 70 and then 24.5.
                If tablaPagos.Rows.Count > 0 Then
                    ultimoComent = True
                    For Each fila As DataRow In tablaPagos.Rows
                        importeApagar = Math.Round(importeApagar - fila("Importe"), decimales, MidpointRounding.AwayFromZero)
                        Dim datos As New DatosListados
                        datos.Texto1 = fila("Fecha") & " - Importe: " & fila("Importe") & " - " & fila("FormaPago") & " - Pendiente: " & importeApagar
                        listaObservaciones.Add(datos)
                    Next
                End If
                ' MuestraPagos relabels the Texto16 heading of every line row as "Pagos",
                ' replacing the label set earlier.
                If MuestraPagos Then
                    For Each datoLineas As DatosListados In listadatos
                        datoLineas.Texto16 = "Pagos"
                    Next
                End If

            End If

        End If
        ' When nothing set ultimoComent, an annulled document gets two notes, the annulment and
        ' observacion2. Otherwise a note about tax-inclusive amounts is added when the first row's
        ' BaseIM is non-zero.
        If Not ultimoComent Then

            If observacion.Length > 0 Then
                Dim datosObs As New DatosListados
                datosObs.Texto1 = "-> [HAB. ANULADA] " & observacion
                listaObservaciones.Add(datosObs)
                datosObs = New DatosListados
                datosObs.Texto1 = "-> " & observacion2
                listaObservaciones.Add(datosObs)
            Else

                If listadatos.Count > 0 AndAlso listadatos(0).Numerico11 <> 0 Then
                    Dim datosObs As New DatosListados
                    datosObs.Texto1 = IIf(esPresupuesto, "Presupuesto: ", "Venta a domicilio: ") & "importes con impuestos incluidos"
                    listaObservaciones.Add(datosObs)
                End If
            End If
        End If


        If Not esPresupuesto Then
            ' The QR URL comes from the DOCUMENTO row for this sale; a null value is read as
            ' empty, and then no QR is produced.
            If VerifactuActivado Then
                Dim qr As String = ""
                Dim UrlVerifactu As String = ""
                If VerifactuActivado Then
                    Dim url As DataTableReader = ConectorBasedeDatos.ConsultaBD_DataTableReader("SELECT urlCaracteristicasQRVeriFactu FROM DOCUMENTO WHERE numeroventa=" & NumeroVentaImprimir)
                    If url.Read Then
                        UrlVerifactu = IIf(IsDBNull(url("urlCaracteristicasQRVeriFactu")), "", url("urlCaracteristicasQRVeriFactu"))
                    End If
                    url.Close()

                    ' In online VeriFactu mode, every line row carries the fixed notice text in
                    ' Texto32.
                    If FuncionesComunes.VeriFactuModoOnline(ConectorBasedeDatos) Then
                        For Each datoLineas As DatosListados In listadatos
                            datoLineas.Texto32 = "AVISO: Documento prescrito en sistema VERIFACTU. El proveedor de software advierte que la presentación de este registro y recepción por la AEAT puede ser inexistente o diferente en sus datos. Puede... "
                        Next
                    End If


                    Dim anchoQr As Single = 30
                    Dim texto As String = UrlVerifactu
                    If texto.Length > 0 Then
                        Dim backColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
                        Dim iBackColor = backColor.ToArgb()
                        Dim foreColor = System.Drawing.Color.FromArgb(255, 0, 0, 0)
                        Dim iForeColor = foreColor.ToArgb()

                        ' The encoder is set up for byte mode at scale 3, drawing black modules on
                        ' a white background.
                        Dim l_objGenCode = New ThoughtWorks.QRCode.Codec.QRCodeEncoder

                        l_objGenCode.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                        l_objGenCode.QRCodeScale = Integer.Parse(3)
                        l_objGenCode.QRCodeVersion = 0
                        l_objGenCode.QRCodeBackgroundColor = Color.FromArgb(iBackColor)
                        l_objGenCode.QRCodeForegroundColor = System.Drawing.Color.FromArgb(iForeColor)

                        Try

                            Dim imagen As System.Drawing.Image
                            ' The image is written to qrFact.png in the startup folder,
                            ' overwriting any earlier file, and its path is set on every row. Any
                            ' exception while encoding or saving is caught and ignored, and the
                            ' rows are then left without a QR path.
                            imagen = l_objGenCode.Encode(texto, System.Text.Encoding.UTF8)
                            anchoQr = imagen.Height
                            imagen.Save(Application.StartupPath & "\qrFact.png", System.Drawing.Imaging.ImageFormat.Png)
                            imagen.Dispose()
                            For Each datoLineas As DatosListados In listadatos
                                datoLineas.Texto33 = Application.StartupPath & "\qrFact.png"
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                End If

            End If
        End If
        ' Runs after every other field is filled, so these translated labels win over anything
        ' written earlier to the same properties, such as Texto31 and Texto45.
        For Each datoLineas As DatosListados In listadatos
            datoLineas.Texto48 = traducirTexto(ConectorBasedeDatos, "IVA")
            datoLineas.Texto51 = traducirTexto(ConectorBasedeDatos, "C.IVA")
            datoLineas.Texto29 = traducirTexto(ConectorBasedeDatos, "UNDS")
            datoLineas.Texto31 = traducirTexto(ConectorBasedeDatos, "Comentarios")
            datoLineas.Texto52 = traducirTexto(ConectorBasedeDatos, "PROPINA")

            datoLineas.Texto53 = traducirTexto(ConectorBasedeDatos, "F. Pago:")
            datoLineas.Texto45 = traducirTexto(ConectorBasedeDatos, "NIF:  ")
            datoLineas.Texto44 = traducirTexto(ConectorBasedeDatos, "Recargo:")
            datoLineas.Texto47 = traducirTexto(ConectorBasedeDatos, "IGIC:")
            datoLineas.Texto46 = traducirTexto(ConectorBasedeDatos, "Total:")
            datoLineas.Texto37 = traducirTexto(ConectorBasedeDatos, "Cta:")
            datoLineas.Texto38 = traducirTexto(ConectorBasedeDatos, "Fecha:")
            datoLineas.Texto39 = traducirTexto(ConectorBasedeDatos, "Vendedor:")
            datoLineas.Texto40 = traducirTexto(ConectorBasedeDatos, "T. Fact.")
            datoLineas.Texto43 = traducirTexto(ConectorBasedeDatos, "C. Fact.")
            datoLineas.Texto41 = traducirTexto(ConectorBasedeDatos, "Observaciones")
            datoLineas.Texto42 = traducirTexto(ConectorBasedeDatos, "N.Comanda:")
            datoLineas.Texto50 = traducirTexto(ConectorBasedeDatos, "Abono a Factura.")
        Next
        ' The results are published only through these class fields, which the caller reads after
        ' this method returns.
        listaResultado = listadatos
        listaSubInforme = listadatosSubInforme

        ' TieneIRPF is only ever set to true here and never reset, so a value left from an earlier
        ' document stays in place.
        If Not importeIVA = 0 Then
            TieneIRPF = True
        End If

    End Sub
End Class
