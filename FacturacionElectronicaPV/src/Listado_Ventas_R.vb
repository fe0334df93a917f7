Imports Facturae.Facturae
Imports Facturae.FacturaeR
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Crypto
Imports FirmaXadesNet.Upgrade
Imports FirmaXadesNet.Signature.Parameters

''' <summary>
''' Builds a sales listing report for a date range. The constructor loads company details and
''' country flags from the main database. CrearListadoVentasTicketBai starts a second instance of
''' this class on a worker thread, and that instance fills a temporary report table through
''' CompletarFichero_BasetickeBais_Temporal. The calling thread pumps window messages behind a wait
''' form until the worker ends. EsperaVentanaModal then uses hayDatos to see whether the temporary
''' table has rows and opens either the report viewer or a no-data form. Both instances use the same
''' reports connection, so the caller reads exactly what the worker wrote.
''' </summary>
Public Class Listado_Ventas_R

    Dim emp_Nombre As String = ""
    Dim direc_localidad As String = ""
    Dim direc_direccion As String = ""
    ''' <summary>
    ''' Address and locality joined by a separator, with single quotes doubled so the text can be
    ''' spliced straight into SQL statements.
    ''' </summary>
    Public espacio As String = ""

    Dim _conexionInformes As System.Data.OleDb.OleDbConnection
    Dim enlace As ConexionNet
    Dim enlaceInfo As ConexionNet
    Dim tipo_programa As String
    Dim migracion As Boolean
    Dim _conexion As System.Data.OleDb.OleDbConnection
    Dim PosicionEspera As System.Drawing.Point
    Dim TamañoEspera As System.Drawing.Size
    Dim ColorEspera As ColorearNet
    Dim TamEspera As RedimensionarNet
    Dim idioma_trad As String

    Dim _Desde As Date
    Dim _Hasta As Date
    Dim _List_Ven_Resumido As Boolean
    Dim _tiendasSel As String
    Dim total_neto_grupo_venta As String
    Dim incremento_indice As Long
    Dim Total_indice As Long
    Dim tituloInforme As String
    Dim traza As Boolean
    Dim contador As Long
    Dim tipofactura As String = ""
    Dim cuentaFaturas As String = ""
    ''' <summary>
    ''' Second instance whose private fields are filled by CrearListadoVentasTicketBai and whose
    ''' fill method runs on the worker thread.
    ''' </summary>
    Dim Listado_VentasR As Listado_Ventas_R
    Dim hilo As System.Threading.Thread
    ''' <summary>
    ''' Format used when embedding _Desde and _Hasta in query text; the constructor swaps it for the
    ''' Peru format when the connection string matches.
    ''' </summary>
    Dim FormatoMostrarFechas As String = NuestroSql("FORMATO_FECHA")
    Dim BasePeru As Boolean = False
    Public FacturasPeruChile As Boolean = False
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    Dim FechaInforme As Date
    Dim BaseBcI As Boolean = False
    Dim DesdeSerNumero As Long
    Dim hastaSerNumero As Long
    Dim _filtroFacturas As String = ""
    Dim _filtroVentas As String = ""

    Public Sub New(ByVal _conexion As System.Data.OleDb.OleDbConnection,
                   ByVal _conexionInformes As System.Data.OleDb.OleDbConnection,
                   ByVal _posicionEspera As System.Drawing.Point, ByVal _tamañoEspera As System.Drawing.Size,
                   ByVal _colorEspera As ColorearNet, ByVal _tamEspera As RedimensionarNet,
                   ByVal _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean)

        ' enlace wraps the main database used for sales queries; enlaceInfo wraps the reports
        ' database that holds the temporary report table.
        Me.enlace = New ConexionNet(_conexion)
        Me.enlaceInfo = New ConexionNet(_conexionInformes)
        Me._conexionInformes = _conexionInformes
        Me.tipo_programa = _tipo_programa
        Me.migracion = _migracion
        Me._conexion = _conexion
        Me.PosicionEspera = _posicionEspera
        Me.TamañoEspera = _tamañoEspera
        Me.ColorEspera = _colorEspera
        Me.TamEspera = _tamEspera
        Me.idioma_trad = _idiomaTrad

        Dim enl As System.Data.DataTableReader
        ' Only the first row is used; with no row, name, locality and address stay empty and
        ' espacio holds just the separator.
        enl = enlace.ConsultaBD_DataTableReader(NuestroSql("CONSULTA_DATOS_EMPRESA"))
        If enl.Read Then
            emp_Nombre = IIf(IsDBNull(enl(NuestroSql("EMP_NOMBRE"))), "", enl(NuestroSql("EMP_NOMBRE")))
            direc_localidad = IIf(IsDBNull(enl(NuestroSql("DIREC_LOCALIDAD"))), "", enl(NuestroSql("DIREC_LOCALIDAD")))
            direc_direccion = IIf(IsDBNull(enl(NuestroSql("DIREC_DIRECCION"))), "", enl(NuestroSql("DIREC_DIRECCION")))
            ' A null column falls back to the text of the TRUE key, converted implicitly to
            ' Boolean.
            impuestoincluido = IIf(IsDBNull(enl(NuestroSql("IMPNOINCLUIDO"))), NuestroSql("TRUE"), enl(NuestroSql("IMPNOINCLUIDO")))
        End If
        ' Example: an address of Calle d'Or becomes Calle d''Or, which keeps the quote literal
        ' inside the SQL built later from espacio.
        espacio = direc_direccion.Replace("'", "''") & NuestroSql("SEPARADOR_DIRECCION") & direc_localidad.Replace("'", "''")

        Dim disco As String = ""
        Dim procesador As String = ""

        ' Disk and processor come back by reference but are not used afterwards in the
        ' constructor.
        ObtenerDisco_Procesador(disco, procesador)

        Dim sql As String = NuestroSql("CONSULTA_PROCESADOR_DISCO")
        enl = enlace.ConsultaBD_DataTableReader(sql)
        If enl.Read Then
            If Not IsDBNull(enl(NuestroSql("EMP_NOMBRE"))) Then
                ' The stored name is lowercased before comparing, so its case does not matter; a
                ' match on either key sets FacturasPeruChile.
                If (LCase(enl(NuestroSql("EMP_NOMBRE"))) = NuestroSql("PERU") Or LCase(enl(NuestroSql("EMP_NOMBRE"))) = NuestroSql("CHILE")) Then
                    FacturasPeruChile = True
                End If
            End If
        End If
        enl.Close()

        sql = NuestroSql("CONSULTA_IMPUESTO_INCLUIDO")
        enl = enlace.ConsultaBD_DataTableReader(sql)
        If enl.Read Then
            ' Only a null value forces True; a non-null value leaves the setting taken from the
            ' company data.
            If IsDBNull(enl(NuestroSql("IMPUESTO_INCLUIDO"))) Then
                impuestoincluido = True
            End If

        End If

        enl = enlace.ConsultaBD_DataTableReader(NuestroSql("CONSULTA_NUMEROFACTURA"))
        ' Any returned row turns Doblenumeracion on; the row's contents are never read.
        If enl.Read Then
            Doblenumeracion = True
        End If
        enl.Close()

        ' Decided from the lowercased connection string alone; a match also switches the date
        ' format used to build queries.
        If LCase(enlace._conexion.ConnectionString).Contains(NuestroSql("TPVPERUACCESS")) Or LCase(enlace._conexion.ConnectionString).Contains(NuestroSql("TPV_Peru")) Then
            BasePeru = True
            FormatoMostrarFechas = NuestroSql("FORMATO_FECHA_PERU")

        End If

    End Sub

    ''' <summary>
    ''' Opens its own connection to a database beside the executable. When the main connection
    ''' string contains the client marker, the path is built from tipo_programa instead. It reads
    ''' disco and procesador from the first row, leaves both empty when there is no row, and closes
    ''' the connection before returning.
    ''' </summary>
    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""

        Dim cadena_conex_capital As String = NuestroSql("PROVIDER") & Application.StartupPath & NuestroSql("CN")
        If LCase(_conexion.ConnectionString).Contains(NuestroSql("TPV_CLIENTE_LOCAL")) Then
            cadena_conex_capital = NuestroSql("RUTA_TPV_CLIENTE") & tipo_programa & NuestroSql("CN")
        End If

        Dim _conexion_local As System.Data.OleDb.OleDbConnection
        _conexion_local = New System.Data.OleDb.OleDbConnection(cadena_conex_capital)
        _conexion_local.Open()
        Dim enlace_capital As ConexionNet
        enlace_capital = New ConexionNet(_conexion_local)

        Dim enl As System.Data.DataTableReader
        enl = enlace_capital.ConsultaBD_DataTableReader(NuestroSql("CONSULTA_TIENDAS"))
        If enl.Read Then
            disco = enl(NuestroSql("DISCO"))
            procesador = enl(NuestroSql("PROCESADOR"))
        End If

        _conexion_local.Close()
    End Sub


    Private Sub EsperaVentanaModal(ByVal cr As String, Optional ByVal _ImpresoraSeleccionada As String = "")
        '*******************************************************
        ' Lanzar Ventana modal de  ESPERA hasta que se
        ' genere el informe
        ' Nos informara en cuanto no exista informe en ejecución
        ' y por lo tanto pueda
        ' generarse el que nosotros queremos 
        '*******************************************************

        Dim _esperar As New frmEspera(_conexion, PosicionEspera, TamañoEspera, ColorEspera, TamEspera, idioma_trad)
        ' ShowDialog blocks until the wait form is closed, so the row count below is taken only
        ' afterwards.
        _esperar.ShowDialog()

        If hayDatos(enlaceInfo) = True Then

            Dim frmr As New frmGrafico_tpv

            frmr.ReportViewer1.LocalReport.ReportEmbeddedResource = cr ' nombre del Informe Enmbebido en la solucuión
            ' With an empty printer name the viewer's printer settings are left untouched.
            If _ImpresoraSeleccionada.Length > 0 Then
                frmr.ReportViewer1.PrinterSettings.PrinterName = _ImpresoraSeleccionada
            End If

            frmr.Show()
        Else
            Dim frmr As New frmNoHayDatos

            ' Centres the form inside the wait area. Example: Y=100, area height 400 and form
            ' height 100 give Top = 100 + 200 - 50 = 250.
            frmr.Top = (PosicionEspera.Y + ((TamañoEspera.Height / 2) - (frmr.Height / 2)))
            frmr.Left = (PosicionEspera.X + ((TamañoEspera.Width / 2) - (frmr.Width / 2)))
            frmr.BackColor = ColorEspera.ObtenercolorHijo
            frmr.Show()
        End If

    End Sub

    ''' <summary>
    ''' Counts rows of the temporary report table over the given connection. Returns True only when
    ''' the first row's count is above zero; no row gives False.
    ''' </summary>
    Friend Function hayDatos(ByVal enlaceInfo As ConexionNet) As Boolean
        Dim selectAux As String = ""
        Dim hayAux As Boolean = False
        Dim enl As System.Data.DataTableReader
        selectAux = NuestroSql("SELECT_FROM_INFORME_TEMP_COUNT")
        enl = enlaceInfo.ConsultaBD_DataTableReader(selectAux)
        If enl.Read Then
            If enl(NuestroSql("COUNT")) > 0 Then
                hayAux = True
            End If
        End If
        enl.Close()
        Return hayAux

    End Function
    ''' <summary>
    ''' Parameters are stored on a fresh instance rather than on Me, because the worker thread runs
    ''' that instance's method and reads its fields.
    ''' </summary>
    Public Sub CrearListadoVentasTicketBai(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional _filtro As String = "", Optional _filtroVentas As String = "")
        ' The new instance runs the constructor's company and country queries again.
        Listado_VentasR = New Listado_Ventas_R(_conexion, _conexionInformes, PosicionEspera, TamañoEspera,
                                               ColorEspera, TamEspera, idioma_trad, tipo_programa, migracion)
        Listado_VentasR._Desde = desde
        Listado_VentasR._Hasta = hasta
        Listado_VentasR._List_Ven_Resumido = List_Completo
        Listado_VentasR._tiendasSel = tiendaSel
        Listado_VentasR._filtroFacturas = _filtro
        Listado_VentasR._filtroVentas = _filtroVentas
        hilo = New System.Threading.Thread(AddressOf Listado_VentasR.CompletarFichero_BasetickeBais_Temporal)

        hilo.Start()

        Dim _esperar As New frmEspera(_conexion, PosicionEspera, TamañoEspera, ColorEspera, TamEspera, idioma_trad)

        ' Show is non-modal so this thread can keep polling the worker.
        _esperar.Show()
        Dim HiloVivo As Boolean = True
        ' DoEvents keeps the UI responsive while the worker fills the table. Once IsAlive turns
        ' False the wait form is closed and the loop ends.
        Do
            HiloVivo = hilo.IsAlive
            Application.DoEvents()

            If HiloVivo = False Then
                _esperar.Cerrar()


            End If
        Loop While HiloVivo = True

        ' The worker has finished by now, so the report sees the complete temporary table.
        EsperaVentanaModal(NuestroSql("NOMBRE_INFORME_FACTURACION_TICKESBAI_FECHAS"))

    End Sub

    ''' <summary>
    ''' Clears the temporary table and runs up to three grouped queries: sales, vales and other
    ''' sales. Every returned row is copied into an in-memory table, and all rows are written back
    ''' in one batch at the end.
    ''' </summary>
    Private Sub CompletarFichero_BasetickeBais_Temporal()
        Dim s As String = ""
        Dim enl As System.Data.DataTableReader
        Dim Total_Neto As Double = 0
        Dim euros_ImpFinal As Double = 0
        Dim tarj_ImpFinal As Double = 0
        Dim total_TarjCredito As Double = 0
        Dim total_AlbaranesTarj_Credito As Double = 0
        Dim igualarAlbaran As Boolean = False
        ' Clearing first keeps rows from an earlier run out of this report.
        enlaceInfo.GrabacionBD(NuestroSql("BORRAR_DATOS_INFOTEMP"))
        Dim _tablaInfo As New DataTable
        ' The command builder derives the INSERT from this select. Fill gives the table its
        ' columns so NewRow has them, and Update later inserts every added row.
        Dim _adaptador As New OleDb.OleDbDataAdapter(NuestroSql("SELECT_FROM_INFORME_TEMP_TICKETBAI1"), _conexionInformes)
        Dim _cb As New OleDb.OleDbCommandBuilder(_adaptador)
        _adaptador.InsertCommand = _cb.GetInsertCommand(True)
        _adaptador.Fill(_tablaInfo)

        ' _filtroVentas picks the blocks. Empty runs all three, the FILTRO_VALES value runs only
        ' vales, and the FILTRO_OTRAS value runs only other sales. Any other value adds no rows.
        If _filtroVentas = "" Then
            ' The optional _filtroFacturas text goes in verbatim between the grouping clause and
            ' the trailing clause.
            s = NuestroSql("SELECT_NO_ANULADA") & Format(_Desde, FormatoMostrarFechas) & NuestroSql("AND_FECHA_MENOR")
            s &= Format(_Hasta, FormatoMostrarFechas) & NuestroSql("GROUP_FECHA_COMPLETA")

            If _filtroFacturas.Length > 0 Then
                s = s & NuestroSql("AND_FILTRO") & _filtroFacturas & NuestroSql("CIERRE_FILTRO")
            End If

            s &= NuestroSql("ALBARANES_TARJCREDITO")

            enl = enlace.ConsultaBD_DataTableReader(s)

            While enl.Read
                Dim fila As DataRow = _tablaInfo.NewRow

                fila(NuestroSql("FECHA_FACTURA_GRUPO")) = enl(NuestroSql("FECHAFAC"))
                fila(NuestroSql("TIENDA")) = enl(NuestroSql("CODTIENDA"))
                fila(NuestroSql("TOTAL_VENTA")) = enl(NuestroSql("TOTAL_VENTAS"))
                fila(NuestroSql("NUMF20")) = enl(NuestroSql("NUMERO_F20"))
                fila(NuestroSql("IMPORTETARJ")) = enl(NuestroSql("TARJETACREDITO"))
                fila(NuestroSql("IMPORTEALBA")) = enl(NuestroSql("TOTALEURO"))
                ' A null series becomes empty. Any series containing the TEXTO_SERIE text is
                ' replaced whole by TEXTO_SERIE_NUEVO, so that text plus any suffix ends up as
                ' just the new text.
                Dim Serie As String = IIf(IsDBNull(enl(NuestroSql("NUMSERIE"))), "", enl(NuestroSql("NUMSERIE")))
                If Serie.Length > 0 Then
                    If Serie.Contains(NuestroSql("TEXTO_SERIE")) Then
                        Serie = NuestroSql("TEXTO_SERIE_NUEVO")
                    End If
                End If
                fila(NuestroSql("SERIE")) = Serie
                _tablaInfo.Rows.Add(fila)
            End While
            enl.Close()
        End If

        If _filtroVentas = "" Or _filtroVentas = NuestroSql("FILTRO_VALES") Then
            s = NuestroSql("SELECT_VALES") & Format(_Desde, FormatoMostrarFechas) & NuestroSql("AND_FECHA_MENOR")
            s &= Format(_Hasta, FormatoMostrarFechas) & NuestroSql("GROUP_FECHA_COMPLETA")

            If _filtroFacturas.Length > 0 Then
                ' Vales use their own filter prefix key, unlike the sales and other blocks.
                s = s & NuestroSql("AND_FILTRO_VALES") & _filtroFacturas & NuestroSql("CIERRE_FILTRO")
            End If

            s &= NuestroSql("VALES_TARJCREDITO")

            enl = enlace.ConsultaBD_DataTableReader(s)
            While enl.Read
                Dim fila As DataRow = _tablaInfo.NewRow

                fila(NuestroSql("FECHA_FACTURA_GRUPO")) = enl(NuestroSql("FECHAFAC"))
                fila(NuestroSql("TIENDA")) = enl(NuestroSql("CODTIENDA"))
                fila(NuestroSql("TOTAL_VENTA")) = enl(NuestroSql("TOTAL_VENTAS"))
                fila(NuestroSql("NUMF20")) = enl(NuestroSql("NUMERO_F20"))
                fila(NuestroSql("IMPORTETARJ")) = enl(NuestroSql("TARJETACREDITO"))
                fila(NuestroSql("IMPORTEALBA")) = enl(NuestroSql("TOTALEURO"))
                ' Only vale rows record the sale type in the VALE column; rows from the other
                ' blocks leave it unset.
                fila(NuestroSql("VALE")) = enl(NuestroSql("TIPOVENTA"))
                Dim Serie As String = IIf(IsDBNull(enl(NuestroSql("NUMSERIE"))), "", enl(NuestroSql("NUMSERIE")))
                If Serie.Length > 0 Then
                    If Serie.Contains(NuestroSql("TEXTO_SERIE")) Then
                        Serie = NuestroSql("TEXTO_SERIE_NUEVO")
                    End If
                End If
                fila(NuestroSql("SERIE")) = Serie
                _tablaInfo.Rows.Add(fila)
            End While
            enl.Close()
        End If

        If _filtroVentas = "" Or _filtroVentas = NuestroSql("FILTRO_OTRAS") Then
            s = NuestroSql("SELECT_OTRAS") & Format(_Desde, FormatoMostrarFechas) & NuestroSql("AND_FECHA_MENOR")
            s &= Format(_Hasta, FormatoMostrarFechas) & NuestroSql("GROUP_FECHA_COMPLETA")

            If _filtroFacturas.Length > 0 Then
                s = s & NuestroSql("AND_FILTRO") & _filtroFacturas & NuestroSql("CIERRE_FILTRO")
            End If

            s &= NuestroSql("OTRAS_TARJCREDITO")

            enl = enlace.ConsultaBD_DataTableReader(s)
            While enl.Read
                Dim fila As DataRow = _tablaInfo.NewRow

                fila(NuestroSql("FECHA_FACTURA_GRUPO")) = enl(NuestroSql("FECHAFAC"))
                fila(NuestroSql("TIENDA")) = enl(NuestroSql("CODTIENDA"))
                fila(NuestroSql("TOTAL_VENTA")) = enl(NuestroSql("TOTAL_VENTAS"))
                fila(NuestroSql("NUMF20")) = enl(NuestroSql("NUMERO_F20"))
                fila(NuestroSql("IMPORTETARJ")) = enl(NuestroSql("TARJETACREDITO"))
                fila(NuestroSql("IMPORTEALBA")) = enl(NuestroSql("TOTALEURO"))
                Dim Serie As String = IIf(IsDBNull(enl(NuestroSql("NUMSERIE"))), "", enl(NuestroSql("NUMSERIE")))
                If Serie.Length > 0 Then
                    If Serie.Contains(NuestroSql("TEXTO_SERIE")) Then
                        Serie = NuestroSql("TEXTO_SERIE_NUEVO")
                    End If
                End If
                fila(NuestroSql("SERIE")) = Serie
                _tablaInfo.Rows.Add(fila)
            End While
            enl.Close()
        End If

        ' One Update inserts all rows added by the blocks that ran.
        _adaptador.Update(_tablaInfo)
        ' The statement is assembled from the company name (quotes doubled here), the already
        ' escaped espacio and both dates in short date format rather than FormatoMostrarFechas.
        enlaceInfo.GrabacionBD(NuestroSql("Borrar_temp_modulo") & emp_Nombre.Replace("'", "''") & NuestroSql("Borrar_temp_esp") & espacio & NuestroSql("Borrar_temp_used") & _Desde.ToShortDateString & NuestroSql("Borrar_temp_paraf") & _Hasta.ToShortDateString & NuestroSql("Borrar_temp_parafo"))

        ' Only in migration mode, a further statement is run with _tiendasSel inserted verbatim.
        If migracion = True Then
            enlaceInfo.GrabacionBD(NuestroSql("Borrar_temp_tienda") & _tiendasSel & NuestroSql("CIERRE_FILTRO"))
        End If

    End Sub

End Class
