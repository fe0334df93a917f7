''' <summary>
''' Builds a sales listing report in a separate reports database and then shows it in a report
''' viewer. The constructor reads company contact details and several display flags through the main
''' connection. CrearListadoVentasTicketBai creates a second instance of the class and copies the
''' date range, store and filter values into its fields. It then runs that instance's
''' CrearListadoVentasTicketBai_Thread on a worker thread, while the calling thread keeps a wait
''' form responsive until the worker ends. The worker fills a report table from up to three queries,
''' inserts every row in one batch and writes a header row. Mostrar_Informe then checks whether rows
''' exist and opens either the report form or a no-data form.
''' </summary>
Public Class Listado_Ventas_T

    ''' <summary>
    ''' Filled by the constructor from the first row of its first query. A NULL column becomes "".
    ''' These values end up in the report header row written by the worker.
    ''' </summary>
    Private empresa As String = "", telefono_empresa As String = "", Movil_empresa As String = ""
    ''' <summary>
    ''' Built in the constructor as the mobile number, then a separator text, then the phone number,
    ''' and written into the header row unchanged.
    ''' </summary>
    Public espacio As String = ""
    Private _conexInformes As OleDb.OleDbConnection
    ''' <summary>
    ''' conex wraps the main data connection and conexInformes wraps the reports connection; the
    ''' worker reads through the first and writes through the second.
    ''' </summary>
    Private conex As ConexionNet, conexInformes As ConexionNet
    Private tipo_programa As String
    Private _migracion As Boolean
    Private conex_loc As OleDb.OleDbConnection
    Private posicionEspera As Drawing.Point
    Private tamañoEspera As Drawing.Size
    Private colorEsp As ColorearNet
    Private reescalar As RedimensionarNet
    Private idiomaTrad As String
    Private _fechaDesde As Date
    Private _fechaHasta As Date
    Private _ListarCompletos As Boolean
    Private _tiendas As String
    Private Products_INV As String
    Private id_ticket_desde As Long
    Private id_ticket_hasta As Long
    Private _point As String
    Private _resumido As Boolean
    Private id_caja As Long
    Private PrintReport As String = ""
    Private _impresora As String = ""
    ''' <summary>
    ''' The worker instance and its thread. A new instance is created for each listing, so the
    ''' values set on it do not change this instance's filters.
    ''' </summary>
    Private listado1 As Listado_Ventas_T
    Private t1 As System.Threading.Thread
    ''' <summary>
    ''' Default date format for the date bounds in the worker's queries. The constructor swaps it
    ''' for another format when the connection string matches.
    ''' </summary>
    Private formatofecha As String = tratarmensaje.Textos(76991)
    Private _moneda_decimales As Boolean = False
    Public FacturasPeruChile As Boolean = False
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    Private _fecha_listado As Date
    Dim _hay_tickets_anulados As Boolean = False
    Private Migrado As Long
    Private _id_listado_caja_map As Long
    Private filtro_ As String = ""
    Private _filtro_ventas As String = ""
    Sub New(_conexion As OleDb.OleDbConnection, _conexionInformes As OleDb.OleDbConnection, _posicionEspera As System.Drawing.Point, _tamañoEspera As Drawing.Size, _colorEspera As ColorearNet, _tamEspera As RedimensionarNet,
            _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)
        Me.conex = New ConexionNet(_conexion)
        Me.conexInformes = New ConexionNet(_conexionInformes)
        Me._conexInformes = _conexionInformes
        Me.tipo_programa = _tipo_programa
        Me._migracion = _migracion
        Me.conex_loc = _conexion
        Me.posicionEspera = _posicionEspera
        Me.tamañoEspera = _tamañoEspera
        Me.colorEsp = _colorEspera
        Me.reescalar = _tamEspera
        Me.idiomaTrad = _idiomaTrad

        ' A NULL tax-included value takes a looked-up text, which is converted to Boolean when it
        ' is assigned to the field.
        Dim dr As DataTableReader = conex.ConsultaBD_DataTableReader(tratarmensaje.Textos(117706))
        If dr.Read Then
            empresa = IIf(IsDBNull(dr.Item(tratarmensaje.Textos(12995))), "", dr.Item(tratarmensaje.Textos(12995)))
            telefono_empresa = IIf(IsDBNull(dr.Item(tratarmensaje.Textos(16177))), "", dr.Item(tratarmensaje.Textos(16177)))
            Movil_empresa = IIf(IsDBNull(dr.Item(tratarmensaje.Textos(18114))), "", dr.Item(tratarmensaje.Textos(18114)))
            impuestoincluido = IIf(IsDBNull(dr.Item(tratarmensaje.Textos(18272))), tratarmensaje.Textos(77135), dr.Item(tratarmensaje.Textos(18272)))
        End If

        espacio = Movil_empresa & tratarmensaje.Textos(77144) & telefono_empresa
        Dim disco = ""
        Dim proces = ""
        ObtenerDisco_Procesador(disco, proces)

        Dim sQuery As String = tratarmensaje.Textos(117833)
        dr = conex.ConsultaBD_DataTableReader(sQuery)

        If dr.Read Then
            If Not IsDBNull(dr(tratarmensaje.Textos(12995))) Then


                ' The value is upper-cased before it is compared, and either of two texts turns
                ' the flag on. A NULL column or no row leaves it False.
                If UCase(dr(tratarmensaje.Textos(12995))) = tratarmensaje.Textos(49002) Or UCase(dr(tratarmensaje.Textos(12995))) = tratarmensaje.Textos(49011) Then
                    FacturasPeruChile = True
                End If

            End If


        End If
        dr.Close()
        sQuery = tratarmensaje.Textos(117914)
        dr = conex.ConsultaBD_DataTableReader(sQuery)

        If dr.Read Then
            ' Only a NULL column forces the flag to True. A non-NULL value leaves whatever the
            ' first query set.
            If IsDBNull(dr.Item(tratarmensaje.Textos(117963))) Then
                impuestoincluido = True
            End If
        End If
        sQuery = tratarmensaje.Textos(77153)
        dr = conex.ConsultaBD_DataTableReader(sQuery)

        ' The mere presence of any row enables double numbering. Column values are not inspected.
        If dr.Read Then

            Doblenumeracion = True
        End If
        dr.Close()
        ' The connection string is lower-cased before the two substring checks. A match turns on
        ' currency decimals and switches the date format used by the worker's queries.
        If LCase(conex._conexion.ConnectionString).Contains(tratarmensaje.Textos(627)) Or LCase(conex._conexion.ConnectionString).Contains(tratarmensaje.Textos(10634)) Then
            _moneda_decimales = True
            formatofecha = tratarmensaje.Textos(77291)
        End If
    End Sub
    ''' <summary>
    ''' Opens its own OleDb connection and returns two values from the first row through the ByRef
    ''' parameters. Both stay "" when the query yields no row. The Using block closes the connection
    ''' even if reading fails.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        ' The default connection string is built around the application startup folder. It is
        ' replaced by one built from tipo_programa when the main connection string contains a
        ' certain text.
        Dim c As String = tratarmensaje.Textos(35792) & Application.StartupPath & tratarmensaje.Textos(68479)
        If LCase(conex_loc.ConnectionString).Contains(tratarmensaje.Textos(68510)) Then
            c = tratarmensaje.Textos(68523) & tipo_programa & tratarmensaje.Textos(68479)
        End If

        Using conex_actualizaciones As New OleDb.OleDbConnection(c)
        conex_actualizaciones.Open()
        Dim conexGrab = New ConexionNet(conex_actualizaciones)
        Dim rd As DataTableReader = conexGrab.ConsultaBD_DataTableReader(tratarmensaje.Textos(68636))
        If rd.Read Then
            disco = rd.Item(tratarmensaje.Textos(68697))
            procesador = rd.Item(tratarmensaje.Textos(68708))
        End If
        End Using
    End Sub

    ''' <summary>
    ''' ShowDialog blocks here until the wait form closes itself. Only after that is the reports
    ''' database checked for rows.
    ''' </summary>
    Private Sub Mostrar_Informe(rdlcFileName As String, Optional impresora As String = "")
        Dim t As New frmEspera(conex_loc, posicionEspera, tamañoEspera, colorEsp, reescalar, idiomaTrad)
        t.ShowDialog()
        If HayDatosInforme(conexInformes) Then
            Dim frm1 As New frmGrafico_tpv


            frm1.ReportViewer1.LocalReport.ReportEmbeddedResource = rdlcFileName
            If impresora.Length > 0 Then
                ' An empty printer name keeps the viewer's default printer.
                frm1.ReportViewer1.PrinterSettings.PrinterName = impresora

            End If

            frm1.Show()
        Else
            Dim frm1 As New frmNoHayDatos
            ' Centres the form on the wait area. For example, X 100, area width 800 and form width
            ' 300 give Left = 100 + (400 - 150) = 350.
            frm1.Top = posicionEspera.Y + (tamañoEspera.Height / 2 - frm1.Height / 2)
            frm1.Left = posicionEspera.X + (tamañoEspera.Width / 2 - frm1.Width / 2)
            frm1.BackColor = colorEsp.ObtenercolorHijo
            frm1.Show()
        End If


    End Sub

    ''' <summary>
    ''' Runs a count query on the given connection. It returns True only when the first row's count
    ''' column is above zero, and False when there is no row.
    ''' </summary>
    Friend Function HayDatosInforme(ByVal conexion As ConexionNet) As Boolean
        Dim val As Boolean = False
        Dim dr2 As DataTableReader = conexion.ConsultaBD_DataTableReader(tratarmensaje.Textos(68719))
        If dr2.Read Then
            If dr2.Item(tratarmensaje.Textos(3664)) > 0 Then
                val = True
            End If
        End If
        dr2.Close()
        Return val
    End Function
    ''' <summary>
    ''' Every argument is copied onto a fresh instance before its thread starts, so the worker never
    ''' reads fields that this caller might change later.
    ''' </summary>
    Public Sub CrearListadoVentasTicketBai(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, Optional _filtro As String = "", Optional _filtroVentas As String = "")

        listado1 = New Listado_Ventas_T(conex_loc, _conexInformes, posicionEspera, tamañoEspera, colorEsp, reescalar, idiomaTrad, tipo_programa, _migracion)
        listado1._fechaDesde = desde
        listado1._fechaHasta = hasta
        listado1._ListarCompletos = List_Completo
        listado1._tiendas = tiendaSel

        listado1.filtro_ = _filtro
        listado1._filtro_ventas = _filtroVentas

        t1 = New Threading.Thread(AddressOf listado1.CrearListadoVentasTicketBai_Thread)
        t1.Start()

        Dim f As New frmEspera(conex_loc, posicionEspera, tamañoEspera, colorEsp, reescalar, idiomaTrad)
        f.Show()
        Dim hilo_activo As Boolean = True
        ' A polling loop that uses DoEvents so the UI keeps repainting while the worker runs. The
        ' iteration that sees the thread finished closes the wait form and then ends the loop.
        Do
            hilo_activo = t1.IsAlive

            Application.DoEvents()
            If hilo_activo = False Then
                f.Cerrar()
            End If

        Loop While hilo_activo



        ' Reached only after the worker thread has ended, so the report table is complete when it
        ' is counted and shown.
        Mostrar_Informe(tratarmensaje.Textos(68802))
    End Sub

    Private Sub CrearListadoVentasTicketBai_Thread()

        Dim qry = ""
        Dim rdd As DataTableReader
        Dim importe As Double = 0, iva_exento As Double = 0, iva_sujeto As Double = 0, Base_Imp As Double = 0, Cuota_iva As Double = 0
        Dim primer_ticket As Boolean = False
        ' A write statement runs on the reports database before the table is loaded and before any
        ' new rows are added.
        conexInformes.GrabacionBD(tratarmensaje.Textos(68893))

        Dim data1 As New DataTable
        ' The command builder derives an INSERT from the select, so the single Update call at the
        ' end inserts every row added here. Passing True names parameters after columns.
        Dim da1 = New OleDb.OleDbDataAdapter(tratarmensaje.Textos(68934), _conexInformes)
        Dim cmd1 = New OleDb.OleDbCommandBuilder(da1)

        da1.InsertCommand = cmd1.GetInsertCommand(True)

        da1.Fill(data1)
        ' Three sales sources are handled in turn. An empty _filtro_ventas runs all three. If it
        ' equals Textos(72035), only the second block runs; if it equals Textos(75003), only the
        ' third. Any other value adds no rows.
        If _filtro_ventas = "" Then
            qry = tratarmensaje.Textos(68979) & Format(_fechaDesde, formatofecha) & tratarmensaje.Textos(70331) & Format(_fechaHasta, formatofecha) & tratarmensaje.Textos(70346)

            ' The extra filter is wrapped in fixed text pieces and appended only when it is not
            ' empty.
            If filtro_.Length > 0 Then
                qry &= tratarmensaje.Textos(116131) & filtro_ & tratarmensaje.Textos(886)
            End If

            qry &= tratarmensaje.Textos(70398)
            rdd = conex.ConsultaBD_DataTableReader(qry)
            While rdd.Read
                Dim NewFilaventas As DataRow = data1.NewRow()

                NewFilaventas(tratarmensaje.Textos(70475)) = rdd(tratarmensaje.Textos(70488))
                NewFilaventas(tratarmensaje.Textos(70509)) = rdd(tratarmensaje.Textos(70528))
                NewFilaventas(tratarmensaje.Textos(70541)) = rdd(tratarmensaje.Textos(10979))
                NewFilaventas(tratarmensaje.Textos(70560)) = rdd(tratarmensaje.Textos(10968))
                NewFilaventas(tratarmensaje.Textos(15034)) = rdd(tratarmensaje.Textos(37289))

                NewFilaventas(tratarmensaje.Textos(11144)) = rdd(tratarmensaje.Textos(70579))
                ' A NULL total becomes "". A total that contains a marker text is replaced by a
                ' fixed text, so the column always holds a string.
                Dim total_producto As String = IIf(IsDBNull(rdd(tratarmensaje.Textos(70600))), "", rdd(tratarmensaje.Textos(70600)))
                If total_producto.Length > 0 Then
                    If total_producto.Contains(tratarmensaje.Textos(12817)) Then
                        total_producto = tratarmensaje.Textos(70615)
                    End If
                End If
                NewFilaventas(tratarmensaje.Textos(11131)) = total_producto

                data1.Rows.Add(NewFilaventas)
            End While
            rdd.Close()
        End If

        If _filtro_ventas = "" Or _filtro_ventas = tratarmensaje.Textos(72035) Then
            ' Same date bounds as the first block, but a different query start. This block also
            ' uses a different text before the extra filter.
            qry = tratarmensaje.Textos(72060) & Format(_fechaDesde, formatofecha) & tratarmensaje.Textos(70331) & Format(_fechaHasta, formatofecha) & tratarmensaje.Textos(70346)

            If filtro_.Length > 0 Then
                qry &= tratarmensaje.Textos(70351) & filtro_ & tratarmensaje.Textos(886)
            End If

            qry &= tratarmensaje.Textos(73500)
            rdd = conex.ConsultaBD_DataTableReader(qry)
            While rdd.Read
                Dim NewFilaventas As DataRow = data1.NewRow()

                NewFilaventas(tratarmensaje.Textos(70475)) = rdd(tratarmensaje.Textos(70488))
                NewFilaventas(tratarmensaje.Textos(70509)) = rdd(tratarmensaje.Textos(70528))
                ' Only this second source fills one extra column. Rows from the other sources
                ' leave it unset.
                NewFilaventas(tratarmensaje.Textos(73573)) = rdd(tratarmensaje.Textos(73592))
                NewFilaventas(tratarmensaje.Textos(70541)) = rdd(tratarmensaje.Textos(10979))
                NewFilaventas(tratarmensaje.Textos(70560)) = rdd(tratarmensaje.Textos(10968))
                NewFilaventas(tratarmensaje.Textos(15034)) = rdd(tratarmensaje.Textos(37289))

                NewFilaventas(tratarmensaje.Textos(11144)) = rdd(tratarmensaje.Textos(70579))
                Dim total_producto As String = IIf(IsDBNull(rdd(tratarmensaje.Textos(70600))), "", rdd(tratarmensaje.Textos(70600)))
                If total_producto.Length > 0 Then
                    If total_producto.Contains(tratarmensaje.Textos(12817)) Then
                        total_producto = tratarmensaje.Textos(70615)
                    End If
                End If
                NewFilaventas(tratarmensaje.Textos(11131)) = total_producto

                data1.Rows.Add(NewFilaventas)
            End While
            rdd.Close()
        End If
        If _filtro_ventas = "" Or _filtro_ventas = tratarmensaje.Textos(75003) Then
            ' The third block has the same structure as the first, with its own query start and
            ' closing text.
            qry = tratarmensaje.Textos(133493) & Format(_fechaDesde, formatofecha) & tratarmensaje.Textos(70331) & Format(_fechaHasta, formatofecha) & tratarmensaje.Textos(70346)

            If filtro_.Length > 0 Then
                qry &= tratarmensaje.Textos(116131) & filtro_ & tratarmensaje.Textos(886)
            End If


            qry &= tratarmensaje.Textos(76546)
            rdd = conex.ConsultaBD_DataTableReader(qry)
            While rdd.Read
                Dim NewFilaventas As DataRow = data1.NewRow()

                NewFilaventas(tratarmensaje.Textos(70475)) = rdd(tratarmensaje.Textos(70488))
                NewFilaventas(tratarmensaje.Textos(70509)) = rdd(tratarmensaje.Textos(70528))
                NewFilaventas(tratarmensaje.Textos(70541)) = rdd(tratarmensaje.Textos(10979))
                NewFilaventas(tratarmensaje.Textos(70560)) = rdd(tratarmensaje.Textos(10968))
                NewFilaventas(tratarmensaje.Textos(15034)) = rdd(tratarmensaje.Textos(37289))

                NewFilaventas(tratarmensaje.Textos(11144)) = rdd(tratarmensaje.Textos(70579))
                Dim total_producto As String = IIf(IsDBNull(rdd(tratarmensaje.Textos(70600))), "", rdd(tratarmensaje.Textos(70600)))
                If total_producto.Length > 0 Then
                    If total_producto.Contains(tratarmensaje.Textos(12817)) Then
                        total_producto = tratarmensaje.Textos(70615)
                    End If
                End If
                NewFilaventas(tratarmensaje.Textos(11131)) = total_producto

                data1.Rows.Add(NewFilaventas)
            End While
            rdd.Close()
        End If

        ' Nothing is inserted until this point. All rows collected from the three sources are sent
        ' in one batch.
        da1.Update(data1)


        ' Single quotes in the company name are doubled so the name stays a valid SQL literal.
        ' ToShortDateString uses the current culture's date format.
        conexInformes.GrabacionBD(tratarmensaje.Textos(76647) & Replace(empresa, "'", "''") & tratarmensaje.Textos(76708) & espacio & tratarmensaje.Textos(76775) & _fechaDesde.ToShortDateString & tratarmensaje.Textos(76842) & _fechaHasta.ToShortDateString & tratarmensaje.Textos(76909))

        If _migracion Then
            ' Only in migration mode is the store selection written to the reports database, using
            ' the same closing text as the extra filter.
            conexInformes.GrabacionBD(tratarmensaje.Textos(76912) & _tiendas & tratarmensaje.Textos(886))
        End If

    End Sub
End Class
