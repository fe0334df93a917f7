''' <summary>
''' Builds the data behind two sales listings, a plain one and an audit one, and then opens an
''' embedded report over that data. It copies rows from the main database into a table of the report
''' database. The constructor reads company settings and a provider-dependent date format from the
''' main connection. Each public Crear method clones the object with the same connections and hands
''' the clone the date range and filters. It then runs the clone's matching private Obtener method
''' on a background thread while the UI thread keeps a wait form alive. Once the thread ends,
''' MuestraReport shows either the report or a no-data notice.
''' </summary>
Public Class Listado_Ventas_VF_T
    Private cabecera As String = ""
    Private cl_calle As String = ""
    Private ci_nifcif As String = ""
    ''' <summary>
    ''' Tax id and street joined with a separator, each with single quotes doubled so the result can
    ''' go straight into a SQL literal; the header inserts use it without escaping it again.
    ''' </summary>
    Public espacio As String = ""
    Private conexion_inf As OleDb.OleDbConnection
    ''' <summary>
    ''' c_princ reads the source rows; c_inf reads and writes the report database that the embedded
    ''' reports use.
    ''' </summary>
    Private c_princ As ConexionNet
    Private c_inf As ConexionNet
    Private tipo_pedido As String
    Private migracion As Boolean
    Private conexion As OleDb.OleDbConnection
    Private posicionEspera As Point
    Private tamañoEspera As Size
    Private colorEspera As ColorearNet
    Private tamEspera As RedimensionarNet
    Private idiomaTrad As String
    ''' <summary>
    ''' Run parameters; they are filled only on the clone that the Crear methods build, so the
    ''' instance the UI holds keeps its own values.
    ''' </summary>
    Dim fecha_desde As DateTime
    Dim fecha_hasta As DateTime
    Dim todos As Boolean
    Dim t_sel As String
    Dim tabla_hco As String
    Dim tamCampaña As Long
    Dim solonumcorrecto As Long
    Dim log_ticket As String
    Dim ver_mas As Boolean
    Dim num_serie_tienda As Long
    Dim serie_tienda As String = ""
    Dim idTemp As String = ""
    ''' <summary>
    ''' Threa and thr_Ventas hold the worker thread and the clone it runs on; each Crear call
    ''' replaces both.
    ''' </summary>
    Private Threa As System.Threading.Thread
    Private thr_Ventas As Listado_Ventas_VF_T
    ''' <summary>
    ''' Date format used to print fecha_desde and fecha_hasta into the SQL text; the constructor
    ''' swaps it for another format when the connection string contains one of two texts.
    ''' </summary>
    Private C_ROT As String = A.B(76991)
    Private ComaPunto As Boolean = False
    Public FacturasPeruChile As Boolean = False
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    Private migraciontemporal As DateTime
    Private modo_tspv_portugal As Boolean = False
    Private Filtro As Long
    Private filtroVentas As Long
    Private FiltroCli As String = ""
    ''' <summary>
    ''' filtro_VF picks which of the three source queries run: empty runs all three, and each of two
    ''' fixed values runs just one of the last two.
    ''' </summary>
    Private filtro_VF As String = ""
    ''' <summary>
    ''' Reads settings in a fixed order: the company row, then three flag queries, then the
    ''' connection-string check. With no company row the text fields stay empty and impuestoincluido
    ''' keeps its default True.
    ''' </summary>
    Sub New(ByVal _conexion As OleDb.OleDbConnection, ByVal _conexionInformes As OleDb.OleDbConnection, ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _colorEspera As ColorearNet, ByVal _tamEspera As RedimensionarNet, ByVal _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean)

        Me.c_princ = New ConexionNet(_conexion)
        Me.c_inf = New ConexionNet(_conexionInformes)
        conexion_inf = _conexionInformes
        tipo_pedido = _tipo_programa
        migracion = _migracion
        conexion = _conexion
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = _colorEspera
        tamEspera = _tamEspera
        idiomaTrad = _idiomaTrad

        Dim res As DataTableReader = Me.c_princ.ConsultaBD_DataTableReader(A.B(117706))
        If res.Read Then
            ' DBNull becomes an empty string, so the Replace calls that build espacio never see a
            ' null.
            cabecera = IIf(IsDBNull(res(A.B(12995))), "", res(A.B(12995)))
            cl_calle = IIf(IsDBNull(res(A.B(16177))), "", res(A.B(16177)))
            ci_nifcif = IIf(IsDBNull(res(A.B(18114))), "", res(A.B(18114)))
            impuestoincluido = IIf(IsDBNull(res(A.B(18272))), A.B(77135), res(A.B(18272)))

        End If

        espacio = ci_nifcif.Replace("'", "''") + A.B(77144) + cl_calle.Replace("'", "''")

        Dim Discoduro As String = ""
        Dim Procesador As String = ""


        ObtenerDisco_Procesador(Discoduro, Procesador)

        Dim consulta As String = A.B(117833)
        res = Me.c_princ.ConsultaBD_DataTableReader(consulta)
        If res.Read Then
            If Not IsDBNull(res(A.B(12995))) Then
                ' FacturasPeruChile turns on when the first character of that column equals either
                ' of two fixed values; a null column leaves it False.
                If Left(res(A.B(12995)), 1) = A.B(49002) Or Left(res(A.B(12995)), 1) = A.B(49011) Then
                    FacturasPeruChile = True
                End If
            End If

        End If
        res.Close()

        consulta = A.B(117914)
        res = Me.c_princ.ConsultaBD_DataTableReader(consulta)
        If res.Read Then
            ' A null in this column forces impuestoincluido back to True, overriding whatever the
            ' first settings row gave.
            If IsDBNull(res(A.B(117963))) Then impuestoincluido = True
        End If

        ' Doblenumeracion depends only on whether the query returns a row, not on what the row
        ' holds.
        res = Me.c_princ.ConsultaBD_DataTableReader(A.B(77153))
        If res.Read Then
            Doblenumeracion = True
        End If
        res.Close()


        ' The connection string is lowercased so the match ignores case; either text switches both
        ' ComaPunto and the date format.
        If LCase(c_princ._conexion.ConnectionString).Contains(A.B(627)) Or LCase(c_princ._conexion.ConnectionString).Contains(A.B(10634)) Then
            ComaPunto = True
            C_ROT = A.B(77291)
        End If

    End Sub

    ''' <summary>
    ''' Builds a connection string to a settings database beside the executable, or one built from
    ''' tipo_pedido when the main connection string contains a given text. It reads two values from
    ''' the first row into the ByRef arguments; both stay empty when there is no row.
    ''' </summary>
    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim rutaIniServidor As String = A.B(35792) + Application.StartupPath + A.B(68479)

        If LCase(conexion.ConnectionString).Contains(A.B(68510)) Then
            rutaIniServidor = A.B(68523) + tipo_pedido + A.B(68479)
        End If
        Dim con_tmp As New OleDb.OleDbConnection(rutaIniServidor)
        con_tmp.Open()
        Dim c_tmp As New ConexionNet(con_tmp)
        Dim res As DataTableReader = c_tmp.ConsultaBD_DataTableReader(A.B(68636))
        If res.Read Then
            disco = res(A.B(68697))
            procesador = res(A.B(68708))
        End If
        con_tmp.Close()
    End Sub
    ''' <summary>
    ''' Blocks on a modal wait form first, then asks ExisteDato about the report database to choose
    ''' between the report and the no-data notice.
    ''' </summary>
    Private Sub MuestraReport(ByVal rutaReportEmbebido As String, Optional ByVal printer As String = "")
        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        espera.ShowDialog()

        If ExisteDato(c_inf) Then
            Dim frm As New frmGrafico_tpv
            frm.ReportViewer1.LocalReport.ReportEmbeddedResource = rutaReportEmbebido
            ' An empty printer name keeps the viewer's default printer.
            If printer.Length > 0 Then frm.ReportViewer1.PrinterSettings.PrinterName = printer
            frm.Show()
        Else
            Dim cartel As New frmNoHayDatos
            ' Centres the notice over the wait area. With the area at (100, 50) sized 400x300 and
            ' a 200x100 notice, Top = 50 + (150 - 50) = 150 and Left = 100 + (200 - 100) = 200.
            cartel.Top = posicionEspera.Y + (tamañoEspera.Height / 2 - cartel.Height / 2)
            cartel.Left = posicionEspera.X + (tamañoEspera.Width / 2 - cartel.Width / 2)
            cartel.BackColor = colorEspera.ObtenercolorHijo
            cartel.Show()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the query yields a first row whose column is above zero; an empty
    ''' result, zero or a negative value gives False.
    ''' </summary>
    Friend Function ExisteDato(ByVal c As ConexionNet) As Boolean
        Dim res As Boolean = False
        Dim CR As DataTableReader = c.ConsultaBD_DataTableReader(A.B(68719))
        If CR.Read Then
            If CR(A.B(3664)) > 0 Then
                res = True
            End If
        End If
        CR.Close()
        Return res
    End Function


    ''' <summary>
    ''' Runs the plain listing on a fresh instance, which re-reads the settings and receives the
    ''' range and filters in its private fields. The loading happens on that instance's own thread,
    ''' so none of this object's run fields change.
    ''' </summary>
    Sub CrearListadoVentasVeriFactu(ByVal desde As DateTime, ByVal hasta As DateTime, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional ByVal _filtro As String = "", Optional ByVal _filtroVentas As String = "")
        thr_Ventas = New Listado_Ventas_VF_T(conexion, conexion_inf, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_pedido, migracion)
        thr_Ventas.fecha_desde = desde
        thr_Ventas.fecha_hasta = hasta
        thr_Ventas.todos = List_Completo
        thr_Ventas.t_sel = tiendaSel

        thr_Ventas.FiltroCli = _filtro
        thr_Ventas.filtro_VF = _filtroVentas

        ' The thread starts before the wait form is shown, so on a short job it may already be
        ' finished when the loop first checks it.
        Threa = New System.Threading.Thread(AddressOf thr_Ventas.ObtenerListadoVentasVeriFactu)
        Threa.Start()
        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        espera.Show()
        Dim e As Boolean = True
        ' Polls the thread while pumping messages so the wait form keeps repainting. The form
        ' closes in the same pass that sees the thread end, and only then is the report opened,
        ' after all rows are written.
        Do
            e = Threa.IsAlive
            Application.DoEvents()

            If e = False Then
                espera.Cerrar()
            End If
        Loop While e = True
        MuestraReport(A.B(322310))
    End Sub
    ''' <summary>
    ''' Loads the plain listing into the report database; it runs on the worker thread and reads the
    ''' clone's fields.
    ''' </summary>
    Private Sub ObtenerListadoVentasVeriFactu()
        Dim sql As String = ""
        Dim CR As DataTableReader
        Dim ImporteTotal As Double = 0
        Dim ImporteBrutoTotal As Double = 0
        Dim ImpuestosIva As Double = 0
        Dim DescuentoTotal As Double = 0
        Dim Tportes As Double = 0
        Dim igualar As Boolean = False
        ' Runs a write on the report database before the table is loaded, so the Fill below sees
        ' the table as that statement leaves it.
        c_inf.GrabacionBD(A.B(68893))
        Dim dsauditoria As New DataTable
        Dim adaptadorauditoria As New OleDb.OleDbDataAdapter(A.B(68934), conexion_inf)
        Dim cb As New OleDb.OleDbCommandBuilder(adaptadorauditoria)
        ' True makes the generated insert use column names as parameter names; only an insert
        ' command is set up, as this method only adds rows.
        adaptadorauditoria.InsertCommand = cb.GetInsertCommand(True)

        ' Fill gives the DataTable its columns; rows loaded here are Unchanged and Update does not
        ' send them again.
        adaptadorauditoria.Fill(dsauditoria)

        ' Only an empty filtro_VF runs this first query; the next two blocks also run for their
        ' own filter value.
        If filtro_VF = "" Then
            ' The dates are printed with C_ROT between fixed fragments; a client filter, when
            ' given, is spliced in before the closing fragment.
            sql = A.B(68979) + Microsoft.VisualBasic.Format(fecha_desde, C_ROT) + A.B(70331) + Microsoft.VisualBasic.Format(fecha_hasta, C_ROT) + A.B(70346)
            If FiltroCli.Length > 0 Then
                sql = sql + A.B(116131) + FiltroCli + A.B(886)
            End If
            sql += A.B(70398)

            CR = c_princ.ConsultaBD_DataTableReader(sql)
            Do While CR.Read
                Dim drow As DataRow
                drow = dsauditoria.NewRow
                drow(A.B(70475)) = CR(A.B(70488))
                drow(A.B(70509)) = CR(A.B(70528))
                drow(A.B(70541)) = CR(A.B(10979))
                drow(A.B(70560)) = CR(A.B(10968))
                drow(A.B(15034)) = CR(A.B(37289))
                drow(A.B(11144)) = CR(A.B(70579))
                ' A null becomes an empty string. A non-empty value containing the marker text is
                ' replaced by one fixed text, and any other value is kept as read.
                Dim veri_factu As String = IIf(IsDBNull(CR(A.B(70600))), "", CR(A.B(70600)))
                If veri_factu.Length > 0 Then
                    If veri_factu.Contains(A.B(12817)) Then
                        veri_factu = A.B(70615)
                    End If
                End If
                drow(A.B(11131)) = veri_factu

                dsauditoria.Rows.Add(drow)
            Loop
            CR.Close()
        End If
        If filtro_VF = "" Or filtro_VF = A.B(72035) Then
            sql = A.B(329384) + Microsoft.VisualBasic.Format(fecha_desde, C_ROT) + A.B(70331) + Microsoft.VisualBasic.Format(fecha_hasta, C_ROT) + A.B(70346)
            If FiltroCli.Length > 0 Then
                sql = sql + A.B(116131) + FiltroCli + A.B(886)
            End If
            sql += A.B(73500)
            CR = c_princ.ConsultaBD_DataTableReader(sql)
            Do While CR.Read
                Dim drow As DataRow
                drow = dsauditoria.NewRow
                drow(A.B(70475)) = CR(A.B(70488))
                drow(A.B(70509)) = CR(A.B(70528))
                drow(A.B(70541)) = CR(A.B(10979))
                drow(A.B(70560)) = CR(A.B(10968))
                drow(A.B(15034)) = CR(A.B(37289))
                drow(A.B(11144)) = CR(A.B(70579))
                ' Only this source fills this extra column, with an empty string for null.
                drow(A.B(73573)) = IIf(IsDBNull(CR(A.B(73592))), "", CR(A.B(73592)))
                Dim veri_factu As String = IIf(IsDBNull(CR(A.B(70600))), "", CR(A.B(70600)))
                If veri_factu.Length > 0 Then
                    If veri_factu.Contains(A.B(12817)) Then
                        veri_factu = A.B(70615)
                    End If
                End If
                drow(A.B(11131)) = veri_factu

                dsauditoria.Rows.Add(drow)
            Loop
            CR.Close()
        End If
        If filtro_VF = "" Or filtro_VF = A.B(75003) Then
            sql = A.B(133493) + Microsoft.VisualBasic.Format(fecha_desde, C_ROT) + A.B(70331) + Microsoft.VisualBasic.Format(fecha_hasta, C_ROT) + A.B(70346)
            If FiltroCli.Length > 0 Then
                sql = sql + A.B(116131) + FiltroCli + A.B(886)
            End If
            sql += A.B(76546)
            CR = c_princ.ConsultaBD_DataTableReader(sql)
            Do While CR.Read
                Dim drow As DataRow
                drow = dsauditoria.NewRow
                drow(A.B(70475)) = CR(A.B(70488))
                drow(A.B(70509)) = CR(A.B(70528))
                drow(A.B(70541)) = CR(A.B(10979))
                drow(A.B(70560)) = CR(A.B(10968))
                drow(A.B(15034)) = CR(A.B(37289))
                drow(A.B(11144)) = CR(A.B(70579))
                Dim veri_factu As String = IIf(IsDBNull(CR(A.B(70600))), "", CR(A.B(70600)))
                If veri_factu.Length > 0 Then
                    If veri_factu.Contains(A.B(12817)) Then
                        veri_factu = A.B(70615)
                    End If
                End If
                drow(A.B(11131)) = veri_factu

                dsauditoria.Rows.Add(drow)
            Loop
            CR.Close()
        End If

        ' Each row added above is in the Added state, so Update sends one generated insert per row
        ' to the report database.
        adaptadorauditoria.Update(dsauditoria)

        ' Writes the header row: cabecera is escaped here, espacio was already escaped in the
        ' constructor, and the dates use the current culture's short format.
        c_inf.GrabacionBD(A.B(76647) + cabecera.Replace("'", "''") + A.B(76708) + espacio + A.B(76775) + fecha_desde.ToShortDateString + A.B(76842) + fecha_hasta.ToShortDateString + A.B(76909))
        ' With migracion on, one more statement records the selected shop t_sel.
        If migracion Then c_inf.GrabacionBD(A.B(76912) + t_sel + A.B(886))
    End Sub

    ''' <summary>
    ''' Same flow as CrearListadoVentasVeriFactu, but the clone runs the audit loader and a
    ''' different embedded report is shown.
    ''' </summary>
    Sub CrearListadoAuditoriaVeriFactu(ByVal desde As DateTime, ByVal hasta As DateTime, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional ByVal _filtro As String = "", Optional ByVal _filtroVentas As String = "")
        thr_Ventas = New Listado_Ventas_VF_T(conexion, conexion_inf, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_pedido, migracion)
        thr_Ventas.fecha_desde = desde
        thr_Ventas.fecha_hasta = hasta
        thr_Ventas.todos = List_Completo
        thr_Ventas.t_sel = tiendaSel

        thr_Ventas.FiltroCli = _filtro
        thr_Ventas.filtro_VF = _filtroVentas

        Threa = New System.Threading.Thread(AddressOf thr_Ventas.ObtenerListadoAuditoriaVeriFactu)
        Threa.Start()
        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        espera.Show()
        Dim e As Boolean = True
        Do
            e = Threa.IsAlive
            Application.DoEvents()

            If e = False Then
                espera.Cerrar()
            End If
        Loop While e = True
        MuestraReport(A.B(325615))
    End Sub
    ''' <summary>
    ''' Audit variant of the loader. Its first and third queries differ, and the date column is
    ''' taken from another source column and stored as formatted text.
    ''' </summary>
    Private Sub ObtenerListadoAuditoriaVeriFactu()
        Dim sql As String = ""
        Dim CR As DataTableReader
        Dim ImporteTotal As Double = 0
        Dim ImporteBrutoTotal As Double = 0
        Dim ImpuestosIva As Double = 0
        Dim DescuentoTotal As Double = 0
        Dim Tportes As Double = 0
        Dim igualar As Boolean = False

        c_inf.GrabacionBD(A.B(68893))
        Dim dsauditoria As New DataTable
        Dim adaptadorauditoria As New OleDb.OleDbDataAdapter(A.B(68934), conexion_inf)
        Dim cb As New OleDb.OleDbCommandBuilder(adaptadorauditoria)
        adaptadorauditoria.InsertCommand = cb.GetInsertCommand(True)

        adaptadorauditoria.Fill(dsauditoria)

        If filtro_VF = "" Then
            sql = A.B(325712) + Microsoft.VisualBasic.Format(fecha_desde, C_ROT) + A.B(70331) + Microsoft.VisualBasic.Format(fecha_hasta, C_ROT) + A.B(70346)
            If FiltroCli.Length > 0 Then
                sql = sql + A.B(116131) + FiltroCli + A.B(886)
            End If
            sql += A.B(70398)

            CR = c_princ.ConsultaBD_DataTableReader(sql)
            Do While CR.Read
                Dim drow As DataRow
                drow = dsauditoria.NewRow
                drow(A.B(70475)) = CR(A.B(70488))
                drow(A.B(70509)) = CR(A.B(70528))
                drow(A.B(70541)) = CR(A.B(10979))
                drow(A.B(70560)) = CR(A.B(10968))
                ' The cast needs a date in that column; a DBNull there makes CType throw on the
                ' worker thread.
                drow(A.B(15034)) = CType(CR(A.B(22494)), Date).ToString(A.B(24171))
                drow(A.B(11144)) = CR(A.B(70579))
                Dim veri_factu As String = IIf(IsDBNull(CR(A.B(70600))), "", CR(A.B(70600)))
                If veri_factu.Length > 0 Then
                    If veri_factu.Contains(A.B(12817)) Then
                        veri_factu = A.B(70615)
                    End If
                End If
                drow(A.B(11131)) = veri_factu

                dsauditoria.Rows.Add(drow)
            Loop
            CR.Close()
        End If
        If filtro_VF = "" Or filtro_VF = A.B(72035) Then
            sql = A.B(329384) + Microsoft.VisualBasic.Format(fecha_desde, C_ROT) + A.B(70331) + Microsoft.VisualBasic.Format(fecha_hasta, C_ROT) + A.B(70346)
            If FiltroCli.Length > 0 Then
                sql = sql + A.B(116131) + FiltroCli + A.B(886)
            End If
            sql += A.B(73500)
            CR = c_princ.ConsultaBD_DataTableReader(sql)
            Do While CR.Read
                Dim drow As DataRow
                drow = dsauditoria.NewRow
                drow(A.B(70475)) = CR(A.B(70488))
                drow(A.B(70509)) = CR(A.B(70528))
                drow(A.B(70541)) = CR(A.B(10979))
                drow(A.B(70560)) = CR(A.B(10968))
                drow(A.B(73573)) = IIf(IsDBNull(CR(A.B(73592))), "", CR(A.B(73592)))
                drow(A.B(15034)) = CType(CR(A.B(22494)), Date).ToString(A.B(24171))
                drow(A.B(11144)) = CR(A.B(70579))
                Dim veri_factu As String = IIf(IsDBNull(CR(A.B(70600))), "", CR(A.B(70600)))
                If veri_factu.Length > 0 Then
                    If veri_factu.Contains(A.B(12817)) Then
                        veri_factu = A.B(70615)
                    End If
                End If
                drow(A.B(11131)) = veri_factu

                dsauditoria.Rows.Add(drow)
            Loop
            CR.Close()
        End If
        If filtro_VF = "" Or filtro_VF = A.B(75003) Then
            sql = A.B(330866) + Microsoft.VisualBasic.Format(fecha_desde, C_ROT) + A.B(70331) + Microsoft.VisualBasic.Format(fecha_hasta, C_ROT) + A.B(70346)
            If FiltroCli.Length > 0 Then
                sql = sql + A.B(116131) + FiltroCli + A.B(886)
            End If
            sql += A.B(76546)
            CR = c_princ.ConsultaBD_DataTableReader(sql)
            Do While CR.Read
                Dim drow As DataRow
                drow = dsauditoria.NewRow
                drow(A.B(70475)) = CR(A.B(70488))
                drow(A.B(70509)) = CR(A.B(70528))
                drow(A.B(70541)) = CR(A.B(10979))
                drow(A.B(70560)) = CR(A.B(10968))
                drow(A.B(15034)) = CType(CR(A.B(22494)), Date).ToString(A.B(24171))
                drow(A.B(11144)) = CR(A.B(70579))
                Dim veri_factu As String = IIf(IsDBNull(CR(A.B(70600))), "", CR(A.B(70600)))
                If veri_factu.Length > 0 Then
                    ' Unlike the other blocks, any non-empty value here is replaced by one fixed
                    ' text, with no check for the marker.
                    veri_factu = A.B(332748)
                End If
                drow(A.B(11131)) = veri_factu

                dsauditoria.Rows.Add(drow)
            Loop
            CR.Close()
        End If

        adaptadorauditoria.Update(dsauditoria)

        ' Dates here use an explicit format instead of the culture's short date, so the header
        ' text does not change with regional settings.
        c_inf.GrabacionBD(A.B(76647) + cabecera.Replace("'", "''") + A.B(76708) + espacio + A.B(323887) + fecha_desde.ToString(A.B(101821)) + A.B(323954) + fecha_hasta.ToString(A.B(101821)) + A.B(886))
        If migracion Then c_inf.GrabacionBD(A.B(76912) + t_sel + A.B(886))
    End Sub
End Class
