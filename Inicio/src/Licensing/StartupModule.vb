' Runs application startup around one shared OleDb connection. StartApplication probes the
' connection string, opens the module-wide Connection, may repoint it to a path stored in the
' database, checks the database, and then wraps the connection in Database, which every query
' helper below uses. The module fields hold the shared state: connection string, open connection,
' product code, processor identifiers, company and year. They must be filled in that order,
' because the helpers build their SQL from them. Depending on configured flags and database
' contents, startup runs one-time setup, shows two splash forms and then the main form. After the
' main form closes it makes a backup, may register a trial license from a file, and closes the
' connection.
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection

Namespace Licensing
Module StartupModule
    ''' <summary>
    ''' Created in StartApplication only after the connection has opened and passed IsDatabaseValid;
    ''' every helper that calls Database.ConsultaBD, Update_BD_Local or GrabacionBD needs this to be
    ''' set first.
    ''' </summary>
    Public Database As ConexionBD.ConexionBD
    ''' <summary>
    ''' Together with YearId, this narrows several queries: the company filter is appended only when
    ''' the value is above a configured threshold, and the year filter only inside that branch.
    ''' </summary>
    Public CompanyId As Long = NumericConstants.GetInteger(37132)
    Public YearId As Integer = NumericConstants.GetInteger(37136)
    ''' <summary>
    ''' Format used when date values are written into the reminder update statements built in
    ''' RescheduleReminders.
    ''' </summary>
    Public DateFormat As String = StringTable.ReadEncodedString(111333)
    ''' <summary>
    ''' Filled from vi.Codis() at startup and concatenated into the WHERE text of the license,
    ''' version, hours and message queries.
    ''' </summary>
    Public ProductCode As String
    ''' <summary>
    ''' Result of vi.localizarProcesador; combined with ProductCode as the record key in
    ''' IsCurrentVersionStored and UpdateUsageHours.
    ''' </summary>
    Public ProcessorId As String
    ''' <summary>
    ''' Passed to vi.localizarProcesador and later to the utility object as procAzure;
    ''' HasLicenseRecord, ReadProcessorName and the message savers key their queries on ProductCode
    ''' plus this value rather than ProcessorId.
    ''' </summary>
    Public ProcessorKey As String
    ''' <summary>
    ''' Stays an empty string unless the first-run setup block in StartApplication reads it through
    ''' ReadSystemInfo; it is passed to the update checker after the main form closes.
    ''' </summary>
    Public StoredVersion As String = ""
    ''' <summary>
    ''' Built from the same settings pieces as in StartApplication and SelectDatabaseFile;
    ''' CheckEnvironmentConfiguration can later replace it with a string built from a database
    ''' value.
    ''' </summary>
    Public ConnectionString As String = FilePaths.PrimaryPath & FilePaths.AppFolderPath & AppInfo.SettingSecondary & FilePaths.ExtraArguments & FilePaths.SecondaryPath & AppInfo.SettingTertiary & FilePaths.TertiaryPath
    ''' <summary>
    ''' Module-wide connection opened in StartApplication and shared by Database, the splash and
    ''' main forms, GetColumnSchemaValue and the license manager; closed at the end of
    ''' StartApplication.
    ''' </summary>
    Public Connection As OleDbConnection
    Public ReferenceDate As Date

    ''' <summary>
    ''' Supplies the product code and processor identifiers that StartApplication stores in the
    ''' fields above.
    ''' </summary>
    Private vi As New Inicio.VariablesIniciales()

    Friend Const CodeTwenty As Integer = 20
    Friend Const CodeTwentyTwo As Integer = 22
    Friend Const CodeEightySix As Integer = 86
    Friend Const CodeNinetyTwo As Integer = 92
    Friend Const CodeNinetySix As Integer = 96
    Friend Const CodeNinetyFour As Integer = 94
    Friend Const CodeNinetyFive As Integer = 95

    Public SplashThread As System.Threading.Thread
    Public WorkerThread As System.Threading.Thread

    Public ShowMainForm As Boolean = NumericConstants.GetInteger(37172) <> 0
    Public DefaultRate As Double = NumericConstants.GetDouble(37176)


    ''' <summary>
    ''' Runs the whole startup sequence in order and returns early whenever a dialog or check says
    ''' not to go on. Database, ProductCode and ProcessorId are set here, so the helpers below that
    ''' use them are only valid once this has run that far.
    ''' </summary>
    Public Sub StartApplication()

        ' This flag gates everything from the access check onward; it keeps this configured value
        ' unless the running-instance branch reassigns it.
        Dim R_ComprobarAccesoValido As Boolean = NumericConstants.GetInteger(27540) <> 0
        Dim R_ComporbarVersionValida As Boolean
        Dim R_ComprobarAccesoValido_Desarrollo As Boolean

        ' The Boolean from the running check is turned into 1 or 0 and compared with a configured
        ' value; only on a match are the culture, connection string and connection probe handled
        ' here.
        If If(IsApplicationAlreadyRunning(), 1, 0) = NumericConstants.GetInteger(27544) Then
            Try
                ' Builds a culture and overrides its decimal and group separators, so number
                ' formatting and parsing on this thread use them; any failure is swallowed, and
                ' the thread keeps its current culture.
                Dim nfi As New System.Globalization.CultureInfo(StringTable.ReadEncodedString(39041))
                nfi.NumberFormat.CurrencyDecimalSeparator = StringTable.ReadEncodedString(39052)
                nfi.NumberFormat.CurrencyGroupSeparator = StringTable.ReadEncodedString(21484)
                nfi.NumberFormat.NumberDecimalSeparator = StringTable.ReadEncodedString(39052)
                nfi.NumberFormat.NumberGroupSeparator = StringTable.ReadEncodedString(21484)
                System.Threading.Thread.CurrentThread.CurrentCulture = nfi
            Catch ex As Exception
            End Try

            R_ComporbarVersionValida = NumericConstants.GetInteger(27548) <> 0
            ' Reassigns the flag read by the access check below; it can change again only inside
            ' the connection probe.
            R_ComprobarAccesoValido = NumericConstants.GetInteger(27552) <> 0
            R_ComprobarAccesoValido_Desarrollo = NumericConstants.GetInteger(27556) <> 0

            ' Rebuilds the connection string from the current settings values, so the probe below
            ' and the connection opened later use the same text.
            ConnectionString = FilePaths.PrimaryPath & FilePaths.AppFolderPath & AppInfo.SettingSecondary & FilePaths.ExtraArguments & FilePaths.SecondaryPath & AppInfo.SettingTertiary & FilePaths.TertiaryPath

            ' When the file built from the startup directory exists, the connection probe is
            ' skipped; setup recreates this same file, so later starts take this empty branch.
            If System.IO.File.Exists(AppInfo.StartupDirectory & StringTable.ReadEncodedString(39055)) Then

            Else
                ' CanConnect opens and closes a throwaway connection; its result, as 1 or 0, is
                ' compared with a configured value to decide whether to act.
                If If(CanConnect(), 1, 0) = NumericConstants.GetInteger(27592) Then
                    R_ComprobarAccesoValido = NumericConstants.GetInteger(27596) <> 0
                    If System.IO.File.Exists(AppInfo.StartupDirectory & StringTable.ReadEncodedString(39074)) Then
                        ' Runs a program from the startup directory; the window style, the wait
                        ' flag and the timeout all come from configured values, and Shell waits up
                        ' to that timeout only when the wait flag is True.
                        Shell(AppInfo.StartupDirectory & StringTable.ReadEncodedString(39097), CType(NumericConstants.GetInteger(27600), AppWinStyle), NumericConstants.GetInteger(27604) <> 0,
                              NumericConstants.GetInteger(27608))
                    Else
                        ' Creating the file here means the next start finds it and runs the
                        ' program through Shell instead of showing this dialog again.
                        Dim archivo_Creado As Boolean = TryCreateFile(AppInfo.StartupDirectory & StringTable.ReadEncodedString(39074))
                        Dim frm_Corectconeccion As New Inicio.frmAccesEngine
                        frm_Corectconeccion.ShowDialog()
                    End If

                End If
            End If
        End If

        If R_ComprobarAccesoValido Then
            Dim aviso_Inicial As Boolean = NumericConstants.GetInteger(27612) <> 0
            Dim mostrando_Mensaje_Informacion As Boolean = NumericConstants.GetInteger(27616) <> 0
            ' The first splash is driven late-bound through CallByName, so its member names are
            ' resolved at run time from string-table text; a name the form lacks throws
            ' MissingMemberException.
            Dim frmSplash As Object = New Inicio.frm_SplashGRATI(NumericConstants.GetInteger(27620) <> 0)
            CallByName(frmSplash, StringTable.ReadEncodedString(39142), CallType.Method)

            ' The identifiers must be loaded before any query below, because the queries splice
            ' them into their SQL text.
            ProductCode = vi.Codis()
            ProcessorId = vi.localizarProcesador(ProcessorKey)


            ' When Open fails, the splash is closed by name, a connection notice naming the data
            ' source is shown, and startup ends without creating Database.
            Connection = New System.Data.OleDb.OleDbConnection(ConnectionString)

            Try
                Connection.Open()
            Catch ex As Exception
                CallByName(frmSplash, StringTable.ReadEncodedString(39151), CallType.Method)
                Dim frm_Conexion As Inicio.frm_AvisoConexionTPV = New Inicio.frm_AvisoConexionTPV(Connection.DataSource)
                Dim continuar As DialogResult = frm_Conexion.ShowDialog()
                Return
            End Try

            'Control previo de configuracion de Entorno
            CheckEnvironmentConfiguration()

            ' CheckEnvironmentConfiguration may just have replaced Connection and
            ' ConnectionString; IsDatabaseValid opens its own connection from that string, and
            ' when its result matches the configured value the notice is shown and startup stops.
            If If(IsDatabaseValid(), 1, 0) = NumericConstants.GetInteger(27640) Then
                Dim frm_Conexion As New Inicio.frm_AvisoConexionTPV(Connection.DataSource)
                Dim continuar As DialogResult = frm_Conexion.ShowDialog
                Return
            End If


            ' Wraps the open module connection with the company and year; from here on, the query
            ' helpers can run.
            Database = New ConexionBD.ConexionBD(Connection, CompanyId, YearId)

            ' Pending updates are applied only when the version comparison in
            ' IsCurrentVersionStored returns True.
            If IsCurrentVersionStored() Then
                Dim hay_actualizaciones_pendientes As Boolean = NumericConstants.GetInteger(27644) <> 0
                ApplyPendingUpdates()
            End If


            ' First-run block, entered when NeedsInitialSetup returns True; it shows the
            ' presentation dialog, reschedules reminders, recreates the marker file and records PC
            ' and startup data.
            If NeedsInitialSetup() Then

                ' Sets a splash property by name before the modal dialog and sets it again
                ' afterwards, so the splash state is switched only around that dialog.
                CallByName(frmSplash, StringTable.ReadEncodedString(39164), CallType.Let, NumericConstants.GetInteger(27656) <> 0)
                Dim frmAvisoAntivi As New Inicio.frmAvisoAntivirus
                frmAvisoAntivi.ShowDialog()
                CallByName(frmSplash, StringTable.ReadEncodedString(39164), CallType.Let, NumericConstants.GetInteger(27668) <> 0)
                Dim R_ComprobarVigenciaPrograma As Boolean = NumericConstants.GetInteger(27672) <> 0
                Dim Presentacion As New Inicio.frm_Presentacion(Database, ProductCode, ProcessorId)
                ' The dialog result is cast to an integer and compared with a configured value,
                ' and that comparison, as 1 or 0, is compared again; a match ends startup before
                ' anything else is written.
                If If(CInt(Presentacion.ShowDialog()) = NumericConstants.GetInteger(27676), 1, 0) = NumericConstants.GetInteger(27680) Then
                    Return
                End If

                Dim Aviso_Entra_DESARROLLO As Boolean = NumericConstants.GetInteger(27684) <> 0
                ' Reminder dates are moved before the marker file is deleted and recreated; a
                ' failure in the file work is ignored, so setup goes on to read the system info
                ' and register the PC.
                RescheduleReminders()
                Try
                    System.IO.File.Delete(AppInfo.StartupDirectory & StringTable.ReadEncodedString(39055))
                    Dim archivo_Creado As Boolean = TryCreateFile(AppInfo.StartupDirectory & StringTable.ReadEncodedString(39055))
                Catch ex As Exception

                End Try

                ' Only on this path is StoredVersion replaced; on later starts it keeps its empty
                ' initial value.
                StoredVersion = ReadSystemInfo()
                RegisterPcData()
                RecordStartupEntries()
            End If

            Dim vvv As Boolean = NumericConstants.GetInteger(27688) <> 0
            Dim [lib] As Boolean = NumericConstants.GetInteger(27692) <> 0
            ' A second splash gets the open connection and the identifiers; its result is read
            ' through a property by name, and anything other than the configured DialogResult ends
            ' startup before the main form.
            Dim frmSplash2 As Object = New Inicio.frm_SplashGRATI(Connection, ProductCode, ProcessorId)
            If CallByName(frmSplash2, StringTable.ReadEncodedString(39179), CallType.Get) <> CType(NumericConstants.GetInteger(27700), DialogResult) Then
                Return
            End If
            UpdateUsageHours()

            PrepareSession()


            Dim prue As Boolean = NumericConstants.GetInteger(27708) <> 0
            ' The first splash is closed just before the main form is shown modally, and the code
            ' below runs only after the main form closes.
            Dim MdIFrmPrincipal As New Inicio.frmPrincipal(Connection)
            CallByName(frmSplash, StringTable.ReadEncodedString(39151), CallType.Method)
            Dim dr As DialogResult = MdIFrmPrincipal.ShowDialog

            ' A backup is made after the main form closes, while Connection and Database are still
            ' open.
            CreateBackup()
            AfterMainFormClosed()
            Dim actualizar As Boolean = NumericConstants.GetInteger(27720) <> 0
            ' The utility object gets the same connection, identifiers and startup directory, plus
            ' a configured program type and the processor key, before it is handed to the update
            ' checker and the trial registration.
            Dim util As New Utilidades.Utilidades1(Connection, ProductCode, ProcessorId, StringTable.ReadEncodedString(2683), AppInfo.StartupDirectory)
            util.cod_tipo_programa = NumericConstants.GetInteger(27724)
            util.procAzure = ProcessorKey


            Dim Mdcomp1 As New Buscar_Actualizaciones.CompruebaAz(Database, util, StoredVersion)
            Dim fichero As String = AppInfo.StartupDirectory & StringTable.ReadEncodedString(39200)
            ' A trial license is registered only when this file exists in the startup directory.
            If System.IO.File.Exists(fichero) Then
                TrialLicense.RegisterFromFile(Database, util)
            End If
            ' The connection is closed last, because every step above uses Connection or Database.
            Connection.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds a backup folder tree and copies a set of files from the startup path into it. This
    ''' happens only when the folder-exists test, as 1 or 0, matches a configured value. Any
    ''' exception is shown in a message box and nothing else is undone.
    ''' </summary>
    Private Sub CreaDirectorioBack_up()
        ''Se crea el directorio que va a contener las copias de Seguridad
        Dim appDataPath As String = System.Environment.GetFolderPath(CType(NumericConstants.GetInteger(27728), Environment.SpecialFolder))

        Dim copiaDESTINOestadisticas As String = StringTable.ReadEncodedString(39227)
        Dim CopiaDestinoExe As String = copiaDESTINOestadisticas & StringTable.ReadEncodedString(39282)
        Dim CopiaDestinoMdb As String = copiaDESTINOestadisticas & StringTable.ReadEncodedString(39331)
        Try
            If If(Directory.Exists(copiaDESTINOestadisticas), 1, 0) = NumericConstants.GetInteger(27732) Then
                'Si no existe el origen, lo crea e indica que hay que hacer una copia
                Directory.CreateDirectory(copiaDESTINOestadisticas)

                Dim di2 As DirectoryInfo = Directory.CreateDirectory(copiaDESTINOestadisticas & StringTable.ReadEncodedString(39362))

                Directory.CreateDirectory(copiaDESTINOestadisticas & StringTable.ReadEncodedString(39393))

                'Es copiar la base de ddatos y el ejecutable
                Dim CADENA_ELEMENTO_ACTUAL As String = Assembly.GetExecutingAssembly.Location
                Dim SUBSTRING_NOMBRE_PROGRAMA As Integer
                SUBSTRING_NOMBRE_PROGRAMA = CADENA_ELEMENTO_ACTUAL.LastIndexOf(StringTable.ReadEncodedString(39420))

                Dim CopiaOrigenExe As String = Application.StartupPath & StringTable.ReadEncodedString(39282)
                Dim CopiaOrigenMdb As String = Application.StartupPath & StringTable.ReadEncodedString(39331)
                ' File.Copy without the overwrite argument throws when the target already exists;
                ' the first failing copy skips the remaining copies and goes to the message box.
                File.Copy(CopiaOrigenExe, CopiaDestinoExe)
                File.Copy(CopiaOrigenMdb, CopiaDestinoMdb)

                Dim origenLocalTpv_ As String = Application.StartupPath & StringTable.ReadEncodedString(39423)
                Dim fichBDLocalTPv_ As String = copiaDESTINOestadisticas & StringTable.ReadEncodedString(39423)
                File.Copy(origenLocalTpv_, fichBDLocalTPv_)

                Dim miOrigenDsc As String = Application.StartupPath & StringTable.ReadEncodedString(15537)
                Dim miDestinoDsc As String = copiaDESTINOestadisticas & StringTable.ReadEncodedString(15537)
                File.Copy(miOrigenDsc, miDestinoDsc)

                Dim miOrigenRTF As String = Application.StartupPath & StringTable.ReadEncodedString(39458)
                Dim miDestinoRTF As String = copiaDESTINOestadisticas & StringTable.ReadEncodedString(39458)
                File.Copy(miOrigenRTF, miDestinoRTF)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, CType(NumericConstants.GetInteger(27736), MsgBoxStyle), ObjectValue.Value)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the configured initial value, switched to the second configured value when the query
    ''' on ProductCode plus ProcessorKey returns at least one row.
    ''' </summary>
    Friend Function HasLicenseRecord() As Boolean
        Dim mensaje1 As Boolean = NumericConstants.GetInteger(27740) <> 0

        Dim consultaContrasenia As String = StringTable.ReadEncodedString(22282) & ProductCode & ProcessorKey & StringTable.ReadEncodedString(65)
        Dim dr As OleDbDataReader = Database.ConsultaBD(consultaContrasenia)


        If dr.Read Then
            mensaje1 = NumericConstants.GetInteger(27744) <> 0
        End If

        dr.Close()

        Return mensaje1
    End Function

    ''' <summary>
    ''' Reads rows in order and pairs them. A row whose column matches the configured value starts a
    ''' pending assignment text. The next non-matching row appends one more field and adds the
    ''' finished text to the list. A non-matching row with nothing pending is dropped, and a second
    ''' matching row replaces a pending text that was never completed.
    ''' </summary>
    Public Sub ExportRecordsToLocal()

        Dim lista_Conexiones As New List(Of String)
        Dim conexionact As String = ""

        Dim codigoConexAct As Long = NumericConstants.GetInteger(36408)
        Dim consulta As String = StringTable.ReadEncodedString(106473)
        Dim dr As OleDbDataReader = Database.ConsultaBD(consulta)
        While dr.Read
            If dr(StringTable.ReadEncodedString(106594)) = NumericConstants.GetInteger(36412) Then

                conexionact = ""
                conexionact = conexionact & StringTable.ReadEncodedString(106619) & dr(StringTable.ReadEncodedString(106638)) & StringTable.ReadEncodedString(28183)
                conexionact = conexionact & StringTable.ReadEncodedString(106655) & dr(StringTable.ReadEncodedString(21863)) & StringTable.ReadEncodedString(28183)
                conexionact = conexionact & StringTable.ReadEncodedString(106668) & dr(StringTable.ReadEncodedString(106695)) & StringTable.ReadEncodedString(28183)
                conexionact = conexionact & StringTable.ReadEncodedString(106704) & dr(StringTable.ReadEncodedString(106594)) & StringTable.ReadEncodedString(28183)
                conexionact = conexionact & StringTable.ReadEncodedString(106731) & NumericConstants.GetInteger(36420) & StringTable.ReadEncodedString(28183)
            Else
                ' A pending text exists only after a matching row, so this length test is what
                ' separates the closing row of a pair from a stray row.
                If conexionact.Length > NumericConstants.GetInteger(36424) Then
                    conexionact = conexionact & StringTable.ReadEncodedString(106744) & dr(StringTable.ReadEncodedString(106695)) & StringTable.ReadEncodedString(28183)
                    lista_Conexiones.Add(conexionact)
                End If
                conexionact = ""
            End If

        End While
        ' The reader is closed before any insert runs, so reading and writing do not overlap on
        ' the Database object.
        dr.Close()

        For Each registro As String In lista_Conexiones
            ' Each collected text becomes one insert through Insert_BD_Local, in the order the
            ' pairs were read.
            Dim ejec_sql As Integer = Database.Insert_BD_Local(StringTable.ReadEncodedString(106769), registro, "")
        Next

    End Sub

    ''' <summary>
    ''' Probes the database file in the startup directory with a freshly built connection string;
    ''' any exception from opening it yields the configured failure value.
    ''' </summary>
    Public Function CanOpenDatabaseFile() As Boolean
        'intento de conexion a la BD.
        Dim permito_conexion As Boolean = NumericConstants.GetInteger(36568) <> 0
        Dim ConexBDLocal As String = StringTable.ReadEncodedString(30696) & AppInfo.StartupDirectory & StringTable.ReadEncodedString(107166)
        Try
            Dim MiConexion As New System.Data.OleDb.OleDbConnection(ConexBDLocal)
            MiConexion.Open()
            MiConexion.Close()
            MiConexion.Dispose()

        Catch ex As Exception
            permito_conexion = NumericConstants.GetInteger(36572) <> 0
        End Try

        Return permito_conexion

    End Function

    ''' <summary>
    ''' Opens a throwaway connection on ConnectionString. Close and Dispose sit outside the Try so
    ''' they run after a failed open too, and closing a connection that never opened does not throw.
    ''' </summary>
    Public Function CanConnect() As Boolean

        Dim salida As Boolean = NumericConstants.GetInteger(36576) <> 0

        Dim conexion As New OleDbConnection(ConnectionString)

        Try
            conexion.Open()

        Catch ex As Exception
            salida = NumericConstants.GetInteger(36580) <> 0
        End Try
        conexion.Close()
        conexion.Dispose()
        Return salida
    End Function


    ''' <summary>
    ''' Runs a command on the module Connection, which must already be open, with a configured
    ''' CommandBehavior. It then reads one configured row and one named column of the reader's
    ''' schema table as a Long. It throws when that row does not exist or the value does not
    ''' convert.
    ''' </summary>
    Private Function GetColumnSchemaValue(ByVal tabla As String, ByVal campo As String) As Long

        Dim cmd As New OleDbCommand
        Dim retorno As Long = NumericConstants.GetInteger(36584)

        cmd.Connection = Connection
        cmd.CommandText = StringTable.ReadEncodedString(107197) & tabla & StringTable.ReadEncodedString(107212) & campo
        Dim dr As OleDbDataReader = cmd.ExecuteReader(CType(NumericConstants.GetInteger(36588), CommandBehavior))
        Dim dt As DataTable = dr.GetSchemaTable
        Dim dtrow As DataRow = dt.Rows(NumericConstants.GetInteger(36592))
        Dim dtcol As DataColumn = dt.Columns(StringTable.ReadEncodedString(107225))
        retorno = CLng(dtrow(dtcol))
        dr.Close()

        Return retorno
    End Function

    ''' <summary>
    ''' Reads a path from the database over a separate connection and builds a connection string
    ''' from it. When that string differs from the current one, it replaces both ConnectionString
    ''' and the module Connection. StartApplication gets no result from this, so the checks that
    ''' follow run against whatever connection this leaves behind.
    ''' </summary>
    Private Sub CheckEnvironmentConfiguration()
        'intento de conexion a la BD.
        Dim permito_conexion As Boolean = NumericConstants.GetInteger(36596) <> 0


        Dim MiConexion As New System.Data.OleDb.OleDbConnection(ConnectionString)
        MiConexion.Open()
        Dim cmd As New System.Data.OleDb.OleDbCommand(StringTable.ReadEncodedString(107246), MiConexion)
        Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader
        If dr.Read Then
            Dim cadenaConexionAntigua As String = StringTable.ReadEncodedString(30696) & dr(StringTable.ReadEncodedString(7321)) & StringTable.ReadEncodedString(107371)

            ' The comparison ignores letter case, so strings that differ only in case do not
            ' trigger a reconnect.
            If cadenaConexionAntigua.ToLower <> ConnectionString.ToLower Then
                Connection.Close()
                ConnectionString = cadenaConexionAntigua

                Connection = New System.Data.OleDb.OleDbConnection(ConnectionString)
                Try
                    ' On failure, the notice shows the new connection string and the method
                    ' returns; ConnectionString and Connection keep the new values, even though
                    ' that connection is not open.
                    Connection.Open()
                Catch ex As Exception
                    Dim frm_Conexion As Inicio.frm_AvisoConexionTPV = New Inicio.frm_AvisoConexionTPV(ConnectionString)
                    frm_Conexion.ShowDialog()
                    Return
                End Try
            End If
        End If

        dr.Close()

    End Sub

    ''' <summary>
    ''' Returns the configured initial value, switched when the read result, as 1 or 0, matches a
    ''' configured value. The query is narrowed by company, and by year only when the company filter
    ''' was also added.
    ''' </summary>
    Private Function NeedsInitialSetup() As Boolean
        Dim permiteActualizacion As Boolean = NumericConstants.GetInteger(36608) <> 0


        Dim consultaCodigoTerm2 As String = StringTable.ReadEncodedString(48517)
        If CompanyId > NumericConstants.GetInteger(36612) Then
            consultaCodigoTerm2 &= StringTable.ReadEncodedString(2936) & CompanyId
            If YearId > NumericConstants.GetInteger(36616) Then
                consultaCodigoTerm2 &= StringTable.ReadEncodedString(22096) & YearId
            End If
        End If
        Dim dr2 As OleDbDataReader = Database.ConsultaBD(consultaCodigoTerm2)
        If If(dr2.Read, 1, 0) = NumericConstants.GetInteger(36620) Then
            permiteActualizacion = NumericConstants.GetInteger(36624) <> 0
        End If
        dr2.Dispose()
        Return permiteActualizacion
    End Function


    ''' <summary>
    ''' Reads the stored hour counter for ProductCode plus ProcessorId and writes back that value
    ''' plus a configured increment. For example, a stored 12 becomes 12 plus the increment. With no
    ''' row or a null value, the configured starting value is written instead.
    ''' </summary>
    Private Sub UpdateUsageHours()
        Dim n_horas_desarrollo As Long = NumericConstants.GetInteger(36628)

        Dim consulta As String = StringTable.ReadEncodedString(38243) & ProductCode & ProcessorId & StringTable.ReadEncodedString(65)
        If CompanyId > NumericConstants.GetInteger(36632) Then
            consulta &= StringTable.ReadEncodedString(3492) & CompanyId
            If YearId > NumericConstants.GetInteger(36636) Then
                consulta &= StringTable.ReadEncodedString(22096) & YearId
            End If
        End If

        Dim dr As OleDbDataReader = Database.ConsultaBD(consulta)
        If dr.Read Then
            If If(IsDBNull(dr(StringTable.ReadEncodedString(38228))), 1, 0) = NumericConstants.GetInteger(36640) Then
                n_horas_desarrollo = dr(StringTable.ReadEncodedString(38228)) + NumericConstants.GetInteger(36644)
            End If
        End If
        dr.Close()


        Dim ejec_sql As String = StringTable.ReadEncodedString(107517) & n_horas_desarrollo & StringTable.ReadEncodedString(28183)
        ' The update's WHERE text is keyed on ProductCode plus ProcessorId, the same pair the read
        ' above used.
        Database.Update_BD_Local(StringTable.ReadEncodedString(28381), ejec_sql, StringTable.ReadEncodedString(107131) & ProductCode & ProcessorId & StringTable.ReadEncodedString(65))


    End Sub

    ''' <summary>
    ''' Maps a status code to display text. Codes 2 and 3 share the same text. Code 1 starts with
    ''' one text and switches to another when a LicenseManager, built on the current Connection and
    ''' identifiers, reports IsRegistered. Any other value, such as 5, 9 or a negative, falls to the
    ''' default text.
    ''' </summary>
    Public Function GetMessageForCode(ByVal codigo As Integer) As String

        Dim retorno As String

        Select Case codigo
            Case 0
                retorno = StringTable.ReadEncodedString(107534)
            Case 1
                Dim Ventas_Clientes_Camarero As Boolean = NumericConstants.GetInteger(36648) <> 0
                retorno = StringTable.ReadEncodedString(13104)
                Dim Ventas_Clientes_Camarero2 As Boolean = NumericConstants.GetInteger(36652) <> 0
                Dim gestor_Licencia As New LicenseManager(StringTable.ReadEncodedString(2683), Connection, ProductCode, ProcessorId)

                If gestor_Licencia.IsRegistered() Then
                    retorno = StringTable.ReadEncodedString(13170)
                End If

            Case 2
                retorno = StringTable.ReadEncodedString(107561)
            Case 3
                retorno = StringTable.ReadEncodedString(107561)
            Case 4
                retorno = StringTable.ReadEncodedString(107600)
            Case 8
                retorno = StringTable.ReadEncodedString(107627)

            Case Else
                retorno = StringTable.ReadEncodedString(107662)
        End Select

        Return retorno
    End Function


    ''' <summary>
    ''' Queries the flag only when the code matches the configured value; otherwise it returns the
    ''' configured default. Boolean.Parse accepts only True or False text, ignoring case and
    ''' surrounding spaces, so any other value throws FormatException. A null column makes CStr
    ''' throw.
    ''' </summary>
    Public Function ReadFlagIfEnabled(ByVal codigo As Integer) As Boolean
        Dim respuesta As Boolean = NumericConstants.GetInteger(36656) <> 0
        If If(codigo = NumericConstants.GetInteger(36660), 1, 0) = NumericConstants.GetInteger(36664) Then
            Dim consulta As String = StringTable.ReadEncodedString(6882)
            If CompanyId > NumericConstants.GetInteger(36668) Then
                consulta &= StringTable.ReadEncodedString(3492) & CompanyId

                If YearId > NumericConstants.GetInteger(36672) Then
                    consulta &= StringTable.ReadEncodedString(22096) & YearId
                End If
            End If

            Dim dr As OleDbDataReader = Database.ConsultaBD(consulta)
            If dr.Read Then
                respuesta = Boolean.Parse(CStr(dr(StringTable.ReadEncodedString(6955))))
            End If
        End If
        Return respuesta
    End Function

    ''' <summary>
    ''' Any exception from File.Create, such as a missing folder or no permission, is turned into
    ''' the configured failure value instead of propagating.
    ''' </summary>
    Public Function TryCreateFile(ByVal ruta As String) As Boolean
        Dim miOK As Boolean = NumericConstants.GetInteger(36676) <> 0
        Try
            Dim DestinoContra As FileStream = File.Create(ruta)


        Catch ex As Exception
            miOK = NumericConstants.GetInteger(36680) <> 0
        End Try
        Return miOK
    End Function

    Private Sub AfterMainFormClosed()


    End Sub

    Friend Function IsApplicationAlreadyRunning() As Boolean
        ' The process list includes this process, so the array is never empty. For example, with
        ' one other copy running there are 2 entries and UBound gives 1. Matching is by process
        ' name only, so any program whose executable has the same name is counted too.
        ' The array has one dimension, so UBound takes its default rank; a hidden rank argument read as
        ' empty here (0) and made UBound throw before any window opened.
        If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > NumericConstants.GetInteger(36688) Then
            ' Both results come from configured integers compared with zero, and StartApplication
            ' compares the returned Boolean, as 1 or 0, with yet another configured value.
            Return NumericConstants.GetInteger(36692) <> 0
        Else
            Return NumericConstants.GetInteger(36696) <> 0
        End If
    End Function

    ''' <summary>
    ''' Opens its own connection on ConnectionString with no Try, so an unreachable database throws
    ''' here. It then wraps that connection in a new ConexionBD and switches the result when the
    ''' first row's column exceeds a configured threshold.
    ''' </summary>
    Private Function IsDatabaseValid() As Boolean
        Dim todo_correcto As Boolean = NumericConstants.GetInteger(36700) <> 0
        Dim no_entra As Boolean = NumericConstants.GetInteger(36704) <> 0

        Dim conexion As New OleDbConnection(ConnectionString)
        conexion.Open()

        Dim conBD As New ConexionBD.ConexionBD(conexion, CompanyId, YearId)
        Dim consulta As String = StringTable.ReadEncodedString(107697)
        Dim dr As OleDbDataReader = conBD.ConsultaBD(consulta)
        If dr.Read Then
            If dr(StringTable.ReadEncodedString(107867)) > NumericConstants.GetInteger(36708) Then
                todo_correcto = NumericConstants.GetInteger(36716) <> 0
            End If
        End If
        dr.Close()
        Return todo_correcto
    End Function


    ''' <summary>
    ''' Lets the user pick a database file and builds a candidate connection string from it. When
    ''' that string differs from the given connection's string, ignoring case, it runs a fixed
    ''' command on a new connection. It also writes the chosen path when the rebuilt settings string
    ''' differs from the candidate. It returns the switched flag only when both commands run without
    ''' error.
    ''' </summary>
    Friend Function SelectDatabaseFile(ByVal conexionActual As OleDbConnection) As Boolean
        ' Devolvera cierto si hemos cambiado la ruta y no hay problema alguno

        Dim cambio_ruta As Boolean = NumericConstants.GetInteger(36720) <> 0

        Dim dialogo_opendialog As New OpenFileDialog
        dialogo_opendialog.Title = StringTable.ReadEncodedString(107884)
        dialogo_opendialog.InitialDirectory = AppInfo.StartupDirectory
        dialogo_opendialog.Filter = StringTable.ReadEncodedString(107961)
        dialogo_opendialog.FilterIndex = NumericConstants.GetInteger(36724)
        dialogo_opendialog.RestoreDirectory = NumericConstants.GetInteger(36728) <> 0


        ' The dialog result is compared as an integer with a configured value, so only that result
        ' goes on to read the chosen file name.
        If CInt(dialogo_opendialog.ShowDialog) = NumericConstants.GetInteger(36732) Then
            Try
                Dim ruta_nueva As String = dialogo_opendialog.FileName

                If ruta_nueva.Length > NumericConstants.GetInteger(36736) Then
                    ' Verificamos que la nueva ruta es distinta a la que tenemos configurada
                    Dim RutaAnterior As String = conexionActual.ConnectionString
                    Dim NuevaRuta As String = StringTable.ReadEncodedString(30696) & ruta_nueva & StringTable.ReadEncodedString(107371)
                    If RutaAnterior.ToLower <> NuevaRuta.ToLower Then
                        ' ConnectionString is rebuilt from the settings pieces, not from the
                        ' chosen file, so the commands below run against the configured database.
                        ConnectionString = FilePaths.PrimaryPath & FilePaths.AppFolderPath & AppInfo.SettingSecondary & FilePaths.ExtraArguments & FilePaths.SecondaryPath & AppInfo.SettingTertiary & FilePaths.TertiaryPath

                        Dim Nconexion As New OleDbConnection(ConnectionString)

                        ' Open sits outside the inner Try, so an open failure skips the flag
                        ' change and ends in the outer message box.
                        Nconexion.Open()
                        Try
                            Dim nuevocomment As OleDbCommand = New OleDbCommand(StringTable.ReadEncodedString(108054), Nconexion)
                            Dim filas_afectadas As Integer = nuevocomment.ExecuteNonQuery
                            If ConnectionString.ToString().ToLower() <> NuevaRuta.ToLower() Then

                                nuevocomment = New OleDbCommand(StringTable.ReadEncodedString(108167) & ruta_nueva & StringTable.ReadEncodedString(38984), Nconexion)
                                Dim filas_afectadas_conex As Integer = nuevocomment.ExecuteNonQuery
                            End If
                            cambio_ruta = NumericConstants.GetInteger(36788) <> 0
                        Catch ex2 As Exception
                            cambio_ruta = NumericConstants.GetInteger(36792) <> 0
                        End Try
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(StringTable.ReadEncodedString(108301) & ex.Message)
            End Try


        End If

        Return cambio_ruta
    End Function


    ''' <summary>
    ''' Makes four passes, each over its own query, and sets a new date on every row it reads. The
    ''' first three passes give each row today plus a configured base minus a counter, and the
    ''' counter grows by a configured step per row. With a base of 5, a counter starting at 0 and a
    ''' step of 1, rows would get today plus 5, 4, 3 and so on. The fourth pass adds the counter
    ''' itself.
    ''' </summary>
    Private Sub RescheduleReminders()
        Dim existe_dato As Boolean = NumericConstants.GetInteger(36796) <> 0
        Dim dia_actual As Integer = NumericConstants.GetInteger(36800)


        Dim consultaRecordatorios As String = StringTable.ReadEncodedString(108408)
        Dim dr_recordar1 As OleDbDataReader = Database.ConsultaBD(consultaRecordatorios)
        While dr_recordar1.Read
            Dim ID_RECORDATORIO As Long = dr_recordar1(StringTable.ReadEncodedString(28537))

            Dim fechaNuevaRecordatorio As Date = Date.Now.AddDays(NumericConstants.GetInteger(36804) - dia_actual) 'aniadimos dias.
            Dim ejec_sql As String = StringTable.ReadEncodedString(108533) & fechaNuevaRecordatorio.ToString(DateFormat) & StringTable.ReadEncodedString(28183)
            ' Each row of the first pass writes the same date text into two tables, each keyed by
            ' the row's id.
            Dim updateRecordar As Integer = Database.Update_BD_Local(StringTable.ReadEncodedString(108546), ejec_sql, StringTable.ReadEncodedString(108579) & ID_RECORDATORIO)
            Dim updateRecordar2 As Integer = Database.Update_BD_Local(StringTable.ReadEncodedString(108594), ejec_sql, StringTable.ReadEncodedString(108641) & ID_RECORDATORIO)
            dia_actual += NumericConstants.GetInteger(36808)
        End While
        dr_recordar1.Close()

        consultaRecordatorios = StringTable.ReadEncodedString(108666)
        dr_recordar1 = Database.ConsultaBD(consultaRecordatorios)
        dia_actual = NumericConstants.GetInteger(36812)
        While dr_recordar1.Read
            Dim idAlbaranPendiente As Long = dr_recordar1(StringTable.ReadEncodedString(44406))

            Dim fechaNuevaRecordatorio As Date = Date.Now.AddDays(NumericConstants.GetInteger(36816) - dia_actual) 'aniadimos dias.
            Dim ejec_sql As String = StringTable.ReadEncodedString(108533) & fechaNuevaRecordatorio.ToString(DateFormat) & StringTable.ReadEncodedString(28183)
            Dim updateRecordar As Integer = Database.Update_BD_Local(StringTable.ReadEncodedString(52706), ejec_sql, StringTable.ReadEncodedString(108779) _
             & idAlbaranPendiente)
            dia_actual += NumericConstants.GetInteger(36820)
        End While
        dr_recordar1.Close()

        consultaRecordatorios = StringTable.ReadEncodedString(108798)
        dr_recordar1 = Database.ConsultaBD(consultaRecordatorios)
        dia_actual = NumericConstants.GetInteger(36824)
        While dr_recordar1.Read
            Dim ID_Aviso As Long = dr_recordar1(StringTable.ReadEncodedString(28537))

            Dim fechaNuevaRecordatorio As Date = Date.Now.AddDays(NumericConstants.GetInteger(36828) - dia_actual)

            Dim ejec_sql As String = StringTable.ReadEncodedString(108533) & fechaNuevaRecordatorio.ToString(DateFormat) & StringTable.ReadEncodedString(28183)

            ' The third pass also writes a second date, a configured number of months after the
            ' first, in the same update.
            ejec_sql &= StringTable.ReadEncodedString(108932) & fechaNuevaRecordatorio.AddMonths(NumericConstants.GetInteger(36832)).ToString(DateFormat) & StringTable.ReadEncodedString(28183)

            Dim updateRecordar As Integer = Database.Update_BD_Local(StringTable.ReadEncodedString(108963), ejec_sql, StringTable.ReadEncodedString(108579) & ID_Aviso)
            dia_actual += NumericConstants.GetInteger(36836)
        End While
        dr_recordar1.Close()

        consultaRecordatorios = StringTable.ReadEncodedString(109004)
        dr_recordar1 = Database.ConsultaBD(consultaRecordatorios)
        dia_actual = NumericConstants.GetInteger(36840)
        While dr_recordar1.Read
            Dim ID_INTERNO_ACTUALIZACION As Long = dr_recordar1(StringTable.ReadEncodedString(109115))

            ' Here the counter is added directly, so successive rows move further from today by
            ' the step.
            Dim fechaNuevaRecordatorio As Date = Date.Now.AddDays(dia_actual)

            Dim ejec_sql As String = StringTable.ReadEncodedString(108533) & fechaNuevaRecordatorio.ToString(DateFormat) & StringTable.ReadEncodedString(28183)

            Dim updateRecordar As Integer = Database.Update_BD_Local(StringTable.ReadEncodedString(109132), ejec_sql, StringTable.ReadEncodedString(109145) _
                                & ID_INTERNO_ACTUALIZACION)
            dia_actual += NumericConstants.GetInteger(36844)
        End While
        dr_recordar1.Close()


    End Sub

    Private Sub CheckExistingData()
        Dim existe_dato As Boolean = NumericConstants.GetInteger(36848) <> 0
        Dim z As String
        Dim hoy As Date

    End Sub

    ''' <summary>
    ''' Reads the stored version text for ProductCode plus ProcessorId, narrowed by company and year
    ''' like the other lookups, and is empty when no row exists. It compares that text with a
    ''' string-table version whose group separator is removed by Replace. Replace's start, count and
    ''' compare method all come from configured values.
    ''' </summary>
    Private Function IsCurrentVersionStored() As Boolean
        Dim resultado As Boolean = NumericConstants.GetInteger(36852) <> 0
        Dim valor As String = ""

        Dim consultaDatoVersion As String = StringTable.ReadEncodedString(106812) & ProductCode & ProcessorId & StringTable.ReadEncodedString(65)
        If CompanyId > NumericConstants.GetInteger(36856) Then
            consultaDatoVersion &= StringTable.ReadEncodedString(106980) & CompanyId

            If YearId > NumericConstants.GetInteger(36860) Then
                consultaDatoVersion &= StringTable.ReadEncodedString(107013) & YearId
            End If
        End If
        Dim dr As OleDbDataReader = Database.ConsultaBD(consultaDatoVersion)
        If dr.Read Then
            valor = CStr(dr(StringTable.ReadEncodedString(107040)))
        End If
        dr.Close()

        If valor = Replace(StringTable.ReadEncodedString(18312), StringTable.ReadEncodedString(21484), "", NumericConstants.GetInteger(36864), NumericConstants.GetInteger(36868) _
                            , CType(NumericConstants.GetInteger(36872), CompareMethod)) Then
            resultado = NumericConstants.GetInteger(36884) <> 0
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Delegates entirely to Registro.Comprobacion.RegistroValido.
    ''' </summary>
    Public Function IsRegistrationValid() As Boolean
        Dim Reg As New Registro.Comprobacion
        Return Reg.RegistroValido
    End Function

    ''' <summary>
    ''' Reads the table list through GetOleDbSchemaTable with a restriction array of configured
    ''' length and one filled slot. It then runs two fixed updates with an empty WHERE text on each
    ''' listed table, walking the rows from a configured start with a configured step.
    ''' </summary>
    Private Sub ResetTableFingerprints()
        ' recoge todas las tablas y las actualiza
        Dim restricciones As Object() = ObjectArrayFactory.Create(NumericConstants.GetInteger(36888))
        restricciones(NumericConstants.GetInteger(36892)) = StringTable.ReadEncodedString(39978)
        Dim tablas As DataTable = Database.conexion.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, restricciones)
        For I As Integer = NumericConstants.GetInteger(36896) To tablas.Rows.Count - 1 Step NumericConstants.GetInteger(36900)
            Dim Nombretablaactual As String = tablas.Rows(I).Item(StringTable.ReadEncodedString(39989)).ToString
            Database.Update_BD_Local(Nombretablaactual, StringTable.ReadEncodedString(109164), "")
            Dim ejec_sql As Integer = Database.Update_BD_Local(Nombretablaactual, StringTable.ReadEncodedString(109189), "")
        Next
    End Sub

    ''' <summary>
    ''' The backup object gets the connection held by Database, so the backup runs while that
    ''' connection is still open.
    ''' </summary>
    Private Sub CreateBackup()
        Dim HuboRespuesta As Boolean = NumericConstants.GetInteger(36904) <> 0

        Dim CopiaS As New Inicio.CopiaSeguridad(Database.conexion, StringTable.ReadEncodedString(2683))
        CopiaS.HacerCopiaSeguridad()

    End Sub



    ''' <summary>
    ''' Returns the first row's column, or an empty string when the value is null or no row exists.
    ''' IIf evaluates both branches, which is harmless here because reading a DBNull column does not
    ''' throw.
    ''' </summary>
    Private Function ReadSystemInfo() As String
        Dim valor As String = ""
        Dim consultainfoSitema As String = StringTable.ReadEncodedString(109208)
        Dim dr As OleDbDataReader = Database.ConsultaBD(consultainfoSitema)
        If dr.Read Then
            valor = IIf(IsDBNull(dr(StringTable.ReadEncodedString(7321))), "", dr(StringTable.ReadEncodedString(7321)))
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Returns a fixed prefix followed by the column value for ProductCode plus ProcessorKey; it
    ''' returns an empty string when there is no row or the null test does not match the configured
    ''' value.
    ''' </summary>
    Friend Function ReadProcessorName() As String

        Dim tipo_cliente As String = ""
        Dim consulta As String = StringTable.ReadEncodedString(22123) & ProductCode & ProcessorKey & StringTable.ReadEncodedString(65)
        Dim dr As OleDbDataReader = Database.ConsultaBD(consulta)
        If dr.Read Then
            If If(IsDBNull(dr(StringTable.ReadEncodedString(7321))), 1, 0) = NumericConstants.GetInteger(36908) Then
                tipo_cliente = StringTable.ReadEncodedString(22267) & dr(StringTable.ReadEncodedString(7321))
            End If
        End If
        dr.Close()
        Return tipo_cliente
    End Function

    ''' <summary>
    ''' Inserts one PC record when the count-style check, as a Boolean, matches a configured value.
    ''' It first runs a write through GrabacionBD. It then fills an adapter table so the new row has
    ''' the table's columns, sets fixed values, and lets the command builder's insert command write
    ''' the row.
    ''' </summary>
    Private Sub RegisterPcData()
        'se graba en la base de datos
        Dim aplicacion_actualizada As Boolean = NumericConstants.GetInteger(36912) <> 0
        Dim dr As OleDbDataReader = Database.ConsultaBD(StringTable.ReadEncodedString(109358))
        If dr.Read Then
            ' The first column of the first row is compared with a configured threshold, and that
            ' comparison decides whether the record is written.
            aplicacion_actualizada = dr(NumericConstants.GetInteger(36916)) > NumericConstants.GetInteger(36920)
        End If
        If If(aplicacion_actualizada, 1, 0) = NumericConstants.GetInteger(36928) Then
            Dim id As Integer = Database.GrabacionBD(StringTable.ReadEncodedString(109445))
            Dim TablaP As New DataTable
            Dim Adap As New OleDbDataAdapter(StringTable.ReadEncodedString(109494), Database.conexion)
            Dim constructDatosPC As OleDbCommandBuilder = New OleDbCommandBuilder(Adap)

            ' GetInsertCommand(Boolean) controls whether parameter names come from the column
            ' names; the adapter uses this command when Update inserts the added row.
            Adap.InsertCommand = constructDatosPC.GetInsertCommand(NumericConstants.GetInteger(36932) <> 0)
            ' Fill gives the empty DataTable its columns; without it, NewRow would have no columns
            ' and every named assignment below would throw.
            Adap.Fill(TablaP)
            Dim filaPC As DataRow = TablaP.NewRow

            dr = Database.ConsultaBD(StringTable.ReadEncodedString(109543))

            If dr.Read Then
                ' When the source column is null the field is left empty; otherwise the value gets
                ' a fixed suffix.
                filaPC(StringTable.ReadEncodedString(109781)) = IIf(IsDBNull(dr(StringTable.ReadEncodedString(2996))), "", dr(StringTable.ReadEncodedString(2996)) & StringTable.ReadEncodedString(109802))

            End If

            filaPC(StringTable.ReadEncodedString(109807)) = StringTable.ReadEncodedString(109826)
            filaPC(StringTable.ReadEncodedString(106638)) = StringTable.ReadEncodedString(109853)
            filaPC(StringTable.ReadEncodedString(109872)) = StringTable.ReadEncodedString(109887)
            filaPC(StringTable.ReadEncodedString(109904)) = StringTable.ReadEncodedString(109925)
            filaPC(StringTable.ReadEncodedString(109946)) = StringTable.ReadEncodedString(109977)
            filaPC(StringTable.ReadEncodedString(109986)) = StringTable.ReadEncodedString(110007)
            filaPC(StringTable.ReadEncodedString(110028)) = NumericConstants.GetInteger(36936)
            filaPC(StringTable.ReadEncodedString(110053)) = NumericConstants.GetInteger(36940)
            filaPC(StringTable.ReadEncodedString(110090)) = StringTable.ReadEncodedString(110109)
            filaPC(StringTable.ReadEncodedString(110138)) = StringTable.ReadEncodedString(110175)
            filaPC(StringTable.ReadEncodedString(110214)) = StringTable.ReadEncodedString(110229)

            filaPC(StringTable.ReadEncodedString(110284)) = ""
            filaPC(StringTable.ReadEncodedString(110315)) = StringTable.ReadEncodedString(110332)
            filaPC(StringTable.ReadEncodedString(110339)) = StringTable.ReadEncodedString(110362)
            filaPC(StringTable.ReadEncodedString(110385)) = StringTable.ReadEncodedString(110404)
            filaPC(StringTable.ReadEncodedString(53272)) = StringTable.ReadEncodedString(110415)
            filaPC(StringTable.ReadEncodedString(110426)) = StringTable.ReadEncodedString(110447)
            filaPC(StringTable.ReadEncodedString(110458)) = StringTable.ReadEncodedString(110473)
            filaPC(StringTable.ReadEncodedString(110488)) = StringTable.ReadEncodedString(110501)
            filaPC(StringTable.ReadEncodedString(110514)) = StringTable.ReadEncodedString(110537)
            filaPC(StringTable.ReadEncodedString(110554)) = StringTable.ReadEncodedString(110563)
            filaPC(StringTable.ReadEncodedString(110572)) = StringTable.ReadEncodedString(110583)
            filaPC(StringTable.ReadEncodedString(110594)) = NumericConstants.GetInteger(36944)
            filaPC(StringTable.ReadEncodedString(110625)) = NumericConstants.GetInteger(36948)
            filaPC(StringTable.ReadEncodedString(110644)) = NumericConstants.GetInteger(36952)
            filaPC(StringTable.ReadEncodedString(110679)) = NumericConstants.GetInteger(36956)
            filaPC(StringTable.ReadEncodedString(110710)) = NumericConstants.GetInteger(36960)
            filaPC(StringTable.ReadEncodedString(110755)) = NumericConstants.GetInteger(36964)
            filaPC(StringTable.ReadEncodedString(110806)) = StringTable.ReadEncodedString(110839)

            TablaP.Rows.Add(filaPC)
            ' Update inserts only the one added row; the rows loaded by Fill are unchanged, so
            ' they produce no commands.
            Adap.Update(TablaP)
            TablaP.Dispose()
            constructDatosPC.Dispose()
            Adap.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Runs two fixed write statements through GrabacionBD, in this order.
    ''' </summary>
    Private Sub RecordStartupEntries()
        Database.GrabacionBD(StringTable.ReadEncodedString(110860))
        Database.GrabacionBD(StringTable.ReadEncodedString(110994))
    End Sub


    ''' <summary>
    ''' Shows the time left until fechaInicio plus horas as days, hours and minutes, each counted by
    ''' DateDiff, with hours and minutes reduced by configured divisors through Mod. When the
    ''' remaining check matches the configured value, it hides the panel and stops the timer
    ''' instead. For example, a start at 08:00 with horas = 50 gives a target of 10:00 two days
    ''' later.
    ''' </summary>
    Friend Sub UpdateRemainingTimeLabel(ByVal fechaInicio As Date, ByVal horas As Long,
                                             ByVal etiqueta As System.Windows.Forms.Label,
                                             ByVal panel As Panel, ByVal temporizador As System.Windows.Forms.Timer)
        'hay que presentar el contador para las horas dias y minutos
        Dim Dminutos As String = StringTable.ReadEncodedString(111160)
        Dim DHoras As String = StringTable.ReadEncodedString(111160)
        Dim Ddias As String = StringTable.ReadEncodedString(111160)

        Ddias = CStr(DateDiff(CType(NumericConstants.GetInteger(36968), DateInterval), Date.Now, fechaInicio.AddHours(horas), CType(NumericConstants.GetInteger(36972), FirstDayOfWeek), CType(NumericConstants.GetInteger(36976), FirstWeekOfYear)))
        DHoras = CStr(DateDiff(CType(NumericConstants.GetInteger(36980), DateInterval), Date.Now, fechaInicio.AddHours(horas), CType(NumericConstants.GetInteger(36984), FirstDayOfWeek), CType(NumericConstants.GetInteger(36988), FirstWeekOfYear)) Mod NumericConstants.GetInteger(36992))
        Dminutos = CStr(DateDiff(CType(NumericConstants.GetInteger(36996), DateInterval), Date.Now, fechaInicio.AddHours(horas), CType(NumericConstants.GetInteger(37000), FirstDayOfWeek), CType(NumericConstants.GetInteger(37004), FirstWeekOfYear)) Mod NumericConstants.GetInteger(37008))

        ' The remaining interval is compared with a threshold, and the result, as 1 or 0, with
        ' another configured value; this single test decides between stopping the countdown and
        ' refreshing the label.
        If If(DateDiff(CType(NumericConstants.GetInteger(37012), DateInterval), Date.Now, fechaInicio.AddHours(horas), CType(NumericConstants.GetInteger(37016), FirstDayOfWeek), CType(NumericConstants.GetInteger(37020), FirstWeekOfYear)) > NumericConstants.GetInteger(37024), 1, 0) = NumericConstants.GetInteger(37028) Then
            panel.Visible = NumericConstants.GetInteger(37032) <> 0
            temporizador.Enabled = NumericConstants.GetInteger(37036) <> 0
        Else
            ' Parts whose text has the configured length get a prefix so the fields line up, and
            ' the three parts are joined with the same separator.
            If Ddias.Length = NumericConstants.GetInteger(37040) Then
                Ddias = StringTable.ReadEncodedString(14490) & Ddias
            End If
            If DHoras.Length = NumericConstants.GetInteger(37044) Then
                DHoras = StringTable.ReadEncodedString(14490) & DHoras
            End If
            If Dminutos.Length = NumericConstants.GetInteger(37048) Then
                Dminutos = StringTable.ReadEncodedString(14490) & Dminutos
            End If
            etiqueta.Text = Ddias & StringTable.ReadEncodedString(111165) & DHoras & StringTable.ReadEncodedString(111165) & Dminutos
        End If
    End Sub

    ''' <summary>
    ''' Updates the message table row for this id and ProductCode plus ProcessorKey with the status
    ''' assignment text; SaveErrorMessage uses the same key but a different assignment and closing
    ''' text.
    ''' </summary>
    Friend Sub SaveStatusMessage(ByVal idMensaje As Long)
        Dim filas As Integer = Database.Update_BD_Local(StringTable.ReadEncodedString(35114), StringTable.ReadEncodedString(111168),
                                                      StringTable.ReadEncodedString(111187) & CStr(idMensaje) & StringTable.ReadEncodedString(111234) & ProductCode & ProcessorKey & StringTable.ReadEncodedString(111281))
    End Sub

    ''' <summary>
    ''' Same key as SaveStatusMessage, but with the error assignment text and the shorter closing
    ''' quote used by the other lookups.
    ''' </summary>
    Friend Sub SaveErrorMessage(ByVal idMensaje As Long)
        Dim filas As Integer = Database.Update_BD_Local(StringTable.ReadEncodedString(35114), StringTable.ReadEncodedString(111312),
                                                      StringTable.ReadEncodedString(111187) & CStr(idMensaje) & StringTable.ReadEncodedString(111234) & ProductCode & ProcessorKey & StringTable.ReadEncodedString(65))
    End Sub

End Module
End Namespace
