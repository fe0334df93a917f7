Imports System.Data.OleDb
Imports System.Math
Imports System.Data
Public Class Listado_Ventas_VF_F

    ''' <summary>
    ''' Company code, name and tax identifier come from the first row of the constructor's company
    ''' query; they stay empty if that query returns no row or holds nulls.
    ''' </summary>
    Private cod_empresa As String = ""
    Private nom_empresa As String = ""
    Private cif_empresa As String = ""
    ''' <summary>
    ''' Tax identifier and company name joined by a separator in the constructor; written into the
    ''' report header record after the listing rows are saved.
    ''' </summary>
    Public espacio As String = ""
    ''' <summary>
    ''' Same connection object that conInformes wraps; the data adapter in
    ''' Listado_numeros_cuenta_mov reads and inserts through it.
    ''' </summary>
    Dim conn As System.Data.OleDb.OleDbConnection
    Dim con As ConexionNet
    Dim conInformes As ConexionNet

    Dim tipo_programa As String

    Dim migracion As Boolean

    ''' <summary>
    ''' Main connection as passed in, kept unwrapped so it can be handed to new instances, wait
    ''' forms and ObtenerDisco_Procesador.
    ''' </summary>
    Dim conexion As System.Data.OleDb.OleDbConnection

    Dim posicionEspera As Point
    Dim tamañoEspera As Size

    Dim ColorearVentana As ColorearNet
    Dim tamanoVentana As RedimensionarNet

    Dim idioma_traduccion As String

    ''' <summary>
    ''' Range, completeness flag, store and filters are set on the worker instance by
    ''' CrearListadoVentasVeriFactu, not on the instance the caller holds.
    ''' </summary>
    Dim desde As Date
    Dim hasta As Date
    Dim list_completo As Boolean
    Private Tienda_sel As String

    Dim tienda_aux As String
    Dim total_desde As Long
    Dim total_hasta As Long
    Dim hora_sel As String
    Dim hora_completa As Boolean
    Dim num_registros As Long

    Private hora_desde As String = ""
    Private hora_hasta As String = ""

    ''' <summary>
    ''' Worker instance and its thread; each call to CrearListadoVentasVeriFactu replaces both.
    ''' </summary>
    Dim lvt As Listado_Ventas_VF_F
    Dim objthread As Threading.Thread

    ''' <summary>
    ''' Format for dates embedded in the query text; the constructor swaps it for another when the
    ''' main connection string matches a marker.
    ''' </summary>
    Dim formato_fecha As String = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(76991)

    Dim ClienteEspecifico As Boolean = False
    Public FacturasPeruChile As Boolean = False
    ''' <summary>
    ''' Set by the constructor only when its second query returns at least one row; nothing resets
    ''' it to False afterwards.
    ''' </summary>
    Public Doblenumeracion As Boolean = False
    ''' <summary>
    ''' Defaults to True and is overwritten from the company row; a null column gives the translated
    ''' default value instead, converted on assignment.
    ''' </summary>
    Public impuestoincluido As Boolean = True

    Dim fecha_sel As Date
    Dim cliente_sel As Boolean = False
    Dim cont_desde As Long
    Dim cont_hasta As Long

    ''' <summary>
    ''' filtro is appended into every listing query when non-empty; filtroVentas selects which query
    ''' groups run, and an empty value runs all of them.
    ''' </summary>
    Dim filtro As String = ""
    Dim filtroVentas As String = ""

    ''' <summary>
    ''' Creating an instance queries the main database at once, so the connection must be usable
    ''' before New; CrearListadoVentasVeriFactu relies on this to build its worker instance with the
    ''' same company data.
    ''' </summary>
    Public Sub New(_conexion As System.Data.OleDb.OleDbConnection, _conexionInformes As System.Data.OleDb.OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size, _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)

        ' con serves the company and listing queries; conInformes serves the report writes and the
        ' data check.
        con = New ConexionNet(_conexion)
        conInformes = New ConexionNet(_conexionInformes)
        conn = _conexionInformes
        tipo_programa = _tipo_programa
        migracion = _migracion

        conexion = _conexion

        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera

        ColorearVentana = _colorEspera
        tamanoVentana = _tamEspera

        idioma_traduccion = _idiomaTrad

        ' Only the first row is read; IIf evaluates both branches, so each column is looked up
        ' even when it is null.
        Dim reader3 As DataTableReader = con.ConsultaBD_DataTableReader(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(77012))
        If reader3.Read Then
            cod_empresa = IIf(IsDBNull(reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(12995))), "", reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(12995)))
            nom_empresa = IIf(IsDBNull(reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(16177))), "", reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(16177)))
            cif_empresa = IIf(IsDBNull(reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(18114))), "", reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(18114)))
            impuestoincluido = IIf(IsDBNull(reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(14863))), TradNet.Traduccion.TraduccionNet.obtenerTraduccion(77135), reader3.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(14863)))
        End If

        ' Built after the company read, so with no company row this holds only the separator.
        espacio = cif_empresa & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(77144) & nom_empresa
        Dim disco As String = ""
        Dim procesador As String = ""
        ObtenerDisco_Procesador(disco, procesador)

        ' Only whether a row exists matters here; its contents are not read.
        Dim reader25 As DataTableReader = con.ConsultaBD_DataTableReader(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(77153))
        If reader25.Read Then
            Doblenumeracion = True
        End If
        reader25.Close()


        ' Case-insensitive check: the connection string is lowered and matched against two
        ' translated markers, and either match switches the date format used in the listing
        ' queries.
        If LCase(con._conexion.ConnectionString).Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(627)) Or LCase(con._conexion.ConnectionString).Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10634)) Then
            ClienteEspecifico = True
            formato_fecha = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(77291)
        End If
    End Sub

    ''' <summary>
    ''' Opens a separate connection built from the application startup folder, or from tipo_programa
    ''' when the main connection string holds a marker, and reads the first row of one query. Both
    ''' outputs are cleared first, so they come back empty when no row is found.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim ruta_base As String = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(35792) & System.Windows.Forms.Application.StartupPath & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68479)
        If LCase(conexion.ConnectionString).Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68510)) Then
            ruta_base = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68523) & tipo_programa & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68479)
        End If

        ' Using closes this extra connection even if the query throws; the local con inside hides
        ' the class field of the same name.
        Using conex As New System.Data.OleDb.OleDbConnection(ruta_base)
        conex.Open()
        Dim con As New ConexionNet(conex)
        Dim readerD As DataTableReader = con.ConsultaBD_DataTableReader(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68636))
        If readerD.Read Then
            disco = readerD.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68697))
            procesador = readerD.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68708))
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Shows a wait form modally first, so this call blocks until that form closes, then checks for
    ''' data and opens either the report viewer or the no-data notice. An empty printer name leaves
    ''' the viewer's default printer in place.
    ''' </summary>
    Private Sub MostrarGrafico(ByVal ruta_informe As String, Optional ByVal impresora As String = "")

        Dim espera = New frmEspera(conexion, posicionEspera, tamañoEspera, ColorearVentana, tamanoVentana, idioma_traduccion)
        espera.ShowDialog()

        ' The check runs on conInformes, the same database the listing was written to.
        If dato_informe(conInformes) = True Then
            Dim frm = New frmGrafico_tpv()
            frm.ReportViewer1.LocalReport.ReportEmbeddedResource = ruta_informe
            If impresora.Length > 0 Then
                frm.ReportViewer1.PrinterSettings.PrinterName = impresora
            End If
            frm.Show()
        Else
            Dim frm_no As New frmNoHayDatos
            ' Centres the notice over the rectangle given by posicionEspera and tamañoEspera: with
            ' Y=100, height 400 and a form 100 high, Top = 100 + (200 - 50) = 250.
            frm_no.Top = CInt((posicionEspera.Y + ((tamañoEspera.Height / 2) - (frm_no.Height / 2))))
            frm_no.Left = CInt((posicionEspera.X + ((tamañoEspera.Width / 2) - (frm_no.Width / 2))))
            frm_no.BackColor = ColorearVentana.ObtenercolorHijo
            frm_no.Show()
        End If
    End Sub

    ''' <summary>
    ''' True only when the query returns a row and that row's count column is greater than zero; no
    ''' row gives False. The reader is closed before returning.
    ''' </summary>
    Friend Function dato_informe(ByVal conGrafico As ConexionNet) As Boolean
        Dim dato As Boolean = False
        Dim reader As DataTableReader = conGrafico.ConsultaBD_DataTableReader(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68719))
        If reader.Read Then
            If reader.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(3664)) > 0 Then
                dato = True
            End If
        End If
        reader.Close()
        Return dato
    End Function


    ''' <summary>
    ''' Runs the listing on a new instance so the worker thread works on its own fields; the options
    ''' must be copied onto that instance before the thread starts, so the order of these steps
    ''' matters.
    ''' </summary>
    Public Sub CrearListadoVentasVeriFactu(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, Optional _filtro As String = "", Optional _filtroVentas As String = "")
        ' The new instance's constructor repeats the company and settings queries, so its espacio,
        ' cod_empresa and date format match this one's.
        lvt = New Listado_Ventas_VF_F(conexion, conInformes, posicionEspera, tamañoEspera, ColorearVentana, tamanoVentana, idioma_traduccion, tipo_programa, migracion)
        lvt.desde = desde
        lvt.hasta = hasta
        lvt.list_completo = List_Completo
        lvt.Tienda_sel = tiendaSel
        lvt.filtro = _filtro
        lvt.filtroVentas = _filtroVentas
        ' Listado_numeros_cuenta_mov is private but reachable through lvt because both belong to
        ' this class.
        objthread = New Threading.Thread(AddressOf lvt.Listado_numeros_cuenta_mov)
        objthread.Start()

        ' Shown non-modally so this loop keeps running; DoEvents keeps the interface responsive
        ' while IsAlive is polled.
        Dim espera1 = New frmEspera(conexion, posicionEspera, tamañoEspera, ColorearVentana, tamanoVentana, idioma_traduccion)
        espera1.Show()
        Dim hilo As Boolean = True
        Do While hilo = True
            hilo = objthread.IsAlive
            Application.DoEvents()

            ' The wait form is closed on the first pass that sees the thread finished, which is
            ' also the last pass of the loop.
            If hilo = False Then
                espera1.Cerrar()
            End If
        Loop

        ' Runs only after the worker has finished, so the report table is complete when
        ' dato_informe counts it.
        MostrarGrafico(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(322310))

    End Sub


    ''' <summary>
    ''' Fills the report table for the range. A statement is run on the report database first, then
    ''' rows from up to five queries on the main database are added to a DataTable and inserted in
    ''' one batch, followed by the header record. Which queries run depends on filtroVentas.
    ''' </summary>
    Private Sub Listado_numeros_cuenta_mov()

        Dim listado As String = ""
        Dim reader1 As DataTableReader
        Dim entrada As Double = 0
        Dim salida As Double = 0
        Dim subTotal As Double = 0
        Dim subtTotalTickets As Double = 0
        Dim efectivo As Double = 0

        Dim parcial As Boolean = False

        ' Runs before the Fill below, so the adapter sees the table after this statement has taken
        ' effect.
        conInformes.GrabacionBD(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68893))
        Dim tabla As New DataTable
        ' The command builder derives the insert command from this select; passing True makes its
        ' parameters use column names.
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68934), conn)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill gives the table its columns; any rows it loads are Unchanged and are not inserted
        ' again by Update, only rows added below are.
        da.Fill(tabla)

        ' This first group of two queries runs only with no sales filter. Example: with
        ' filtroVentas equal to the 72035 value only the second group runs; with a value matching
        ' neither later check, no queries run and only the header is written.
        If filtroVentas = "" Then
            ' Each query is prefix, start date, middle part, end date and closing part, then the
            ' optional filter clause and a group-specific suffix; dates use formato_fecha.
            listado = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(68979) & Format(desde, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70331) & Format(hasta, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70346)
            ' filtro is inserted as written between two fixed fragments.
            If filtro.Length > 0 Then
                listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70351) & filtro & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(886)
            End If
            listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70398)
            reader1 = con.ConsultaBD_DataTableReader(listado)

            Do While reader1.Read
                Dim row As DataRow = tabla.NewRow()
                ' Six columns are copied as read, nulls included; only the series column below is
                ' normalised.
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70475)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70488))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70509)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70528))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70541)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10979))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70560)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10968))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(15034)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(37289))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11144)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70579))
                ' A null series becomes an empty string; a series containing the marker text is
                ' replaced as a whole by one fixed value, otherwise it is kept unchanged.
                Dim serie2 As String = IIf(IsDBNull(reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600))), "", reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600)))
                If serie2.Length > 0 Then
                    If serie2.Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(12817)) Then
                        serie2 = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70615)
                    End If
                End If
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11131)) = serie2

                tabla.Rows.Add(row)
            Loop
            reader1.Close()

            ' Second query of the group differs from the first only in its prefix and suffix; rows
            ' are mapped identically.
            listado = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70630) & Format(desde, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70331) & Format(hasta, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70346)
            If filtro.Length > 0 Then
                listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70351) & filtro & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(886)
            End If
            listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(71960)
            reader1 = con.ConsultaBD_DataTableReader(listado)
            Do While reader1.Read
                Dim row As DataRow = tabla.NewRow()
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70475)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70488))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70509)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70528))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70541)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10979))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70560)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10968))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(15034)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(37289))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11144)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70579))
                Dim serie2 As String = IIf(IsDBNull(reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600))), "", reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600)))
                If serie2.Length > 0 Then
                    If serie2.Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(12817)) Then
                        serie2 = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70615)
                    End If
                End If
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11131)) = serie2
                tabla.Rows.Add(row)
            Loop
            reader1.Close()
        End If


        ' Second group: for these rows the second column is taken from a different source column,
        ' and an extra column is copied with nulls turned into an empty string.
        If filtroVentas = "" Or filtroVentas = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(72035) Then

            listado = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(322401) & Format(desde, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70331) & Format(hasta, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70346)
            If filtro.Length > 0 Then
                listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70351) & filtro & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(886)
            End If
            listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(73500)
            reader1 = con.ConsultaBD_DataTableReader(listado)

            Do While reader1.Read
                Dim row As DataRow = tabla.NewRow()
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70475)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70488))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70509)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(15227))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70541)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10979))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70560)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10968))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(15034)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(37289))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11144)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70579))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(73573)) = IIf(IsDBNull(reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(73592))), "", reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(73592)))
                Dim serie2 As String = IIf(IsDBNull(reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600))), "", reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600)))
                If serie2.Length > 0 Then
                    If serie2.Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(12817)) Then
                        serie2 = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70615)
                    End If
                End If
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11131)) = serie2
                tabla.Rows.Add(row)
            Loop
            reader1.Close()

            ' Same mapping as the query above, with a different prefix and suffix.
            listado = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(185019) & Format(desde, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70331) & Format(hasta, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70346)
            If filtro.Length > 0 Then
                listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70351) & filtro & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(886)
            End If
            listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(186673)
            reader1 = con.ConsultaBD_DataTableReader(listado)

            Do While reader1.Read
                Dim row As DataRow = tabla.NewRow()
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70475)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70488))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70509)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(15227))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70541)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10979))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70560)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10968))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(15034)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(37289))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11144)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70579))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(73573)) = IIf(IsDBNull(reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(73592))), "", reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(73592)))
                Dim serie2 As String = IIf(IsDBNull(reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600))), "", reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600)))
                If serie2.Length > 0 Then
                    If serie2.Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(12817)) Then
                        serie2 = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70615)
                    End If
                End If
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11131)) = serie2
                tabla.Rows.Add(row)
            Loop
            reader1.Close()

        End If

        ' Third group, a single query mapped like the first group.
        If filtroVentas = "" Or filtroVentas = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(75003) Then
            listado = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(75020) & Format(desde, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70331) & Format(hasta, formato_fecha) & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70346)
            If filtro.Length > 0 Then
                listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70351) & filtro & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(886)
            End If
            listado = listado & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(76546)
            reader1 = con.ConsultaBD_DataTableReader(listado)
            Do While reader1.Read
                Dim row As DataRow = tabla.NewRow()
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70475)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70488))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70509)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70528))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70541)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10979))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70560)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(10968))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(15034)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(37289))
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11144)) = reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70579))
                Dim serie2 As String = IIf(IsDBNull(reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600))), "", reader1.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70600)))
                If serie2.Length > 0 Then
                    If serie2.Contains(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(12817)) Then
                        serie2 = TradNet.Traduccion.TraduccionNet.obtenerTraduccion(70615)
                    End If
                End If
                row.Item(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(11131)) = serie2
                tabla.Rows.Add(row)
            Loop
            reader1.Close()
        End If

        ' One Update sends every added row through the insert command; if it throws, the header
        ' statements below are not run.
        da.Update(tabla)
        ' Header record with company code, espacio and the range; these dates use
        ' ToShortDateString, so they follow the current culture rather than formato_fecha.
        conInformes.GrabacionBD(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(76647) & cod_empresa & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(76708) & espacio & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(323887) & desde.ToShortDateString & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(323954) & hasta.ToShortDateString & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(886))
        ' Only in migration mode is the store selection written to the report database.
        If migracion Then
            conInformes.GrabacionBD(TradNet.Traduccion.TraduccionNet.obtenerTraduccion(76912) & Tienda_sel & TradNet.Traduccion.TraduccionNet.obtenerTraduccion(886))
        End If

    End Sub

End Class
