Imports System.Data.OleDb
Imports System.Threading
Imports System.Math
''' <summary>
''' Builds a sales listing in two stages. A worker thread gathers invoice rows from the main
''' connection into a table on the reporting connection. The calling thread then shows either a
''' report viewer or a no-data notice.
''' </summary>
Public Class Listado_Ventas_F
    ''' <summary>
    ''' The store name, postcode and town are read once in the constructor from the first row of the
    ''' store query. Each one stays empty when there is no row or the column is null.
    ''' </summary>
    Dim NombreTienda As String = ""
    Dim CPTienda As String = ""
    Dim Poblacion As String = ""
    ''' <summary>
    ''' Holds the town and postcode with single quotes doubled, joined by a translated separator.
    ''' DatosFacturascn concatenates it, unescaped again, into a statement on the reporting
    ''' connection.
    ''' </summary>
    Public espacio As String = ""
    ''' <summary>
    ''' The raw main connection. ObtenerDisco_Procesador tests its connection string, and both wait
    ''' forms and the per-run copy made by CrearListadoVentasTicketBai receive it.
    ''' </summary>
    Private cx As OleDbConnection
    ''' <summary>
    ''' Wraps the main connection and is used for every read query. cnInf wraps the reporting
    ''' connection and is used for writes and for the row-existence check.
    ''' </summary>
    Private cn As ConexionNet
    Private cnInf As ConexionNet
    Private tipoPrograma As String
    Private migracion As Boolean
    ''' <summary>
    ''' The same reporting connection as cnInf, but unwrapped, because the OleDbDataAdapter in
    ''' DatosFacturascn needs an OleDbConnection.
    ''' </summary>
    Private CadConexion As OleDbConnection
    Private PosicionRelativa As System.Drawing.Point
    Private TamFormulario As System.Drawing.Size
    Private ColorFrm As ColorearNet
    Private Redimensionar As RedimensionarNet
    Private idioma As String
    ''' <summary>
    ''' FechaD, FechaH, Clientes and Tienda are only assigned on the worker copy in
    ''' CrearListadoVentasTicketBai, just before its thread starts.
    ''' </summary>
    Private FechaD As Date
    Private FechaH As Date
    Private Clientes As Boolean
    Private Tienda As String
    Private Serie As String
    Private NumFacturas As Long
    Private NumRegistros As Long
    Private orden As String
    Private Sentido As Boolean
    Private NumDetalle As Long
    Private COD_FORMA_PAGO1 As String = ""
    Private DES_FORMA_PAGO1 As String = ""
    ''' <summary>
    ''' Format used for dates embedded in query text. The constructor swaps it when the connection
    ''' string matches either barcode marker, so every query of that instance uses the alternative
    ''' format.
    ''' </summary>
    Private formato_fecha_hora As String = g.traducirFrase(76991)
    Private FacturasCodBarras As Boolean = False
    Public FacturasPeruChile As Boolean = False
    ''' <summary>
    ''' Set to True only when the query in the constructor returns at least one row. Otherwise it
    ''' keeps False.
    ''' </summary>
    Public Doblenumeracion As Boolean = False
    ''' <summary>
    ''' Starts as True and is overwritten from the store row. A null column falls back to a
    ''' translated phrase, which is converted to Boolean on assignment.
    ''' </summary>
    Public impuestoincluido As Boolean = True
    Private FechaInf As Date
    Private NumFacturas_Inf As Long
    Private NumRegistros_Inf As Long
    Private bDatosGenerales As Boolean = False

    ''' <summary>
    ''' Wraps both connections, copies the window placement and colour settings, and loads the store
    ''' data used in later headers. It then runs ObtenerDisco_Procesador and the numbering check,
    ''' and finally picks the date format from the main connection string.
    ''' </summary>
    Public Sub New(_conexion As OleDbConnection, _conexionInformes As OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size,
                   _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)
        cn = New ConexionNet(_conexion)
        cnInf = New ConexionNet(_conexionInformes)
        CadConexion = _conexionInformes
        tipoPrograma = _tipo_programa
        migracion = _migracion

        cx = _conexion
        PosicionRelativa = _posicionEspera
        TamFormulario = _tamañoEspera
        ColorFrm = _colorEspera
        Redimensionar = _tamEspera
        idioma = _idiomaTrad
        ' Only the first row is read. With no row, all three store strings stay empty and
        ' impuestoincluido keeps True.
        Dim dtrDatos As DataTableReader = cn.ConsultaBD_DataTableReader(g.traducirFrase(77012))
        If dtrDatos.Read Then
            ' IIf evaluates both branches, so the column is looked up even when it is null. The
            ' null case yields "".
            NombreTienda = IIf(IsDBNull(dtrDatos(g.traducirFrase(12995))) = True, "", dtrDatos(g.traducirFrase(12995)))
            CPTienda = IIf(IsDBNull(dtrDatos(g.traducirFrase(16177))) = True, "", dtrDatos(g.traducirFrase(16177)))
            Poblacion = IIf(IsDBNull(dtrDatos(g.traducirFrase(18114))) = True, "", dtrDatos(g.traducirFrase(18114)))
            impuestoincluido = IIf(IsDBNull(dtrDatos(g.traducirFrase(14863))) = True, g.traducirFrase(77135), dtrDatos(g.traducirFrase(14863)))
        End If
        ' For example, Poblacion "L'Eliana" and CPTienda "46183" give "L''Eliana", then the
        ' separator, then "46183". This keeps the text usable inside a quoted SQL literal.
        espacio = Replace(Poblacion, "'", "''") & g.traducirFrase(77144) & Replace(CPTienda, "'", "''")

        Dim disco As String = ""
        Dim Procesador As String = ""

        ' Opens and closes its own connection to fill the two local variables.
        ObtenerDisco_Procesador(disco, Procesador)

        dtrDatos = cn.ConsultaBD_DataTableReader(g.traducirFrase(77153))
        If dtrDatos.Read Then
            Doblenumeracion = True
        End If
        dtrDatos.Close()

        ' Both connection strings are lower-cased before the test, so the match ignores case.
        ' Either marker alone enables barcode mode.
        If LCase(cn._conexion.ConnectionString).Contains(g.traducirFrase(627)) Or
            LCase(cn._conexion.ConnectionString).Contains(g.traducirFrase(10634)) Then
            FacturasCodBarras = True
            formato_fecha_hora = g.traducirFrase(77291)
        End If
    End Sub
    ''' <summary>
    ''' Resets both outputs to "" so they stay empty when the query returns no row. The connection
    ''' string is built from the application startup path by default, but from tipoPrograma when the
    ''' main connection string contains the marker.
    ''' </summary>
    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim dbConexion As String = g.traducirFrase(35792) & Application.StartupPath & g.traducirFrase(68479)
        If LCase(cx.ConnectionString).Contains(g.traducirFrase(68510)) Then
            dbConexion = g.traducirFrase(68523) & tipoPrograma & g.traducirFrase(68479)
        End If
        ' This connection exists only for this one query and is closed before returning.
        Dim cn2 As New OleDbConnection(dbConexion)
        cn2.Open()
        Dim cBD As New ConexionNet(cn2)
        Dim dr As DataTableReader = cBD.ConsultaBD_DataTableReader(g.traducirFrase(68636))
        If dr.Read Then
            disco = dr(g.traducirFrase(68697))
            procesador = dr(g.traducirFrase(68708))
        End If
        cn2.Close()
    End Sub
    ''' <summary>
    ''' Shows a wait form modally, then checks cnInf for rows. If rows exist, it opens the viewer on
    ''' the given embedded report. If not, it shows a no-data form centred over the stored window
    ''' area.
    ''' </summary>
    Private Sub MuestraEsperaGrafico(ByVal informe As String, Optional ByVal ImpresoraActual As String = "")
        Dim MiEspera As New frmEspera(cx, PosicionRelativa, TamFormulario, ColorFrm, Redimensionar, idioma)
        ' ShowDialog blocks, so the existence check runs only after this wait form closes.
        MiEspera.ShowDialog()
        If ExistenDatos(cnInf) Then
            Dim frmGrafico As New frmGrafico_tpv()
            frmGrafico.ReportViewer1.LocalReport.ReportEmbeddedResource = informe
            ' The viewer's printer is overridden only when a non-empty name is passed. The default
            ' "" keeps the viewer's own printer.
            If ImpresoraActual.Length > 0 Then
                frmGrafico.ReportViewer1.PrinterSettings.PrinterName = ImpresoraActual
            End If
            frmGrafico.Show()
        Else
            Dim NoHayDatos As New frmNoHayDatos()
            ' Centres vertically. For example, Y = 100, area height = 600 and form height = 200
            ' give Top = 100 + (300 − 100) = 400. The horizontal position uses the same
            ' arithmetic.
            NoHayDatos.Top = PosicionRelativa.Y + (TamFormulario.Height / 2 - NoHayDatos.Height / 2)
            NoHayDatos.Left = PosicionRelativa.X + (TamFormulario.Width / 2 - NoHayDatos.Width / 2)
            NoHayDatos.BackColor = ColorFrm.ObtenercolorHijo
            NoHayDatos.Show()
        End If
    End Sub
    ''' <summary>
    ''' Runs a count query on the given connection. The result is True only when the first row's
    ''' count column is above zero, and False when no row is returned.
    ''' </summary>
    Friend Function ExistenDatos(ByVal cBD As ConexionNet) As Boolean
        Dim bExisten As Boolean = False
        Dim dr As DataTableReader = cBD.ConsultaBD_DataTableReader(g.traducirFrase(68719))
        If dr.Read Then
            If dr(g.traducirFrase(3664)) > 0 Then bExisten = True
        End If
        dr.Close()
        Return bExisten
    End Function

    ''' <summary>
    ''' A separate instance that the worker thread runs on. The filters are set on it, not on the
    ''' instance handling the UI.
    ''' </summary>
    Dim Objeto As Listado_Ventas_F
    Private t As Thread
    Private filtro As String = ""
    Private _filtroVentas As String = ""
    ''' <summary>
    ''' Creates a fresh instance with the same connections and settings, which re-runs the
    ''' constructor queries, and copies the period and filters onto it. It then runs DatosFacturascn
    ''' on a thread while a non-modal wait form stays up, and opens the report once the thread ends.
    ''' </summary>
    Public Sub CrearListadoVentasTicketBai(desde As Date, hasta As Date, List_Completo As Boolean,
                                           tiendaSel As String, Optional _filtro As String = "",
                                           Optional _filtroVentas As String = "")
        Objeto = New Listado_Ventas_F(cx, CadConexion, PosicionRelativa, TamFormulario, ColorFrm,
                                      Redimensionar, idioma, tipoPrograma, migracion)

        Objeto.FechaD = desde
        Objeto.FechaH = hasta
        Objeto.Clientes = List_Completo
        Objeto.Tienda = tiendaSel
        Objeto.filtro = _filtro
        Objeto._filtroVentas = _filtroVentas
        t = New Thread(AddressOf Objeto.DatosFacturascn)
        t.Start()
        Dim FormEspera As New frmEspera(cx, PosicionRelativa, TamFormulario, ColorFrm, Redimensionar, idioma)
        FormEspera.Show()
        Dim ContinuarEspera As Boolean = True
        ' Polls IsAlive while Application.DoEvents keeps the UI pumping. On the pass where the
        ' thread is found finished, the wait form is closed and the loop exits.
        Do
            ContinuarEspera = t.IsAlive
            Application.DoEvents()
            If ContinuarEspera = False Then FormEspera.Cerrar()
        Loop While ContinuarEspera
        ' The report is requested only after the worker has written all rows to the reporting
        ' table.
        Call MuestraEsperaGrafico(g.traducirFrase(68802))
    End Sub
    ''' <summary>
    ''' Runs an initial statement on the reporting connection and loads the target table's schema
    ''' through the adapter. It then appends rows from up to five date-range queries chosen by
    ''' _filtroVentas, inserts them all with one Update, and writes a header statement with the
    ''' store data and period.
    ''' </summary>
    Private Sub DatosFacturascn()
        Dim cadena As String = ""
        Dim DtrDatos As DataTableReader
        Dim precio As Double = 0
        Dim PVP As Double = 0
        Dim Importe_Linea As Double = 0
        Dim TOTAL As Double = 0
        Dim Importe_ReRe As Double = 0
        Dim Aplicar_ReRe As Boolean = False
        Dim Total_ReRe As Double

        ' Runs before the adapter fills dtFacturas, so the fill sees whatever state this statement
        ' leaves.
        cnInf.GrabacionBD(g.traducirFrase(68893))

        Dim dtFacturas As New DataTable
        Dim daFacturas As New OleDb.OleDbDataAdapter(g.traducirFrase(68934), CadConexion)
        Dim cmFacturas As New System.Data.OleDb.OleDbCommandBuilder(daFacturas)
        ' The generated insert command is what Update uses at the end for every row added below.
        daFacturas.InsertCommand = cmFacturas.GetInsertCommand(True)
        Dim drFacturas As DataRow
        daFacturas.Fill(dtFacturas)

        ' An empty _filtroVentas runs every block. A non-empty value skips these first two queries
        ' and runs only the block whose translated value it equals.
        If Me._filtroVentas = "" Then

            ' Each query is assembled as: fixed prefix, formatted start date, fixed middle,
            ' formatted end date, fixed suffix.
            cadena = g.traducirFrase(68979) & Format(FechaD, formato_fecha_hora) & g.traducirFrase(70331) & Format(FechaH, formato_fecha_hora) & g.traducirFrase(70346)

            ' A non-empty filtro is inserted verbatim between two fixed fragments. An empty one
            ' adds nothing.
            If filtro.Length > 0 Then
                cadena = cadena & g.traducirFrase(70351) & filtro & g.traducirFrase(886)
            End If

            cadena = cadena & g.traducirFrase(70398)

            DtrDatos = cn.ConsultaBD_DataTableReader(cadena)

            While DtrDatos.Read
                drFacturas = dtFacturas.NewRow

                drFacturas(g.traducirFrase(70475)) = DtrDatos(g.traducirFrase(70488))
                drFacturas(g.traducirFrase(70509)) = DtrDatos(g.traducirFrase(70528))
                drFacturas(g.traducirFrase(70541)) = DtrDatos(g.traducirFrase(10979))
                drFacturas(g.traducirFrase(70560)) = DtrDatos(g.traducirFrase(10968))
                drFacturas(g.traducirFrase(15034)) = DtrDatos(g.traducirFrase(37289))
                drFacturas(g.traducirFrase(11144)) = DtrDatos(g.traducirFrase(70579))
                ' A null motive becomes "". A motive containing the marker phrase is replaced
                ' entirely by a fixed phrase, and any other text is kept as is.
                Dim MOTIVO As String = IIf(IsDBNull((DtrDatos(g.traducirFrase(70600)))) = True, "", (DtrDatos(g.traducirFrase(70600))))
                If MOTIVO.Length > 0 Then
                    If MOTIVO.Contains(g.traducirFrase(12817)) Then
                        MOTIVO = g.traducirFrase(70615)
                    End If
                End If
                drFacturas(g.traducirFrase(11131)) = MOTIVO
                dtFacturas.Rows.Add(drFacturas)
            End While
            DtrDatos.Close()

            cadena = g.traducirFrase(70630) & Format(FechaD, formato_fecha_hora) & g.traducirFrase(70331) & Format(FechaH, formato_fecha_hora) & g.traducirFrase(70346)

            If filtro.Length > 0 Then
                cadena = cadena & g.traducirFrase(70351) & filtro & g.traducirFrase(886)
            End If

            cadena = cadena & g.traducirFrase(71960)

            DtrDatos = cn.ConsultaBD_DataTableReader(cadena)

            While DtrDatos.Read
                drFacturas = dtFacturas.NewRow

                drFacturas(g.traducirFrase(70475)) = DtrDatos(g.traducirFrase(70488))
                drFacturas(g.traducirFrase(70509)) = DtrDatos(g.traducirFrase(70528))
                drFacturas(g.traducirFrase(70541)) = DtrDatos(g.traducirFrase(10979))
                drFacturas(g.traducirFrase(70560)) = DtrDatos(g.traducirFrase(10968))
                drFacturas(g.traducirFrase(15034)) = DtrDatos(g.traducirFrase(37289))
                drFacturas(g.traducirFrase(11144)) = DtrDatos(g.traducirFrase(70579))

                Dim MOTIVO As String = IIf(IsDBNull((DtrDatos(g.traducirFrase(70600)))) = True, "", (DtrDatos(g.traducirFrase(70600))))
                If MOTIVO.Length > 0 Then
                    If MOTIVO.Contains(g.traducirFrase(12817)) Then
                        MOTIVO = g.traducirFrase(70615)
                    End If
                End If
                drFacturas(g.traducirFrase(11131)) = MOTIVO
                dtFacturas.Rows.Add(drFacturas)
            End While
            DtrDatos.Close()
        End If

        ' Runs when unfiltered or when _filtroVentas equals this block's value. Rows here also
        ' fill one extra column from the reader.
        If Me._filtroVentas = "" Or Me._filtroVentas = g.traducirFrase(72035) Then

            cadena = g.traducirFrase(72060) & Format(FechaD, formato_fecha_hora) & g.traducirFrase(70331) & Format(FechaH, formato_fecha_hora) & g.traducirFrase(70346)

            If filtro.Length > 0 Then
                cadena = cadena & g.traducirFrase(70351) & filtro & g.traducirFrase(886)
            End If

            cadena = cadena & g.traducirFrase(73500)

            DtrDatos = cn.ConsultaBD_DataTableReader(cadena)

            While DtrDatos.Read
                drFacturas = dtFacturas.NewRow

                drFacturas(g.traducirFrase(70475)) = DtrDatos(g.traducirFrase(70488))
                drFacturas(g.traducirFrase(70509)) = DtrDatos(g.traducirFrase(70528))
                drFacturas(g.traducirFrase(70541)) = DtrDatos(g.traducirFrase(10979))
                drFacturas(g.traducirFrase(70560)) = DtrDatos(g.traducirFrase(10968))
                drFacturas(g.traducirFrase(15034)) = DtrDatos(g.traducirFrase(37289))
                drFacturas(g.traducirFrase(11144)) = DtrDatos(g.traducirFrase(70579))
                drFacturas(g.traducirFrase(73573)) = DtrDatos(g.traducirFrase(73592))
                Dim MOTIVO As String = IIf(IsDBNull((DtrDatos(g.traducirFrase(70600)))) = True, "", (DtrDatos(g.traducirFrase(70600))))
                If MOTIVO.Length > 0 Then
                    If MOTIVO.Contains(g.traducirFrase(12817)) Then
                        MOTIVO = g.traducirFrase(70615)
                    End If
                End If
                drFacturas(g.traducirFrase(11131)) = MOTIVO
                dtFacturas.Rows.Add(drFacturas)

            End While
            DtrDatos.Close()

            cadena = g.traducirFrase(73605) & Format(FechaD, formato_fecha_hora) & g.traducirFrase(70331) & Format(FechaH, formato_fecha_hora) & g.traducirFrase(70346)

            If filtro.Length > 0 Then
                cadena = cadena & g.traducirFrase(70351) & filtro & g.traducirFrase(886)
            End If

            cadena = cadena & g.traducirFrase(71960)

            DtrDatos = cn.ConsultaBD_DataTableReader(cadena)

            While DtrDatos.Read

                drFacturas = dtFacturas.NewRow

                Importe_Linea = 0
                PVP = 0

                ' Importe_Linea and PVP are reset before each row and filled by reference.
                ' Total_ReRe goes in holding the previous row's result and is replaced by the
                ' return value.
                Total_ReRe = FuncionesModificacionFacturas.ObtenerDatosFacturaRectificativaTemp_F(cn, DtrDatos(g.traducirFrase(73592)), Importe_Linea, Total_ReRe, PVP, True)

                drFacturas(g.traducirFrase(70475)) = DtrDatos(g.traducirFrase(70488))
                drFacturas(g.traducirFrase(70509)) = DtrDatos(g.traducirFrase(70528))
                drFacturas(g.traducirFrase(73573)) = DtrDatos(g.traducirFrase(73592))
                ' Unlike the other blocks, these two amounts come from that call, not from reader
                ' columns.
                drFacturas(g.traducirFrase(70541)) = Importe_Linea
                drFacturas(g.traducirFrase(70560)) = Total_ReRe
                drFacturas(g.traducirFrase(15034)) = DtrDatos(g.traducirFrase(37289))
                drFacturas(g.traducirFrase(11144)) = DtrDatos(g.traducirFrase(70579))
                Dim MOTIVO As String = IIf(IsDBNull((DtrDatos(g.traducirFrase(70600)))) = True, "", (DtrDatos(g.traducirFrase(70600))))
                If MOTIVO.Length > 0 Then
                    If MOTIVO.Contains(g.traducirFrase(12817)) Then
                        MOTIVO = g.traducirFrase(70615)
                    End If
                End If
                drFacturas(g.traducirFrase(11131)) = MOTIVO
                dtFacturas.Rows.Add(drFacturas)

            End While
            DtrDatos.Close()
        End If
        ' Runs when unfiltered or when _filtroVentas equals this third value.
        If Me._filtroVentas = "" Or Me._filtroVentas = g.traducirFrase(75003) Then
            cadena = g.traducirFrase(75020) & Format(FechaD, formato_fecha_hora) & g.traducirFrase(70331) & Format(FechaH, formato_fecha_hora) & g.traducirFrase(70346)

            If filtro.Length > 0 Then
                cadena = cadena & g.traducirFrase(70351) & filtro & g.traducirFrase(886)
            End If

            cadena = cadena & g.traducirFrase(76546)

            DtrDatos = cn.ConsultaBD_DataTableReader(cadena)

            While DtrDatos.Read
                drFacturas = dtFacturas.NewRow

                drFacturas(g.traducirFrase(70475)) = DtrDatos(g.traducirFrase(70488))
                drFacturas(g.traducirFrase(70509)) = DtrDatos(g.traducirFrase(70528))
                drFacturas(g.traducirFrase(70541)) = DtrDatos(g.traducirFrase(10979))
                drFacturas(g.traducirFrase(70560)) = DtrDatos(g.traducirFrase(10968))
                drFacturas(g.traducirFrase(15034)) = DtrDatos(g.traducirFrase(37289))
                drFacturas(g.traducirFrase(11144)) = DtrDatos(g.traducirFrase(70579))
                Dim MOTIVO As String = IIf(IsDBNull((DtrDatos(g.traducirFrase(70600)))) = True, "", (DtrDatos(g.traducirFrase(70600))))
                If MOTIVO.Length > 0 Then
                    If MOTIVO.Contains(g.traducirFrase(12817)) Then
                        MOTIVO = g.traducirFrase(70615)
                    End If
                End If
                drFacturas(g.traducirFrase(11131)) = MOTIVO
                dtFacturas.Rows.Add(drFacturas)
            End While
            DtrDatos.Close()
        End If

        ' One Update call inserts every row added above, because each was added via NewRow and
        ' Rows.Add and is in the Added state.
        daFacturas.Update(dtFacturas)

        ' Quotes in the store name are doubled here, while espacio was already escaped in the
        ' constructor. The dates use the culture's short date format, not formato_fecha_hora.
        cnInf.GrabacionBD(g.traducirFrase(76647) & Replace(NombreTienda, "'", "''") & g.traducirFrase(76708) & espacio & g.traducirFrase(76775) & FechaD.ToShortDateString & g.traducirFrase(76842) & FechaH.ToShortDateString & g.traducirFrase(76909))

        ' Only in migration mode is a further statement run, carrying the selected store with its
        ' quotes doubled.
        If migracion = True Then
            cnInf.GrabacionBD(g.traducirFrase(76912) & Replace(Tienda, "'", "''") & g.traducirFrase(886))
        End If
    End Sub

End Class
