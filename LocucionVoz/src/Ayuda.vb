' Provides a help button that blinks and, when clicked, either speaks help text found by id or
' opens a query form. A left click builds a NarradorTexto, which takes the text from a local cache
' file younger than 90 days or from a database table, increments a counter row for that id and
' speaks the text asynchronously. A right click builds a NarradorId, which speaks the id string
' itself. Both narrators dispose their synthesizer when speech completes. If speech setup throws,
' they offer to run an installer next to the application, wait for it to exit, and then launch a
' follow-up file if it exists.
Imports System.Threading
Imports System.Speech.Synthesis

Partial Public Class LocucionVoz
    ''' <summary>
    ''' Help id; when it is non-empty, a left click speaks the stored text instead of opening the
    ''' query form, and a right click is enabled.
    ''' </summary>
    Dim _IdAudio As String = ""
    ''' <summary>
    ''' These three values are passed only to frmConsultas.Instance, when a click happens with no id
    ''' set.
    ''' </summary>
    Dim _AudiosBotonAyuda As String = ""
    Dim _AudiosTipoProgramaAyuda As String = ""
    Dim _AudiosNomPrograma As String = ""

    ''' <summary>
    ''' Reads and writes the button caption directly; there is no backing field.
    ''' </summary>
    Public Property CambiarTextoBoton As String
        Get
            Return boton.Text
        End Get
        Set(value As String)
            boton.Text = value
        End Set
    End Property


    Public Property AudiosNomPrograma As String
        Get
            Return _AudiosNomPrograma
        End Get
        Set(value As String)
            _AudiosNomPrograma = value
        End Set
    End Property


    Public Property AudiosBotonAyuda As String
        Get
            Return _AudiosBotonAyuda
        End Get
        Set(value As String)
            _AudiosBotonAyuda = value
        End Set
    End Property

    Public Property AudiosTipoProgramaAyuda As String
        Get
            Return _AudiosTipoProgramaAyuda
        End Get
        Set(value As String)
            _AudiosTipoProgramaAyuda = value
        End Set
    End Property

    Public Property IdAudio As String
        Get
            Return _IdAudio
        End Get
        Set(value As String)
            _IdAudio = value
        End Set
    End Property

    ''' <summary>
    ''' Each tick swaps the background between yellow and white, so the button blinks at the timer's
    ''' interval; any other starting color becomes yellow on the first tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If boton.BackColor = Color.Yellow Then
            boton.BackColor = Color.White
        Else
            boton.BackColor = Color.Yellow
        End If

    End Sub

    ''' <summary>
    ''' The NarradorTexto constructor does the cache or database lookup synchronously, so the text
    ''' is ready before Reproducir runs and the click waits on that I/O.
    ''' </summary>
    Private Sub boton_Click(sender As Object, e As EventArgs) Handles boton.Click
        If _IdAudio.Length > 0 Then
            Dim narrador As New NarradorTexto(_IdAudio)

            narrador.Reproducir()
        Else
            Dim Consultas As frmConsultas = frmConsultas.Instance(_AudiosBotonAyuda, _AudiosTipoProgramaAyuda, _AudiosNomPrograma)


            Consultas.Show()
        End If

    End Sub

    Private Sub boton_MouseDown(sender As Object, e As MouseEventArgs) Handles boton.MouseDown
        ' Only the right button is handled, and only when an id exists; the id string is spoken
        ' exactly as given, with no lookup.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If _IdAudio.Length > 0 Then
                Dim narrador As New NarradorId(_IdAudio)

                narrador.Reproducir()
            End If

        End If
    End Sub
End Class

