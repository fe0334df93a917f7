Imports ClasesComunesSQL
''' <summary>
''' Builds sales listings into a report table on a worker thread and then shows them. Each public
''' Crear method makes a fresh instance and copies its parameters onto it. It runs that instance's
''' generar method on a thread while the UI keeps pumping messages behind a wait form. Once the
''' thread ends, EsperarListado opens the report viewer, or a no-data form when the report table is
''' empty.
''' </summary>
Public Class Listado_Ventas_VF_R
    ''' <summary>
    ''' The constructor fills these three company values from the first row of its first query; each
    ''' stays empty when its column is DBNull or no row is returned.
    ''' </summary>
    Dim _Nombre_Empresa As String = ""
    Dim _Cliente_Defecto As String = ""
    Dim _Nif_Empresa As String = ""
    ''' <summary>
    ''' Built in the constructor as the NIF, a fixed separator and the default client, then written
    ''' into the report header by both generar methods.
    ''' </summary>
    Public espacio As String = ""
    ''' <summary>
    ''' The report connection: the adapter in the generar methods fills and updates the listing
    ''' table through it, and conInformes wraps the same connection.
    ''' </summary>
    Dim conexion_SQL_Informes As OleDb.OleDbConnection
    Dim con As ConexionNet
    Dim conInformes As ConexionNet
    Dim _tipo_programa As String
    Dim _migracion As Boolean
    Dim conexion As OleDb.OleDbConnection
    ''' <summary>
    ''' Wait-form geometry and colours, passed to every frmEspera and used to centre frmNoHayDatos
    ''' over the same area.
    ''' </summary>
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As ColorearNet
    Dim tamEsperaHerencia As RedimensionarNet
    Dim _idiomaTrad As String
    ''' <summary>
    ''' _desde, _hasta, GrupoEmpresas and _Tienda, like the two filter fields below, are only set by
    ''' the Crear methods on the new instance before its thread starts.
    ''' </summary>
    Dim _desde As DateTime
    Dim _hasta As DateTime
    Dim GrupoEmpresas As Boolean
    Dim _Tienda As String
    Dim _formato_fecha As String
    Dim _contadorFacturas As Long
    Dim _contadorTickets As Long
    Dim SerieClientes As String
    Dim _cliente As Boolean
    Dim _contadorWeb As Long
    Dim _FieldFecha As String = ""
    Dim _CampoImporte As String = ""
    ''' <summary>
    ''' The instance that does the work and the thread that runs it; the caller's own copies of the
    ''' filter fields are never read by the generar methods.
    ''' </summary>
    Dim clase As Listado_Ventas_VF_R
    Dim hilo As System.Threading.Thread
    ''' <summary>
    ''' Format string used for every date placed into the sales queries; the constructor swaps it
    ''' when the connection string matches either of two markers.
    ''' </summary>
    Dim cultura_formato As String = A5300("k_los_aSqKus58_i", 76991)
    Dim ticket_defecto As Boolean = False
    ''' <summary>
    ''' Set True by the constructor only when the checked field matches one of two values, compared
    ''' after UCase.
    ''' </summary>
    Public FacturasPeruChile As Boolean = False
    ''' <summary>
    ''' True whenever the double-numbering query returns at least one row; the row's content is
    ''' never read.
    ''' </summary>
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    Dim FacturasAnuladas_Efectivo As DateTime
    Dim listado_puntosrecarga As Boolean = False
    Dim Facturas_no_multidivisa As Long
    Dim Facturas_multidivisa As Long
    Dim filtro_adicional As String = ""
    Dim filtro_ventas_adicional As String = ""


    ''' <summary>
    ''' Stores both connections and the wait-form settings, then reads company data through con. A
    ''' Crear method builds a new instance with these same arguments, so these queries run again for
    ''' each listing.
    ''' </summary>
    Public Sub New(ByVal _conexion As OleDb.OleDbConnection, ByVal _conexionInformes As OleDb.OleDbConnection, ByVal _posicionEspera As Point,
                   ByVal _tamañoEspera As Size, ByVal _colorEspera As ColorearNet, ByVal _tamEspera As RedimensionarNet, ByVal _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)

        con = New ConexionNet(_conexion)
        conInformes = New ConexionNet(_conexionInformes)
        conexion_SQL_Informes = _conexionInformes
        Me._tipo_programa = _tipo_programa
        Me._migracion = _migracion
        conexion = _conexion
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = _colorEspera
        tamEsperaHerencia = _tamEspera
        Me._idiomaTrad = _idiomaTrad
        Dim dtrNombreEmpresa As DataTableReader = con.ConsultaBD_DataTableReader(A5300("k_los_aSqKus58_i", 117706))
        If dtrNombreEmpresa.Read Then
            _Nombre_Empresa = IIf(IsDBNull(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 12995))), "", dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 12995)))
            _Cliente_Defecto = IIf(IsDBNull(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 16177))), "", dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 16177)))
            _Nif_Empresa = IIf(IsDBNull(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 18114))), "", dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 18114)))
            ' With a DBNull value, a fixed string is converted to Boolean as the default;
            ' otherwise the stored value is used.
            impuestoincluido = IIf(IsDBNull(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 18272))), A5300("k_los_aSqKus58_i", 77135), dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 18272)))
        End If
        espacio = _Nif_Empresa & A5300("k_los_aSqKus58_i", 77144) & _Cliente_Defecto


        Dim disco As String = ""
        Dim procesador As String = ""
        ObtenerDisco_Procesador(disco, procesador)

        Dim sSQL As String = A5300("k_los_aSqKus58_i", 117833)
        dtrNombreEmpresa = con.ConsultaBD_DataTableReader(sSQL)
        If dtrNombreEmpresa.Read Then
            If Not IsDBNull(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 12995))) Then
                ' UCase is applied only to the database value, so the two constants are matched as
                ' written.
                If UCase(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 12995))) = A5300("k_los_aSqKus58_i", 49002) Or UCase(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 12995))) = A5300("k_los_aSqKus58_i", 49011) Then
                    FacturasPeruChile = True
                End If
            End If
        End If
        dtrNombreEmpresa.Close()

        sSQL = A5300("k_los_aSqKus58_i", 117914)
        dtrNombreEmpresa = con.ConsultaBD_DataTableReader(sSQL)
        If dtrNombreEmpresa.Read Then
            ' This only forces True when the column is DBNull; a non-null value leaves what the
            ' first query set.
            If IsDBNull(dtrNombreEmpresa(A5300("k_los_aSqKus58_i", 117963))) Then
                impuestoincluido = True
            End If
        End If

        ''''Comprobar si el restaurante tiene doble numeración.
        dtrNombreEmpresa = con.ConsultaBD_DataTableReader(A5300("k_los_aSqKus58_i", 77153))
        If dtrNombreEmpresa.Read Then
            Doblenumeracion = True
        End If
        dtrNombreEmpresa.Close()

        ' The connection string is lowercased before the search, so the markers match in any case;
        ' a match also changes the date format of every later query.
        If LCase(con._conexion.ConnectionString).Contains(A5300("k_los_aSqKus58_i", 627)) Or LCase(con._conexion.ConnectionString).Contains(A5300("k_los_aSqKus58_i", 10634)) Then
            ticket_defecto = True
            cultura_formato = A5300("k_los_aSqKus58_i", 77291)
        End If

    End Sub

    ''' <summary>
    ''' Both ByRef outputs are reset first, so they come back empty when the local query returns no
    ''' row. The local connection string is built from the startup path, or from _tipo_programa when
    ''' the main connection string contains a marker. The local connection is opened and closed
    ''' inside this method.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim conexionLocal As OleDb.OleDbConnection
        Dim strCon_Aux As String = A5300("k_los_aSqKus58_i", 35792) & Application.StartupPath & A5300("k_los_aSqKus58_i", 68479)
        If LCase(conexion.ConnectionString).Contains(A5300("k_los_aSqKus58_i", 68510)) Then
            strCon_Aux = A5300("k_los_aSqKus58_i", 68523) & _tipo_programa & A5300("k_los_aSqKus58_i", 68479)
        End If
        conexionLocal = New OleDb.OleDbConnection(strCon_Aux)

        conexionLocal.Open()
        Dim conLocal As New ConexionNet(conexionLocal)
        Dim dtr_disco_procesador As DataTableReader = conLocal.ConsultaBD_DataTableReader(A5300("k_los_aSqKus58_i", 68636))
        If dtr_disco_procesador.Read Then
            ' No DBNull check is made here, unlike the constructor's reads, so both columns must
            ' hold values convertible to String.
            disco = dtr_disco_procesador(A5300("k_los_aSqKus58_i", 68697))
            procesador = dtr_disco_procesador(A5300("k_los_aSqKus58_i", 68708))
        End If
        conexionLocal.Close()
    End Sub


    ''' <summary>
    ''' ShowDialog blocks until the modal wait form closes, and only then is the report database
    ''' checked. With data, the viewer loads the embedded report named by ings and, if a printer
    ''' name is given, prints there. Without data, frmNoHayDatos is centred on the wait area. For
    ''' example, a position of (100,50), a size of 800x600 and a 200x100 form give Top
    ''' 50+(300-50)=300 and Left 100+(400-100)=400.
    ''' </summary>
    Private Sub EsperarListado(ings As String, Optional ByVal _impresora As String = "")
        Dim _espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEsperaHerencia, _idiomaTrad)
        _espera.ShowDialog()
        If hayListado(conInformes) Then
            Dim visualizador As New frmGrafico_tpv
            visualizador.ReportViewer1.LocalReport.ReportEmbeddedResource = ings
            If _impresora.Length > 0 Then visualizador.ReportViewer1.PrinterSettings.PrinterName = _impresora
            visualizador.Show()
        Else
            Dim nohay As New frmNoHayDatos
            nohay.Top = posicionEspera.Y + ((tamañoEspera.Height / 2) - (nohay.Height / 2))
            nohay.Left = posicionEspera.X + ((tamañoEspera.Width / 2) - (nohay.Width / 2))
            nohay.BackColor = colorEspera.ObtenercolorHijo
            nohay.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the first row's counted column is greater than zero. An empty result
    ''' set returns False, and the reader is closed in both cases.
    ''' </summary>
    Friend Function hayListado(ByVal dbConsulta As ConexionNet) As Boolean
        hayListado = False
        Dim consulta As String = A5300("k_los_aSqKus58_i", 68719)
        Dim dtr_consulta As DataTableReader = dbConsulta.ConsultaBD_DataTableReader(consulta)
        If dtr_consulta.Read Then
            If dtr_consulta(A5300("k_los_aSqKus58_i", 3664)) > 0 Then
                hayListado = True
            End If
        End If
        dtr_consulta.Close()
    End Function

    ''' <summary>
    ''' The fresh instance gives the thread its own fields, so its constructor re-reads the company
    ''' data. The wait form is shown modelessly while the loop polls the thread. EsperarListado then
    ''' runs and opens its own modal wait form before checking for data.
    ''' </summary>
    Public Sub CrearListadoVentasVeriFactu(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional ByVal _filtro As String = "", Optional ByVal _filtroVentas As String = "")

        clase = New Listado_Ventas_VF_R(conexion, conexion_SQL_Informes, posicionEspera, tamañoEspera, colorEspera, tamEsperaHerencia, _idiomaTrad, _tipo_programa, _migracion)
        clase._desde = desde
        clase._hasta = hasta
        clase.GrupoEmpresas = List_Completo
        clase._Tienda = tiendaSel
        clase.filtro_adicional = _filtro
        clase.filtro_ventas_adicional = _filtroVentas

        ' The thread's target is clase's method, so the values just copied onto clase are the ones
        ' it reads.
        hilo = New System.Threading.Thread(AddressOf clase.generarListadoVentasVeriFactu)
        hilo.Start()
        Dim _espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEsperaHerencia, _idiomaTrad)
        _espera.Show()
        Dim _estadoHilo As Boolean = True

        ' IsAlive is sampled before DoEvents, so the form is closed and the loop exits on the same
        ' pass in which the thread is first seen finished.
        Do
            _estadoHilo = hilo.IsAlive
            Application.DoEvents()
            If _estadoHilo = False Then
                _espera.Cerrar()
            End If
        Loop Until _estadoHilo = False

        EsperarListado(A5300("k_los_aSqKus58_i", 322310))

    End Sub

    ''' <summary>
    ''' Runs a fixed statement on the report database, then loads its listing table through an
    ''' adapter. Up to three query sections are then read into new rows, and a single Update inserts
    ''' them all. Header data is written last, so it follows the rows.
    ''' </summary>
    Private Sub generarListadoVentasVeriFactu()
        Dim sSQL As String = ""
        Dim dtr As DataTableReader
        Dim Total As Double = 0
        Dim TotalTramoBase As Double = 0
        Dim TotalP_cuota_R_Eq As Double = 0
        Dim TotalCuota_Soportada As Double = 0
        Dim TotalBase_Reperc As Double = 0
        Dim lineafactura As Boolean = False

        conInformes.GrabacionBD(A5300("k_los_aSqKus58_i", 68893))

        Dim dtListadoVentas As DataTable = New DataTable
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(A5300("k_los_aSqKus58_i", 68934), conexion_SQL_Informes)
        ' GetInsertCommand(True) names parameters after the columns. Fill loads the table's
        ' schema, so NewRow has those named columns, and rows added later are in the Added state
        ' that Update turns into inserts.
        Dim cmVentas As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cmVentas.GetInsertCommand(True)
        da.Fill(dtListadoVentas)

        'VENTAS NORMALES
        If filtro_ventas_adicional = "" Then
            ' Both dates are formatted with cultura_formato, and the same connecting fragments are
            ' used in every section, so a change of date format affects all queries together.
            sSQL = A5300("k_los_aSqKus58_i", 68979) & Format(_desde, cultura_formato) & A5300("k_los_aSqKus58_i", 70331) & Format(_hasta, cultura_formato) & A5300("k_los_aSqKus58_i", 70346)

            ' filtro_adicional is appended as raw SQL text between two fragments, so the caller
            ' must pass a complete, valid condition.
            If filtro_adicional.Length > 0 Then sSQL &= A5300("k_los_aSqKus58_i", 116131) & filtro_adicional & A5300("k_los_aSqKus58_i", 886)

            sSQL &= A5300("k_los_aSqKus58_i", 70398)

            dtr = con.ConsultaBD_DataTableReader(sSQL)
            Do While dtr.Read
                Dim row_insert2 As DataRow = dtListadoVentas.NewRow

                row_insert2(A5300("k_los_aSqKus58_i", 70475)) = dtr(A5300("k_los_aSqKus58_i", 70488))

                row_insert2(A5300("k_los_aSqKus58_i", 70509)) = dtr(A5300("k_los_aSqKus58_i", 70528))

                row_insert2(A5300("k_los_aSqKus58_i", 70541)) = dtr(A5300("k_los_aSqKus58_i", 10979))

                row_insert2(A5300("k_los_aSqKus58_i", 70560)) = dtr(A5300("k_los_aSqKus58_i", 10968))

                row_insert2(A5300("k_los_aSqKus58_i", 15034)) = dtr(A5300("k_los_aSqKus58_i", 37289))

                row_insert2(A5300("k_los_aSqKus58_i", 11144)) = dtr(A5300("k_los_aSqKus58_i", 70579))

                ' DBNull notes become empty. A note containing the marker text is replaced
                ' entirely by a fixed text rather than edited.
                Dim notas As String = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 70600))), "", dtr(A5300("k_los_aSqKus58_i", 70600)))
                If notas.Length > 0 Then
                    If notas.Contains(A5300("k_los_aSqKus58_i", 12817)) Then notas = A5300("k_los_aSqKus58_i", 70615)
                End If
                row_insert2(A5300("k_los_aSqKus58_i", 11131)) = notas
                dtListadoVentas.Rows.Add(row_insert2)
            Loop
            dtr.Close()
        End If

        'TESTTCKES
        If filtro_ventas_adicional = "" Or filtro_ventas_adicional = A5300("k_los_aSqKus58_i", 72035) Then
            sSQL = A5300("k_los_aSqKus58_i", 72060) & Format(_desde, cultura_formato) & A5300("k_los_aSqKus58_i", 70331) & Format(_hasta, cultura_formato) & A5300("k_los_aSqKus58_i", 70346)

            ' This section places a different fragment before the extra filter from the one used
            ' by the other two sections.
            If filtro_adicional.Length > 0 Then sSQL &= A5300("k_los_aSqKus58_i", 70351) & filtro_adicional & A5300("k_los_aSqKus58_i", 886)

            sSQL &= A5300("k_los_aSqKus58_i", 73500)
            dtr = con.ConsultaBD_DataTableReader(sSQL)
            Do While dtr.Read
                Dim row_insert2 As DataRow = dtListadoVentas.NewRow

                row_insert2(A5300("k_los_aSqKus58_i", 70475)) = dtr(A5300("k_los_aSqKus58_i", 70488))

                row_insert2(A5300("k_los_aSqKus58_i", 70509)) = dtr(A5300("k_los_aSqKus58_i", 70528))

                row_insert2(A5300("k_los_aSqKus58_i", 70541)) = dtr(A5300("k_los_aSqKus58_i", 10979))

                ' A DBNull line total counts as 0, which takes the Else branch.
                Dim TotalLinea As Double = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 34806))), 0, dtr(A5300("k_los_aSqKus58_i", 34806)))
                ' The other value, with DBNull treated as 0, is added for negative lines and
                ' subtracted otherwise. For example, amount 10 and value 2 give 8, while amount
                ' -10 and value 2 give -8.
                If TotalLinea < 0 Then '''Si el importe de la linea es menor que cero, significa que es una devolución.
                    row_insert2(A5300("k_los_aSqKus58_i", 70560)) = dtr(A5300("k_los_aSqKus58_i", 10968)) + IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 8800))), 0, dtr(A5300("k_los_aSqKus58_i", 8800)))
                Else
                    row_insert2(A5300("k_los_aSqKus58_i", 70560)) = dtr(A5300("k_los_aSqKus58_i", 10968)) - IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 8800))), 0, dtr(A5300("k_los_aSqKus58_i", 8800)))
                End If

                row_insert2(A5300("k_los_aSqKus58_i", 15034)) = dtr(A5300("k_los_aSqKus58_i", 37289))

                row_insert2(A5300("k_los_aSqKus58_i", 11144)) = dtr(A5300("k_los_aSqKus58_i", 70579))

                ' This column is filled only by the ticket section; rows from the other sections
                ' leave it unset.
                row_insert2(A5300("k_los_aSqKus58_i", 73573)) = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 73592))), "", dtr(A5300("k_los_aSqKus58_i", 73592)))

                Dim notas As String = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 70600))), "", dtr(A5300("k_los_aSqKus58_i", 70600)))
                If notas.Length > 0 Then
                    If notas.Contains(A5300("k_los_aSqKus58_i", 12817)) Then notas = A5300("k_los_aSqKus58_i", 70615)
                End If
                row_insert2(A5300("k_los_aSqKus58_i", 11131)) = notas
                dtListadoVentas.Rows.Add(row_insert2)
            Loop
            dtr.Close()
        End If

        'FACTURAS WEB
        If filtro_ventas_adicional = "" Or filtro_ventas_adicional = A5300("k_los_aSqKus58_i", 75003) Then
            sSQL = A5300("k_los_aSqKus58_i", 116160) & Format(_desde, cultura_formato) & A5300("k_los_aSqKus58_i", 70331) & Format(_hasta, cultura_formato) & A5300("k_los_aSqKus58_i", 70346)

            If filtro_adicional.Length > 0 Then sSQL &= A5300("k_los_aSqKus58_i", 116131) & filtro_adicional & A5300("k_los_aSqKus58_i", 886)

            sSQL &= A5300("k_los_aSqKus58_i", 76546)

            dtr = con.ConsultaBD_DataTableReader(sSQL)
            Do While dtr.Read
                Dim row_insert2 As DataRow = dtListadoVentas.NewRow

                row_insert2(A5300("k_los_aSqKus58_i", 70475)) = dtr(A5300("k_los_aSqKus58_i", 70488))

                row_insert2(A5300("k_los_aSqKus58_i", 70509)) = dtr(A5300("k_los_aSqKus58_i", 70528))

                row_insert2(A5300("k_los_aSqKus58_i", 70541)) = dtr(A5300("k_los_aSqKus58_i", 10979))

                row_insert2(A5300("k_los_aSqKus58_i", 70560)) = dtr(A5300("k_los_aSqKus58_i", 10968))

                row_insert2(A5300("k_los_aSqKus58_i", 15034)) = dtr(A5300("k_los_aSqKus58_i", 37289))

                row_insert2(A5300("k_los_aSqKus58_i", 11144)) = dtr(A5300("k_los_aSqKus58_i", 70579))

                Dim notas As String = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 70600))), "", dtr(A5300("k_los_aSqKus58_i", 70600)))
                If notas.Length > 0 Then
                    If notas.Contains(A5300("k_los_aSqKus58_i", 12817)) Then notas = A5300("k_los_aSqKus58_i", 70615)
                End If
                row_insert2(A5300("k_los_aSqKus58_i", 11131)) = notas

                dtListadoVentas.Rows.Add(row_insert2)
            Loop
            dtr.Close()
        End If

        ' One Update sends every row added by the sections above; if no section ran or returned
        ' rows, nothing is inserted.
        da.Update(dtListadoVentas)

        ' Single quotes in the company name are doubled because the name goes into a SQL literal.
        ' The dates use ToShortDateString, which follows the current culture and not
        ' cultura_formato.
        conInformes.GrabacionBD(A5300("k_los_aSqKus58_i", 76647) & _Nombre_Empresa.Replace("'", "''") & A5300("k_los_aSqKus58_i", 76708) & espacio & A5300("k_los_aSqKus58_i", 76775) & _desde.ToShortDateString & A5300("k_los_aSqKus58_i", 76842) & _hasta.ToShortDateString & A5300("k_los_aSqKus58_i", 76909))
        ' Only in migration mode is a further statement written that includes the selected shop.
        If _migracion Then conInformes.GrabacionBD(A5300("k_los_aSqKus58_i", 76912) & _Tienda & A5300("k_los_aSqKus58_i", 886))
    End Sub

    ''' <summary>
    ''' Follows the same thread and wait-form sequence as CrearListadoVentasVeriFactu; only the
    ''' worker method and the embedded report resource differ.
    ''' </summary>
    Public Sub CrearListadoAuditoriaVeriFactu(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional ByVal _filtro As String = "", Optional ByVal _filtroVentas As String = "")

        clase = New Listado_Ventas_VF_R(conexion, conexion_SQL_Informes, posicionEspera, tamañoEspera, colorEspera, tamEsperaHerencia, _idiomaTrad, _tipo_programa, _migracion)
        clase._desde = desde
        clase._hasta = hasta
        clase.GrupoEmpresas = List_Completo
        clase._Tienda = tiendaSel
        clase.filtro_adicional = _filtro
        clase.filtro_ventas_adicional = _filtroVentas

        hilo = New System.Threading.Thread(AddressOf clase.generarListadoAuditoriaVeriFactu)
        hilo.Start()
        Dim _espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEsperaHerencia, _idiomaTrad)
        _espera.Show()
        Dim _estadoHilo As Boolean = True

        Do
            _estadoHilo = hilo.IsAlive
            Application.DoEvents()
            If _estadoHilo = False Then
                _espera.Cerrar()
            End If
        Loop Until _estadoHilo = False

        EsperarListado(A5300("k_los_aSqKus58_i", 325615))

    End Sub

    ''' <summary>
    ''' Follows the same steps as generarListadoVentasVeriFactu, with other query starts for the
    ''' first two sections. The date column is built from a different field, converted with CDate
    ''' and formatted as text. The ticket section applies no amount adjustment.
    ''' </summary>
    Private Sub generarListadoAuditoriaVeriFactu()
        Dim sSQL As String = ""
        Dim dtr As DataTableReader
        Dim Total As Double = 0
        Dim TotalTramoBase As Double = 0
        Dim TotalP_cuota_R_Eq As Double = 0
        Dim TotalCuota_Soportada As Double = 0
        Dim TotalBase_Reperc As Double = 0
        Dim lineafactura As Boolean = False

        conInformes.GrabacionBD(A5300("k_los_aSqKus58_i", 68893))

        Dim dtListadoVentas As DataTable = New DataTable
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(A5300("k_los_aSqKus58_i", 68934), conexion_SQL_Informes)
        Dim cmVentas As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cmVentas.GetInsertCommand(True)
        da.Fill(dtListadoVentas)

        'VENTAS NORMALES
        If filtro_ventas_adicional = "" Then
            ' Uses a different query start from the sales listing, but the same date, filter and
            ' ordering fragments.
            sSQL = A5300("k_los_aSqKus58_i", 325712) & Format(_desde, cultura_formato) & A5300("k_los_aSqKus58_i", 70331) & Format(_hasta, cultura_formato) & A5300("k_los_aSqKus58_i", 70346)

            If filtro_adicional.Length > 0 Then sSQL &= A5300("k_los_aSqKus58_i", 116131) & filtro_adicional & A5300("k_los_aSqKus58_i", 886)

            sSQL &= A5300("k_los_aSqKus58_i", 70398)

            dtr = con.ConsultaBD_DataTableReader(sSQL)
            Do While dtr.Read
                Dim row_insert2 As DataRow = dtListadoVentas.NewRow

                row_insert2(A5300("k_los_aSqKus58_i", 70475)) = dtr(A5300("k_los_aSqKus58_i", 70488))

                row_insert2(A5300("k_los_aSqKus58_i", 70509)) = dtr(A5300("k_los_aSqKus58_i", 70528))

                row_insert2(A5300("k_los_aSqKus58_i", 70541)) = dtr(A5300("k_los_aSqKus58_i", 10979))

                row_insert2(A5300("k_los_aSqKus58_i", 70560)) = dtr(A5300("k_los_aSqKus58_i", 10968))

                ' CDate needs a non-null value that converts to a date; the result is written as
                ' text in a fixed format.
                row_insert2(A5300("k_los_aSqKus58_i", 15034)) = CDate(dtr(A5300("k_los_aSqKus58_i", 22494))).ToString(A5300("k_los_aSqKus58_i", 24171))

                row_insert2(A5300("k_los_aSqKus58_i", 11144)) = dtr(A5300("k_los_aSqKus58_i", 70579))

                Dim notas As String = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 70600))), "", dtr(A5300("k_los_aSqKus58_i", 70600)))
                If notas.Length > 0 Then
                    If notas.Contains(A5300("k_los_aSqKus58_i", 12817)) Then notas = A5300("k_los_aSqKus58_i", 70615)
                End If
                row_insert2(A5300("k_los_aSqKus58_i", 11131)) = notas
                dtListadoVentas.Rows.Add(row_insert2)
            Loop
            dtr.Close()
        End If

        'TESTTCKES
        If filtro_ventas_adicional = "" Or filtro_ventas_adicional = A5300("k_los_aSqKus58_i", 72035) Then
            ' Unlike the sales listing, this ticket query uses the same filter fragment and ending
            ' as the first section, and its amount is copied without adjustment.
            sSQL = A5300("k_los_aSqKus58_i", 327110) & Format(_desde, cultura_formato) & A5300("k_los_aSqKus58_i", 70331) & Format(_hasta, cultura_formato) & A5300("k_los_aSqKus58_i", 70346)

            If filtro_adicional.Length > 0 Then sSQL &= A5300("k_los_aSqKus58_i", 116131) & filtro_adicional & A5300("k_los_aSqKus58_i", 886)

            sSQL &= A5300("k_los_aSqKus58_i", 70398)
            dtr = con.ConsultaBD_DataTableReader(sSQL)
            Do While dtr.Read
                Dim row_insert2 As DataRow = dtListadoVentas.NewRow

                row_insert2(A5300("k_los_aSqKus58_i", 70475)) = dtr(A5300("k_los_aSqKus58_i", 70488))

                row_insert2(A5300("k_los_aSqKus58_i", 70509)) = dtr(A5300("k_los_aSqKus58_i", 70528))

                row_insert2(A5300("k_los_aSqKus58_i", 70541)) = dtr(A5300("k_los_aSqKus58_i", 10979))

                row_insert2(A5300("k_los_aSqKus58_i", 70560)) = dtr(A5300("k_los_aSqKus58_i", 10968))

                ' Filled only for ticket rows; DBNull becomes an empty string.
                row_insert2(A5300("k_los_aSqKus58_i", 73573)) = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 73592))), "", dtr(A5300("k_los_aSqKus58_i", 73592)))

                row_insert2(A5300("k_los_aSqKus58_i", 15034)) = CDate(dtr(A5300("k_los_aSqKus58_i", 22494))).ToString(A5300("k_los_aSqKus58_i", 24171))

                row_insert2(A5300("k_los_aSqKus58_i", 11144)) = dtr(A5300("k_los_aSqKus58_i", 70579))

                Dim notas As String = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 70600))), "", dtr(A5300("k_los_aSqKus58_i", 70600)))
                If notas.Length > 0 Then
                    If notas.Contains(A5300("k_los_aSqKus58_i", 12817)) Then notas = A5300("k_los_aSqKus58_i", 70615)
                End If
                row_insert2(A5300("k_los_aSqKus58_i", 11131)) = notas

                dtListadoVentas.Rows.Add(row_insert2)
            Loop
            dtr.Close()
        End If

        'FACTURAS WEB
        If filtro_ventas_adicional = "" Or filtro_ventas_adicional = A5300("k_los_aSqKus58_i", 75003) Then
            ' The web section repeats the sales listing's query, differing only in how its date
            ' column is formatted.
            sSQL = A5300("k_los_aSqKus58_i", 116160) & Format(_desde, cultura_formato) & A5300("k_los_aSqKus58_i", 70331) & Format(_hasta, cultura_formato) & A5300("k_los_aSqKus58_i", 70346)

            If filtro_adicional.Length > 0 Then sSQL &= A5300("k_los_aSqKus58_i", 116131) & filtro_adicional & A5300("k_los_aSqKus58_i", 886)

            sSQL &= A5300("k_los_aSqKus58_i", 76546)

            dtr = con.ConsultaBD_DataTableReader(sSQL)
            Do While dtr.Read
                Dim row_insert2 As DataRow = dtListadoVentas.NewRow

                row_insert2(A5300("k_los_aSqKus58_i", 70475)) = dtr(A5300("k_los_aSqKus58_i", 70488))

                row_insert2(A5300("k_los_aSqKus58_i", 70509)) = dtr(A5300("k_los_aSqKus58_i", 70528))

                row_insert2(A5300("k_los_aSqKus58_i", 70541)) = dtr(A5300("k_los_aSqKus58_i", 10979))

                row_insert2(A5300("k_los_aSqKus58_i", 70560)) = dtr(A5300("k_los_aSqKus58_i", 10968))

                row_insert2(A5300("k_los_aSqKus58_i", 15034)) = CDate(dtr(A5300("k_los_aSqKus58_i", 22494))).ToString(A5300("k_los_aSqKus58_i", 24171))

                row_insert2(A5300("k_los_aSqKus58_i", 11144)) = dtr(A5300("k_los_aSqKus58_i", 70579))

                Dim notas As String = IIf(IsDBNull(dtr(A5300("k_los_aSqKus58_i", 70600))), "", dtr(A5300("k_los_aSqKus58_i", 70600)))
                If notas.Length > 0 Then
                    If notas.Contains(A5300("k_los_aSqKus58_i", 12817)) Then notas = A5300("k_los_aSqKus58_i", 70615)
                End If
                row_insert2(A5300("k_los_aSqKus58_i", 11131)) = notas

                dtListadoVentas.Rows.Add(row_insert2)
            Loop
            dtr.Close()
        End If

        ' Inserts every row added by the three sections in one call.
        da.Update(dtListadoVentas)

        ' Writes the same header as the sales listing, with the name's quotes doubled and the
        ' dates in the current culture's short format.
        conInformes.GrabacionBD(A5300("k_los_aSqKus58_i", 76647) & _Nombre_Empresa.Replace("'", "''") & A5300("k_los_aSqKus58_i", 76708) & espacio & A5300("k_los_aSqKus58_i", 76775) & _desde.ToShortDateString & A5300("k_los_aSqKus58_i", 76842) & _hasta.ToShortDateString & A5300("k_los_aSqKus58_i", 76909))
        If _migracion Then conInformes.GrabacionBD(A5300("k_los_aSqKus58_i", 76912) & _Tienda & A5300("k_los_aSqKus58_i", 886))
    End Sub

End Class
