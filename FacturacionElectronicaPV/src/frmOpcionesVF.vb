' Builds the options menu for the electronic invoicing module and keeps its connection,
' disk/processor key and resize helper in the shared Principal module, so the child forms opened
' from its buttons work on the same database. A single live instance is handed out through
' Instance. The constructor opens or adopts the connection, then builds the controls, colours and
' resizes them, and on the parameterised path translates them. On load it arranges the buttons by
' the online mode flag, refreshes activation data, reads the country and fills the usage-mode
' label. On first show it checks the installed version against fixed rules.
Imports ComunicacionProsegur

Public Class frmOpcionesVF
    Dim W, H As Double
    Dim idiomaActual As String, trad As IdiomasNet
    Dim cad As String
    'Instancia del formulario, para el patron Singleton
    Private Shared controllerInstance As frmOpcionesVF
    ''' <summary>
    ''' Colouring helper, keyed by this assembly's file name followed by the full type name, so its
    ''' colour settings are tied to this form.
    ''' </summary>
    Dim red As ColorearNet
    ''' <summary>
    ''' Country value filled by CargarPais and compared with the captions of the buttons in Panel3
    ''' during load.
    ''' </summary>
    Dim pais As String = ""
    ''' <summary>
    ''' Filled by CargarPaisOpc from the company query or the counter query, depending on the
    ''' program type.
    ''' </summary>
    Dim paisopc As String = ""
    'Constructor con Parametros
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As RedimensionarNet, ByVal idiomaTrad As String)
        ' Order matters: Principal.con must be set before obtenerNombreBD runs, because that
        ' method reads Principal.con.DataSource and ConnectionString.
        Principal.con = conexion
        Principal.disco_num = disco
        Principal.procesador = proc
        Principal.tam = tamaño
        idiomaActual = idiomaTrad
        cad = Principal.disco_num + Principal.procesador
        Principal.bd = New ConexionNet(Principal.con)
        Principal.tipo_programa = obtenerNombreBD()
        red = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".dll" & Me.GetType().ToString)
        ' The controls are created inside lanzarPrincipal, so translation has to come after it.
        lanzarPrincipal()
        TraducirFormulario()
    End Sub
    'Constructor sin parametros
    Public Sub New()
        ' Without a caller-supplied connection, the disk/processor pair is read from the local
        ' Access database and the connection comes from ConexionNet.AbrirConexion. This path never
        ' calls TraducirFormulario.
        ObtenerDisco_Procesador(Principal.disco_num, Principal.procesador)
        Principal.bd = ConexionNet.AbrirConexion
        Principal.con = Principal.bd._conexion
        Principal.tam = New RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
        red = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".dll" & Me.GetType().ToString)
        Principal.tipo_programa = obtenerNombreBD()
        lanzarPrincipal()
    End Sub
    'Método para permitir acceso al constructor desde otros formularios
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As RedimensionarNet, ByVal idiomaTrad As String) As frmOpcionesVF
        Get
            ' An instance is reused until it is disposed. When the existing form is reused, the
            ' arguments passed here are ignored and the form is only brought to the front.
            If (controllerInstance Is Nothing) OrElse controllerInstance.IsDisposed Then
                controllerInstance = New frmOpcionesVF(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                controllerInstance.Activate()
            End If
            Return controllerInstance
        End Get
    End Property
    'Identificar tamaño del formulario y situacion del 2dl plano
    Public Sub lanzarPrincipal()
        InitializeComponent()
        ' Colouring and resizing come after InitializeComponent because they walk the controls it
        ' creates. Sizing is measured against the primary screen's working area.
        red.ColorearFormulario(Me)
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs are cleared first, so any failure further down leaves them empty instead of
        ' holding stale values.
        disco = ""
        procesador = ""
        ' Bloque de código que desea probar para detectar excepciones
        Dim direccion As String = cadenaConexionActions & Application.StartupPath & cadenaConexionArchivoAccdbDatosActions
        Try
            'LECTURA DE LA BASE DE DATOS (Acces)
            Using con As New OleDb.OleDbConnection(direccion)
            Dim bd As ConexionNet
            con.Open()
            'Creación del Objeto de manejo de la base de datos
            bd = New ConexionNet(con)
            'Lectura desde la Base de datos
            Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consultaDiscoProcesadorActions)
            'Recorrido del DataTable usando un objeto DataRow
            If dr.Read Then
                ' Only the first row is read. If there are no rows, both outputs stay cleared.
                disco = dr.Item(campoDiscoActions)
                procesador = dr.Item(campoProcesadorActions)
            End If
            'Despues de usar la BBDD se cierra
            con.Close()
            End Using
            ' Aquí puede capturar tipos específicos de excepciones
        Catch ex As Exception
            ' Bloque que se ejecutará si se produce una excepción
            Process.Start(Application.StartupPath & "\DATOS\FrontalGarlera.exe")
        End Try
    End Sub
    Private Sub TraducirFormulario()
        ' Translation runs only when the active language differs from idiomaCastellanoActions;
        ' otherwise the designer texts are kept.
        If idiomaActual <> idiomaCastellanoActions Then
            trad = New IdiomasNet()
            trad.TraducirFormulario(Principal.con, Me)
        End If
    End Sub
    Private Sub CargarFicheroBBDD()

        Dim TituloOpenDialog = TituloOpenDialogKeyActions
        Dim dlg As New OpenFileDialog
        dlg.Title = TituloOpenDialog
        dlg.InitialDirectory = Application.StartupPath
        dlg.Filter = mdbAccessFicherosFiltroKey ' Filtra solo ficheros .accdb
        ' FilterIndex is 1-based, so the second entry of the filter string is preselected.
        dlg.FilterIndex = 2
        dlg.RestoreDirectory = True
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim fichero As String = dlg.FileName
                If fichero.Length > 0 Then
                    Dim proveedorCadenaConexion As String = cadenaConexionActions & fichero
                    ' The shared connection is replaced with one to the chosen file. Any error
                    ' while opening it is swallowed, so Principal.con may be left closed.
                    Principal.con = New OleDb.OleDbConnection(proveedorCadenaConexion)
                    Try
                        Principal.con.Open()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                MessageBox.Show(simboloInterrogacionCierraActions & ex.Message)
            End Try
        Else

        End If
    End Sub

    Public Function ObtenerNombrePrograma() As String
        ' Retorna el nombre del programa a ejecutar
        Return generarFEV4Actions
    End Function
    Public Function obtenerNombreBD() As String

        Dim tok As String()
        Dim bd As String = ""

        ' The default name is the data source's file name, cut at the first puntoActions
        ' separator, keeping the text before it.
        tok = Split(IO.Path.GetFileName(Principal.con.DataSource), puntoActions) 'Nombre de BBDD
        bd = tok(0)
        ' Matching is done against the lower-cased connection string. When one of the two markers
        ' appears, the Database property is used instead of the file name. A further marker sets
        ' the shared bdGarravio flag and replaces the name with a fixed key. The result is always
        ' upper-cased.
        If LCase(Principal.con.ConnectionString).Contains(modoWayActionsSQL) Or LCase(Principal.con.ConnectionString).Contains(formatosSQLActions) Then
            bd = Principal.con.Database
            If LCase(Principal.con.ConnectionString).Contains(dalronixServicesActionsSQL) Or LCase(Principal.con.ConnectionString).Contains(dalronixServicesActionsSQL) Then
                bdGarravio = True
                bd = dalronixServerKeyActions
            End If
        End If
        Return UCase(bd)
    End Function

    Private Sub btnConfiguracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfiguracion.Click, Button3.Click
        Dim fhrcfg As New frmDatosVF(Principal.con)
        fhrcfg.ShowDialog()
        ' Activation data is re-read after the configuration dialog closes, so edits made there
        ' show up straight away.
        comprobarAlta()
    End Sub

    Private Sub btnEnvioFacturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvioFacturas.Click, Button4.Click
        Dim fhrcfg As New frmEnvioFacturaVF(Principal.con)
        fhrcfg.ShowDialog()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
    End Sub
    Public Sub LimpiarBotones()
    End Sub

    Private Sub OpcionesVF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PosicionBotones()
        lblModoUso.Text = ""
        ' On a test server, a suffix is added to the title.
        If FuncionesComunes.ServidorPruebas(Principal.bd) Then
            lblTitulo.Text = lblTitulo.Text & " - SERVIDOR DE PRUEBAS"
        End If
        ' comprobarAlta must run before cargarModoUso, so the shared activation data is loaded
        ' when the label is built.
        comprobarAlta()
        CargarPais()

        For Each ctrl As Control In Panel3.Controls
            If TypeOf ctrl Is Button Then
                If ctrl.Text = pais Then
                    Button3_Click(ctrl, Nothing) 'Llamamos a la funcion de los botones
                End If
            End If
        Next

        cargarModoUso()
    End Sub

    Public Sub PosicionBotones()
        ' In online mode the designer layout is kept. Otherwise three buttons move into the
        ' positions of Button6, Button5 and Button4, and the sending buttons are hidden.
        If FuncionesComunes.VeriFactuModoOnline(Principal.bd) Then
        Else
            Button1.Top = Button6.Top
            btnActivación.Top = Button5.Top
            btnConsultaFacturas.Top = Button4.Top
            btnEnvioFacturas.Visible = False
            Button7.Visible = False
        End If
    End Sub

    Public Sub cargarModoUso()
        lblModoUso.Text = ObtenerTarjetaModoUso(Principal.bd)
    End Sub

    'Función para obtener info del modo de uso
    Public Function ObtenerTarjetaModoUso(ByVal bd As ConexionNet) As String
        ' Builds the multi-line usage-mode text from the first row of the general data table.
        ' Label1 is updated only when that row exists.
        Dim existeVFin1e As Boolean = False
        Dim sqlVFin = consulta_DatosGeneralesVeriFactuActions
        Dim dtVFin = bd.ConsultaBD_DataTable(sqlVFin)

        Dim modoUso As String = diiNoVeriFactActions
        ' These defaults, built from the current time, are shown when no stored activation date
        ' exists or when it cannot be parsed.
        Dim fechaHora As String = DateTime.Now.ToString(formatoFechaFacturaActions)
        Dim fechaPrueba As String = DateTime.Now.ToString(formatoFechaHoraFacturaActions)
        Dim empleado As String = ""

        If dtVFin.Rows.Count > 0 Then
            existeVFin1e = True
            Dim fila = dtVFin.Rows(0)
            Dim modoUsoBD = If(IsDBNull(fila(nombreModoUsoVeriFactActions)), vacioPrinActions, CStr(fila(nombreModoUsoVeriFactActions)).Trim.ToUpper)

            ' The stored mode is trimmed and upper-cased before comparison. Any value other than
            ' valorModoVerifacVeriFacActions, including a null mapped to vacioPrinActions, is
            ' shown as the online mode.
            If modoUsoBD = valorModoVerifacVeriFacActions Then
                modoUso = diiNoVeriFactActions
            Else
                modoUso = online_verifacActions
            End If
            Label1.Text = activar_verifactActions & modoUso

            If Not IsDBNull(fila(fecha_verifacActions)) Then
                Dim fechaCadena As String = CStr(fila(fecha_verifacActions)).Trim
                Dim fechaConvertida As Date
                ' The stored date must match formatoFechaKeyActions exactly under the invariant
                ' culture. If it does not, the current-time defaults are silently kept.
                If Date.TryParseExact(fechaCadena, formatoFechaKeyActions, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, fechaConvertida) Then
                    fechaHora = fechaConvertida.ToString(formatoFechaFacturaActions)
                    fechaPrueba = fechaConvertida.ToString(formatoFechaHoraFacturaActions)
                End If
            End If
            ' A code of -1 comes back as pendienteActions. A code with no matching employee comes
            ' back as textoSinEmpleadoKeyActions followed by the code.
            If Not IsDBNull(fila(CodEmpleadoActions)) Then empleado = MostrarEmpleado(bd, CInt(fila(CodEmpleadoActions)))
        End If

        ' When empleado equals vacioPrinActions, only the not-activated text is returned.
        ' Otherwise four formatted lines are returned: mode, activation date, time and employee.
        If empleado = vacioPrinActions Then ' Variable que obtengo en el MostrarEmpleado()
            Return TextoNoActivadoKeyActions
        Else
            Dim detallePasos As New Text.StringBuilder
            detallePasos.AppendLine(String.Format(modoUsoPasosActions, modoUso))
            detallePasos.AppendLine(String.Format(activadoVeriFactActions, fechaHora))
            detallePasos.AppendLine(String.Format(textoHoraKeyActions, fechaPrueba))
            detallePasos.AppendLine(String.Format(textoEmpleadoKeyActions, empleado))
            Return detallePasos.ToString
        End If
    End Function
    Public Function MostrarEmpleado(bd As ConexionNet, codigo As Integer) As String
        ' -1 marks an employee that is still pending, so no query is run for it.
        If codigo = -1 Then Return pendienteActions
        Dim query As String = $"SELECT [codigo], [nombre], [apellidos] FROM [empleados] WHERE codigo=" & codigo
        Dim dtCodEmp = bd.ConsultaBD_DataTable(query)

        Dim nombre As String = ""
        Dim apellidos As String = ""

        If dtCodEmp IsNot Nothing AndAlso dtCodEmp.Rows.Count > 0 Then
            Dim fila = dtCodEmp.Rows(0)
            If Not IsDBNull(fila(textoLiteralNombrekeyAFEActions)) Then
                nombre = CStr(fila(textoLiteralNombrekeyAFEActions)).Trim
            End If
            If Not IsDBNull(fila(textoLiteralApellidosKeyActions)) Then
                apellidos = CStr(fila(textoLiteralApellidosKeyActions)).Trim
            End If
        End If

        ' Llamada para formatear el apellido
        Dim apellidoFormateado = FormatearApellido(apellidos)

        ' Concatenación para el nombre y apellido formateado
        If String.IsNullOrEmpty(nombre) AndAlso String.IsNullOrEmpty(apellidoFormateado) Then
            Return textoSinEmpleadoKeyActions & codigo.ToString
        ElseIf String.IsNullOrEmpty(nombre) Then
            Return apellidoFormateado
        ElseIf String.IsNullOrEmpty(apellidoFormateado) Then
            Return nombre
        Else
            ' Concatenación si ambos (nombre y apellido) están presentes
            Return String.Format(textoEmpleadoCompletoKeyActions, nombre, apellidoFormateado)
        End If
    End Function

    Private Function FormatearApellido(cadena As String) As String
        ' Si la cadena está vacía o es nula, se elimina el apellido
        If String.IsNullOrWhiteSpace(cadena) Then
            Return atributoVacioActions
        End If

        ' Dividimos la cadena en palabras utilizando un espacio y un guion como delimitadores
        Dim palabras = cadena.Trim().Split(New Char() {espacioBlancoActions, guionKeyActions}, StringSplitOptions.RemoveEmptyEntries)

        ' Verificamos que haya al menos una palabra
        If palabras.Length = 0 Then
            Return atributoVacioActions
        End If

        ' Obtenemos la primera letra del primer apellido
        Dim inicial = palabras(0).Substring(0, 1).ToUpperInvariant()

        ' Concatenamos la inicial con un punto al final
        Return inicial & puntoActions
    End Function

    ' Función para comprobar si la conexión tiene activado el Servicio
    Public Sub comprobarAlta()
        ' Stores the activation flag and data in FuncionesComunes for other forms to read. The
        ' activation button is shown whatever the result.
        FuncionesComunes.VeriFactuActivado = FuncionesComunes.TieneActivadoVeriFactu(Principal.bd)
        FuncionesComunes.CargarDatosVeriFactu(Principal.bd)
        btnActivación.Visible = True
    End Sub

    Public Sub CargarPais()
        'Variables
        Dim consultaPais As String = consultaPaisActions
        'Consulta del pais
        Dim resPais As String = ""
        Dim drPais As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaPais)
        ' If the query returns no row, pais keeps its previous value. A null column becomes
        ' vacioBackUpBDActions.
        If drPais.Read Then pais = IIf(IsDBNull(drPais.Item(campoPaisKeyActions)), vacioBackUpBDActions, drPais.Item(campoPaisKeyActions))
        drPais.Close()
    End Sub

    Public Sub CargarPaisOpc()
        'Variables
        Dim consultaPaisOpc As String = consultaEmpresaActions
        ' The query and the column read below must be chosen by the same program-type test. The
        ' counter query's row is read through campoNHGM, and the company query's row through
        ' campoEmpresaActions.
        If Principal.tipo_programa.Contains(formatoTABDDKeyActions) Or Principal.tipo_programa.Contains(formatoNHGMActionsSQL) Then
            consultaPaisOpc = consultaContadorNhgActions
        End If
        'Consulta del pais
        Dim resPais As String = ""
        Dim drPais As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaPaisOpc)
        If drPais.Read Then
            If Principal.tipo_programa.Contains(formatoTABDDKeyActions) Or Principal.tipo_programa.Contains(formatoNHGMActionsSQL) Then
                paisopc = IIf(IsDBNull(drPais.Item(campoNHGM)), vacioBackUpBDActions, drPais.Item(campoNHGM))
            Else
                paisopc = IIf(IsDBNull(drPais.Item(campoEmpresaActions)), vacioBackUpBDActions, drPais.Item(campoEmpresaActions))
            End If

        End If
        drPais.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fhrcfg As New frmAnuladas
        fhrcfg.ShowDialog()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click, btnConsultaFacturas.Click
        Dim fhrcfg As New frmConsultasFacturaVF(Principal.bd)
        fhrcfg.ShowDialog()
    End Sub
    Private Sub btnActivación_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivación.Click, Button6.Click
        Dim fhrcfg As New frmAltaServicioVF(Principal.con)
        fhrcfg.ShowDialog()
    End Sub

    Private Sub cmdDeclaracionRes_Click(sender As Object, e As EventArgs) Handles Button7.Click, Button1.Click
        Dim fhrcfg As New frmDeclaracionVF(Principal.bd)
        fhrcfg.ShowDialog()
    End Sub

    Private Sub cmdModoUso_Click(sender As Object, e As EventArgs) Handles cmdModoUso.Click
        Dim posicion As New Point(0, 0)
        ' The usage-mode dialog opens at the origin with this fixed size. The label is rebuilt
        ' once it closes, so a mode change made there is shown at once.
        Dim tamano As New Size(680, 550)
        Dim model As New frmVerifactuOnline(Principal.con, Principal.disco_num, Principal.procesador, idiomaActual, posicion, tamano)
        model.ShowDialog()
        cargarModoUso()
    End Sub

    Private Sub frmOpcionesVF_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'Mensaje de advertencia de caducidad
        Dim mensaje As String = ""

        ' The dialog appears only when ComprobarDatos returns True and has also put text into
        ' mensaje.
        If ComprobarDatos(Principal.bd, Principal.disco_num, Principal.procesador, mensaje) Then
            If mensaje.Length > 0 Then
                MsgBox(mensaje, vbInformation, versionVeriFactuControlKeyActions)
            End If
        End If
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim mAyuda As New frmAyudaVF(Principal.bd)
        mAyuda.ShowDialog()
        ' Forms shown with ShowDialog are not disposed when they close, so the help form is
        ' disposed here by hand.
        mAyuda.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True only when all three checks pass: today is on or after the fixed cutoff, the
    ''' leading version number is one of aplicaVersion, and the installed version is strictly
    ''' greater than versionMayorVersionVeriFactActions. In every other case mensaje is set to the
    ''' update notice.
    ''' </summary>
    Function ComprobarDatos(ByVal bd As ConexionNet, ByVal disco As String, ByVal proc As String, ByRef mensaje As String) As Boolean
        'Variables 
        Dim fechaAct As Date = DateTime.Now.Date
        Dim fechaVeriFact As Date = New Date(2025, 12, 1)
        Dim versionVeriFact As String = versionMayorVersionVeriFactActions
        Dim aplicaVersion As Integer() = {15, 25, 35}

        Dim versionActual As String = ObtenerVersion(bd, disco, proc)

        Dim aplicaFecha = (fechaAct >= fechaVeriFact)
        Dim aplicaADD = CompararVersiones(versionActual, aplicaVersion)
        Dim versionMenor = CompararVersion(versionActual, versionVeriFact)

        If aplicaFecha AndAlso aplicaADD AndAlso versionMenor Then
            Return True
        Else
            mensaje = actualizarVersionVeriFactActions
            Return False
        End If
    End Function

    Public Function ObtenerVersion(ByVal bd As ConexionNet, ByVal disco As String, ByVal proc As String) As String
        '****VARIABLES****
        Dim versionApp = versionVacio2Actions
        ' Each occurrence of simboloHastaActions inside the disk/processor key is doubled before
        ' the key is appended and closed with that same symbol, so the key stays a single literal
        ' in the query.
        Dim consultaVersion = consulta_SELECT_FROM_actions & (disco + proc).Replace(simboloHastaActions, simboloHastaActions & simboloHastaActions) & simboloHastaActions
        Dim drVersion = bd.ConsultaBD_DataTableReader(consultaVersion)
        '****VARIABLES****
        'Obtenemos la version de la Aplicación
        If drVersion.Read Then
            ' A missing row or a null column falls back to versionVacio2Actions. Either way, the
            ' value is normalised through LimpiarVersion.
            versionApp = If(IsDBNull(drVersion(versionActualizacionActions)), versionVacio2Actions, drVersion(versionActualizacionActions))
        End If
        drVersion.Close()
        Return LimpiarVersion(versionApp)
    End Function

    Private Function CompararVersiones(ByVal versionActual As String, ByVal versionesAplicar As Integer()) As Boolean
        Dim versionNumerica As String = LimpiarVersion(versionActual)
        Dim partes As String() = versionNumerica.Split(puntoActions)

        Dim dd As Integer
        ' Only the first separator-delimited component is compared. If it is not an integer, the
        ' version does not qualify.
        If partes.Length = 0 OrElse Not Integer.TryParse(partes(0), dd) Then Return False

        For Each versionValida In versionesAplicar
            If dd = versionValida Then Return True
        Next

        Return False
    End Function

    Private Function CompararVersion(ByVal versionActual As String, ByVal versionObjetivo As String) As Boolean
        Return CompararConFechaVersion(versionActual, versionObjetivo) > 0
    End Function
    Private Function CompararConFechaVersion(ByVal version1 As String, ByVal version2 As String) As Integer
        ' Both versions are normalised, and the shorter one is padded with versionCeroActions so
        ' they can be compared part by part. For "3.1" against "3.0.5", the first parts match and
        ' 1 > 0 returns 1 before the padded third part is reached. A non-numeric part makes
        ' Integer.Parse throw.
        Dim v1 As String() = LimpiarVersion(version1).Split(puntoActions)
        Dim v2 As String() = LimpiarVersion(version2).Split(puntoActions)

        Dim maxLength As Integer = Math.Max(v1.Length, v2.Length)
        ReDim Preserve v1(maxLength - 1)
        ReDim Preserve v2(maxLength - 1)

        For i = 0 To maxLength - 1
            If String.IsNullOrEmpty(v1(i)) Then
                v1(i) = versionCeroActions
            End If
            If String.IsNullOrEmpty(v2(i)) Then
                v2(i) = versionCeroActions
            End If

            Dim n1 As Integer = Integer.Parse(v1(i))
            Dim n2 As Integer = Integer.Parse(v2(i))

            If n1 < n2 Then Return -1
            If n1 > n2 Then Return 1
        Next
        Return 0
    End Function

    Private Function LimpiarVersion(ByVal version As String) As String
        If String.IsNullOrWhiteSpace(version) Then Return versionVacio2Actions

        ' Quita todo lo que no sea número o punto
        Dim soloBuild As String = System.Text.RegularExpressions.Regex.Replace(version.Trim(), patronSoloNumerosyPuntos, "")

        ' A build number without separators is split from its right end. For "123456", beforedd is
        ' 12, dd is 34 and aux3 is 56, which are formatted through formatoMMSS. Lengths of 2 or 3
        ' go through formatoSS. Lengths 0, 1 and 4 use Val, which yields 0 for a string with no
        ' digits.
        If Not soloBuild.Contains(puntoActions) Then
            If Not soloBuild.Length < 5 Then
                Dim beforedd As String = soloBuild.Substring(0, soloBuild.Length - 4)
                Dim dd As String = soloBuild.Substring(soloBuild.Length - 4, 2)
                Dim aux3 As String = soloBuild.Substring(soloBuild.Length - 2, 2)
                soloBuild = String.Format(formatoMMSS, Integer.Parse(beforedd), Integer.Parse(dd), Integer.Parse(aux3))
            ElseIf soloBuild.Length = 2 OrElse soloBuild.Length = 3 Then ' En caso de que cambie el valor numerico de esta manera será más distinguible
                soloBuild = String.Format(formatoSS, Integer.Parse(soloBuild))
            Else
                soloBuild = String.Format(formatoSS, CInt(Val(soloBuild)))
            End If
        End If

        ' Runs of the patron_MM_SS pattern are collapsed into puntoActions, and leading or
        ' trailing dots are removed. An empty result falls back to versionVacio2Actions.
        soloBuild = System.Text.RegularExpressions.Regex.Replace(soloBuild, patron_MM_SS, puntoActions).Trim("."c)

        If String.IsNullOrEmpty(soloBuild) Then Return versionVacio2Actions

        Return soloBuild
    End Function
End Class