''' <summary>
''' Speaks the string it is constructed with, unchanged.
''' </summary>
Public Class NarradorId
    Dim _IdAudio As String = ""
    Dim instalando As Boolean

    Public Sub New(_id As String)
        _IdAudio = _id

    End Sub


    ''' <summary>
    ''' SpeakAsync returns at once, so the synthesizer is not disposed here; it stays alive until
    ''' Voz_SpeakCompleted disposes it.
    ''' </summary>
    Public Sub Reproducir()
        Dim sintetizador As SpeechSynthesizer = Nothing

        Try

            If _IdAudio.Length > 0 Then
                sintetizador = New SpeechSynthesizer()
                AddHandler sintetizador.SpeakCompleted, AddressOf Voz_SpeakCompleted
                ' SelectVoice throws when the named voice is not available, which sends control to
                ' the Catch and its install prompt.
                sintetizador.SelectVoice("Microsoft Elena Desktop")
                sintetizador.Rate = 0


                sintetizador.SpeakAsync(_IdAudio)
            End If

        Catch ex As Exception
            ' The exception may come before the synthesizer exists, so it is disposed only if it
            ' was created.
            If sintetizador IsNot Nothing Then sintetizador.Dispose()
            Dim Respuesta As MsgBoxResult = MsgBox("Ejecuta el comando de dicción para instalar Windows LocutorActivo", MsgBoxStyle.YesNo, "¿Desea instalar el programa?")

            If Respuesta = MsgBoxResult.Yes Then
                ' If the installer file is not under the startup folder, accepting the prompt does
                ' nothing.
                If IO.File.Exists(Application.StartupPath + Support.ResourceStrings.DecodeString(2280)) = True Then
                    Try
                        Dim InstallerProcess As New Process
                        InstallerProcess.StartInfo.FileName = Application.StartupPath + Support.ResourceStrings.DecodeString(2280)
                        AddHandler InstallerProcess.Exited, AddressOf InstallerProcess_Exited
                        InstallerProcess.Start()
                        instalando = True

                        ' Blocks the calling thread, checking every 10 ms until the installer
                        ' process has exited.
                        Do While instalando = True
                            InstallerProcess.Refresh()
                            System.Threading.Thread.Sleep(10)
                            If InstallerProcess.HasExited = True Then
                                instalando = False
                            End If
                        Loop

                        ' After the installer finishes, a second file under the startup folder is
                        ' started if it is present.
                        If IO.File.Exists(Application.StartupPath + Support.ResourceStrings.DecodeString(2333)) = True Then
                            Process.Start(Application.StartupPath + Support.ResourceStrings.DecodeString(2333))
                        End If

                    Catch ex1 As Exception
                        MsgBox(ex1.Message)

                    End Try
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Clears the same flag that ends the wait loop in Reproducir.
    ''' </summary>
    Private Sub InstallerProcess_Exited(ByVal sender As Object, ByVal e As EventArgs)
        instalando = False
    End Sub

    ''' <summary>
    ''' Disposes the synthesizer that raised the event, which is the one created in Reproducir.
    ''' </summary>
    Private Sub Voz_SpeakCompleted(ByVal sender As Object, ByVal e As SpeakCompletedEventArgs)
        DirectCast(sender, SpeechSynthesizer).Dispose()
    End Sub

End Class

''' <summary>
''' Speaks help text looked up by id, using a per-id cache file under the startup folder and the
''' database as the source.
''' </summary>
Public Class NarradorTexto
    Dim instalando As Boolean
    Dim _Texto As String
    Dim _IdAudio As String = ""

    ''' <summary>
    ''' The text is loaded only when an id is given; with an empty id, _Texto is left unset.
    ''' </summary>
    Public Sub New(_id As String)
        _IdAudio = _id
        If _IdAudio.Length > 0 Then
            CargarAudios()
        End If

    End Sub

    ''' <summary>
    ''' The cache file path is the startup folder, a fixed prefix, the id and a fixed suffix; the
    ''' folder is created first so that CrearArchivo can write into it.
    ''' </summary>
    Public Sub CargarAudios()
        Dim AppDir As String = Application.StartupPath + Support.ResourceStrings.DecodeString(2722)
        Dim Ruta As String = Application.StartupPath + Support.ResourceStrings.DecodeString(2737) + _IdAudio + Support.ResourceStrings.DecodeString(2754)
        Dim archivo As IO.FileInfo

        If Not IO.Directory.Exists(AppDir) Then
            IO.Directory.CreateDirectory(AppDir)

        End If
        ' When the file is missing, the database is queried and only non-empty text is cached, so
        ' an id with no row is queried again on the next load.
        If Not IO.File.Exists(Ruta) = True Then
            _Texto = EjecutarConsulta()
            If _Texto.Length > 0 Then
                CrearArchivo()
            End If

        Else
            archivo = My.Computer.FileSystem.GetFileInfo(Ruta)
            ' The cache lasts 90 days from creation: a file created 10 days ago is read, while one
            ' created 100 days ago is older than Now minus 90 days and is refreshed from the
            ' database.
            If archivo.CreationTime > Date.Now.AddDays(-90) Then
                _Texto = ObtenerTextoArchivo()
            Else
                _Texto = EjecutarConsulta()
                If _Texto.Length > 0 Then
                    CrearArchivo()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string if the cache file is gone by the time it is read.
    ''' </summary>
    Private Function ObtenerTextoArchivo() As String
        Dim _TextoArchivo As String = ""
        Dim Ruta As String = Application.StartupPath + Support.ResourceStrings.DecodeString(2737) + _IdAudio + Support.ResourceStrings.DecodeString(2754)

        If IO.File.Exists(Ruta) = True Then
            _TextoArchivo = IO.File.ReadAllText(Ruta)

        End If

        Return _TextoArchivo

    End Function

    ''' <summary>
    ''' Overwrites any existing cache file for this id with _Texto encoded as UTF-8.
    ''' </summary>
    Sub CrearArchivo()
        ' Create a file to write to.
        Dim Ruta As String = Application.StartupPath + Support.ResourceStrings.DecodeString(2737) + _IdAudio + Support.ResourceStrings.DecodeString(2754)

        Dim fs As IO.FileStream = IO.File.Create(Ruta)
        ' Add text to the file.
        Dim info As Byte() = New System.Text.UTF8Encoding(True).GetBytes(_Texto)
        fs.Write(info, 0, info.Length)

        fs.Close()
        ' Truncating an existing file keeps its old creation time, so the time is reset here;
        ' otherwise a refreshed file would still look expired and be queried on every load.
        IO.File.SetCreationTime(Ruta, Date.Now)


    End Sub

    ''' <summary>
    ''' The counter update runs before speech starts, and it opens its own connection.
    ''' </summary>
    Sub Reproducir()
        Dim sintetizador As SpeechSynthesizer = Nothing

        Try

            If _Texto.Length > 0 Then


                ejecutarComando()

                sintetizador = New SpeechSynthesizer()
                AddHandler sintetizador.SpeakCompleted, AddressOf Voz_SpeakCompleted
                sintetizador.SelectVoice("Microsoft Elena Desktop")
                sintetizador.Rate = 0
                sintetizador.SpeakAsync(_Texto)
            End If

        Catch ex As Exception
            If sintetizador IsNot Nothing Then sintetizador.Dispose()
            Dim Respuesta As MsgBoxResult = MsgBox("Ejecuta el comando de dicción para instalar Windows LocutorActivo", MsgBoxStyle.YesNo, "¿Desea instalar el programa?")

            If Respuesta = MsgBoxResult.Yes Then
                If IO.File.Exists(Application.StartupPath + Support.ResourceStrings.DecodeString(2280)) = True Then
                    Try
                        Dim InstallerProcess As New Process
                        InstallerProcess.StartInfo.FileName = Application.StartupPath + Support.ResourceStrings.DecodeString(2280)
                        AddHandler InstallerProcess.Exited, AddressOf InstallerProcess_Exited
                        InstallerProcess.Start()
                        instalando = True

                        Do While instalando = True
                            InstallerProcess.Refresh()
                            System.Threading.Thread.Sleep(10)
                            If InstallerProcess.HasExited = True Then
                                instalando = False
                            End If
                        Loop

                        If IO.File.Exists(Application.StartupPath + Support.ResourceStrings.DecodeString(2333)) = True Then
                            Process.Start(Application.StartupPath + Support.ResourceStrings.DecodeString(2333))
                        End If

                    Catch ex1 As Exception
                        MsgBox(ex1.Message)

                    End Try
                End If
            End If
        End Try
    End Sub

    Private Sub InstallerProcess_Exited(ByVal sender As Object, ByVal e As EventArgs)
        instalando = False
    End Sub

    Private Sub Voz_SpeakCompleted(ByVal sender As Object, ByVal e As SpeakCompletedEventArgs)
        DirectCast(sender, SpeechSynthesizer).Dispose()
    End Sub


    ''' <summary>
    ''' Returns the stored text for the id, or an empty string when the connection fails, no row
    ''' matches or the column is null.
    ''' </summary>
    Public Function EjecutarConsulta() As String
        Dim textoLeido As String = ""
        Dim cnn As OleDb.OleDbConnection = Nothing
        Dim _TablaAyudas As String = Support.ResourceStrings.DecodeString(1422)

        If AbrirConexionNuevo(cnn) = True Then

            Dim cmd As New OleDb.OleDbCommand("Select ayt_texto from " + _TablaAyudas + " where ayt_id =  ?", cnn)
            ' OleDb binds placeholders by position, so the parameter name does not matter; the
            ' single value fills the single "?".
            cmd.Parameters.AddWithValue("?", _IdAudio)
            Dim lector As OleDb.OleDbDataReader = cmd.ExecuteReader()

            ' Only the first matching row is read, and a DBNull value becomes an empty string.
            If lector.Read() Then
                textoLeido = IIf(IsDBNull(lector("ayt_texto")), "", lector("ayt_texto"))
            End If
            lector.Close()
            cnn.Close()
        End If

        Return textoLeido

    End Function

    ''' <summary>
    ''' The connection is assigned to the ByRef argument before Open, so the caller receives an
    ''' object even when opening fails; a failure shows the full exception and returns False.
    ''' </summary>
    Function AbrirConexionNuevo(ByRef conexion As OleDb.OleDbConnection) As Boolean
        Dim _CadenaConexionMdb As String = Support.ResourceStrings.DecodeString(1050)

        conexion = New OleDb.OleDbConnection(_CadenaConexionMdb)

        Dim resultado As Boolean = True

        Try

            conexion.Open()

        Catch ex As Exception
            MsgBox(ex.ToString)
            resultado = False
        End Try
        Return resultado
    End Function

    Public Function ejecutarComando() As Boolean
        Dim actualizado As Boolean = False
        Dim cnn As OleDb.OleDbConnection = Nothing
        Dim _TablaAyudas As String = Support.ResourceStrings.DecodeString(1422)

        If AbrirConexionNuevo(cnn) = True Then

            ' The table name is concatenated because identifiers cannot be bound as parameters;
            ' the id is still passed as a parameter.
            Dim SqlComando As String = "UpDATE " + _TablaAyudas + " SET ayt_vepri=ayt_vepri +1  where ayt_id = ?"
            Dim cmd As New OleDb.OleDbCommand(SqlComando, cnn)
            cmd.Parameters.AddWithValue("?", _IdAudio)


            ' Returns True only when at least one row matched the id.
            If cmd.ExecuteNonQuery() > 0 Then
                actualizado = True
            End If
            cnn.Close()

        End If

        Return actualizado

    End Function


End Class
