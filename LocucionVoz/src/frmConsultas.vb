' Shows stored audio records from the report table in a grid, lets the user filter them by text,
' and speaks a row's text with a Spanish voice when the row is clicked. The form is kept as one
' shared instance. The constructor stores the button, program type and voice name. Load turns the
' voice name into a number, and the query uses that number with the other two values to pick rows.
' Each database call opens its own OleDb connection through AbrirConexionNuevo and disposes it
' afterwards. The grid and a BindingSource share one DataTable, so text typed in the search box
' filters the grid through the BindingSource.
Imports System.Data.OleDb
Imports System.Speech.Synthesis
Public Class frmConsultas
    Dim m_boton As String
    Dim tipoPrograma As String = ""
    Dim m_programa As String = ""
    ''' <summary>
    ''' Voice number used in the query's Total condition; it stays 0 when the voice name matches no
    ''' case in Load.
    ''' </summary>
    Dim btn As Integer = 0
    ''' <summary>
    ''' Set while the voice installer runs; the wait loop in Reproducir and Process_Exited both
    ''' clear it.
    ''' </summary>
    Dim instalando As Boolean
    Dim _bindingSource As BindingSource = New BindingSource()
    Private Sub frmConsultas_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = Color.FromArgb(103, 115, 118)
        ' The name is lowered first, so the match ignores case: "Microsoft Pablo Desktop -
        ' Spanish(Spain)" gives btn = 5. The grid loads only after btn is set, because the query
        ' uses it.
        Select Case LCase(m_programa)
            Case "microsoft maria desktop - spanish(spain)"
                btn = 1
            Case "microsoft sabina desktop - spanish(mexico)"
                btn = 2
            Case "microsoft helena desktop - spanish(spain)", "<voz no legible 1>"
                btn = 3
            Case "microsoft laura mobile - spanish(spain)"
                btn = 4
            Case "microsoft pablo desktop - spanish(spain)", "<voz no legible 2>"
                btn = 5
        End Select
        CargarGridConsultas()
    End Sub
    Public Sub New(ByVal _boton As String, ByVal _tipoPrograma As String, ByVal _Programa As String)
        m_boton = _boton
        tipoPrograma = _tipoPrograma
        m_programa = _Programa

        ' Call the InitializeComponent procedure 
        ' to initialize all components and variables.
        InitializeComponent()
    End Sub
    Private Shared m_FormDefInstance As frmConsultas
    ''' <summary>
    ''' Returns the single shared form and creates it on first use. When a form already exists it is
    ''' activated and the arguments are ignored, so it keeps its first filter values until it is
    ''' closed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _boton As String, ByVal _tipoPrograma As String, ByVal _Programa As String) As frmConsultas
        Get
            If m_FormDefInstance Is Nothing Then
                m_FormDefInstance = New frmConsultas(_boton, _tipoPrograma, _Programa)
            Else
                m_FormDefInstance.Activate()
            End If
            Return m_FormDefInstance
        End Get
    End Property
    ''' <summary>
    ''' Builds a connection from the CadenaConexion setting and hands it back through the ByRef
    ''' parameter. If opening fails, the error is shown in a message box and False is returned, so
    ''' callers skip their work.
    ''' </summary>
    Public Function AbrirConexionNuevo(ByRef conexion As OleDb.OleDbConnection) As Boolean
        Dim cadenaDeConexion As String
        Dim abrioConexion As Boolean = True
        cadenaDeConexion = My.Settings.CadenaConexion
        conexion = New OleDb.OleDbConnection(cadenaDeConexion)
        Try
            conexion.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            abrioConexion = False
        End Try
        AbrirConexionNuevo = abrioConexion
    End Function
    Public Sub CargarGridConsultas()
        Dim tablaConsultas As DataTable = Nothing
        Dim conexion As OleDb.OleDbConnection = Nothing
        Dim dbAdapter As OleDb.OleDbDataAdapter
        Dim nomTablaReporte As String = My.Settings.TablaReporte
        If AbrirConexionNuevo(conexion) Then
            Try
            ' AND binds tighter than OR. With a button value, a row matches when it has both the
            ' program type and the voice number, or when it has the button. Parameters are
            ' positional, so TipoProg must be added before Boton.
            Dim sql As String = "SELECT * from " + nomTablaReporte + " where TipoProg=? and Total=" & btn
            If m_boton.Length > 0 Then
                sql += " OR Boton=?"
            End If
            sql += ""
            dbAdapter = New OleDb.OleDbDataAdapter(sql, conexion)
            dbAdapter.SelectCommand.Parameters.AddWithValue("@TipoProg", tipoPrograma)
            If m_boton.Length > 0 Then
                dbAdapter.SelectCommand.Parameters.AddWithValue("@Boton", m_boton)
            End If
            tablaConsultas = New DataTable
            dbAdapter.Fill(tablaConsultas)
            gridConsultas.DataSource = tablaConsultas
            ' The BindingSource wraps the same DataTable, so FiltrarGrid can filter the rows
            ' shown.
            _bindingSource.DataSource = gridConsultas.DataSource
            ' Expects the result to have a Mensaje column, which is moved to the first position;
            ' clearing the selection leaves no row highlighted.
            gridConsultas.Columns("Mensaje").DisplayIndex = 0
            gridConsultas.ClearSelection()
            Finally
                conexion.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows whose IdAudio equals the value. Returns True only if at least one row was
    ''' removed, and False when the connection cannot be opened.
    ''' </summary>
    Public Function ejecutarComando(id_Audio As String) As Boolean
        Dim borrado As Boolean = False
        Dim cmd As OleDb.OleDbCommand
        Dim conexion As OleDb.OleDbConnection = Nothing
        Dim nomTablaPrincipal As String = My.Settings.TablaReporte
        If AbrirConexionNuevo(conexion) Then
            Try
            Dim sql As String = "DELETE from " + nomTablaPrincipal + " where IdAudio=?"
            cmd = New OleDb.OleDbCommand(sql, conexion)
            cmd.Parameters.AddWithValue("@IdAudio", id_Audio)
            If cmd.ExecuteNonQuery() > 0 Then
                borrado = True
            End If
            Finally
                conexion.Dispose()
            End Try
        End If
        Return borrado
    End Function
    ''' <summary>
    ''' Speaks the text asynchronously with the Pablo voice; empty text does nothing. The
    ''' synthesizer is disposed in Voz_SpeakCompleted when speech ends, or here if setup throws, for
    ''' example when that voice is not installed.
    ''' </summary>
    Public Sub Reproducir(ByVal texto As String)
        Dim voice As SpeechSynthesizer = Nothing
        Try
            If (texto.Length > 0) Then
                voice = New SpeechSynthesizer
                AddHandler voice.SpeakCompleted, AddressOf Voz_SpeakCompleted
                voice.SelectVoice("Microsoft Pablo Desktop - Spanish (Spain)")
                voice.Rate = 0
                voice.SpeakAsync(texto)
            End If
        Catch ex As Exception
            If voice IsNot Nothing Then voice.Dispose()
            ' On Yes, the bundled msi is run and waited for, then Es_tts14.exe is launched without
            ' waiting. If the msi is missing, nothing happens.
            Dim respuesta = MsgBox("No es posible reproducir el archivo de audio. ¿Desea descargar las herramientas necesarias para poder escuchar este audio o previsualizar pulsando el botón Escuchar?", MsgBoxStyle.YesNo, "Atención")
            If (respuesta = vbYes) Then
                If System.IO.File.Exists(Application.StartupPath & "\Componentes\Voices\spVoice.msi") Then
                    Try
                        Dim p As New Process()
                        p.StartInfo.FileName = Application.StartupPath & "\Componentes\Voices\spVoice.msi"
                        AddHandler p.Exited, New EventHandler(AddressOf Process_Exited)
                        p.Start()
                        instalando = True
                        ' Polls every 10 ms until the installer process reports it has exited, and
                        ' the form is blocked until then.
                        Do While instalando
                            p.Refresh()
                            Threading.Thread.Sleep(10)
                            If p.HasExited Then
                                instalando = False
                            End If
                        Loop
                        If System.IO.File.Exists(Application.StartupPath & "\Componentes\Voices\Es_tts14.exe") Then
                            System.Diagnostics.Process.Start(Application.StartupPath & "\Componentes\Voices\Es_tts14.exe")
                        End If
                    Catch ex2 As Exception
                        MsgBox(ex2.Message)

                    End Try
                End If
            End If
        End Try
    End Sub

    Private Sub Process_Exited(ByVal sender As Object, ByVal e As EventArgs)
        instalando = False
    End Sub

    Private Sub Voz_SpeakCompleted(ByVal sender As Object, ByVal e As SpeakCompletedEventArgs)
        DirectCast(sender, SpeechSynthesizer).Dispose()
    End Sub
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Me.Close()
    End Sub

    Private Sub gridConsultas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridConsultas.CellClick
        ' Header clicks give RowIndex -1 and are ignored.
        If (e.RowIndex > -1) Then
            Dim id_Audio As String = gridConsultas.Rows(e.RowIndex).Cells("IdAudio").Value
            Dim textoAudio As String = gridConsultas.Rows(e.RowIndex).Cells("Texto").Value
            Me.Text = "Consultas - Id Audio:" + id_Audio

            ' The record is deleted from the table before its text is spoken. The grid is not
            ' reloaded, so the row stays visible.
            ejecutarComando(id_Audio)
            Reproducir(textoAudio)

        End If
    End Sub

    ''' <summary>
    ''' Applies a filter to the bound rows and returns how many remain visible. Returns 0 when
    ''' nothing is bound or the filter throws.
    ''' </summary>
    Private Function FiltrarGrid(ByVal filterValue As String, ByVal filterColumn As String) As Integer
        If _bindingSource.DataSource Is Nothing Then
            Return 0
        End If
        Try
            Dim strFilter As String = String.Empty
            If filterValue.Length > 0 Then
                If filterColumn = "Mensaje" Then
                    ' Single quotes are doubled for the filter expression, so typing d'a gives
                    ' Mensaje LIKE '%d''a%' OR Texto LIKE '%d''a%'. An empty value, or any column
                    ' other than Mensaje, leaves the filter empty, which shows all rows.
                    Dim valorFiltro As String = filterValue.Replace("'", "''")
                    strFilter = filterColumn + " LIKE '%" + valorFiltro + "%' OR Texto LIKE '%" + valorFiltro + "%' "
                End If
            End If
            _bindingSource.Filter = strFilter
            gridConsultas.DataSource = _bindingSource.DataSource
            Return _bindingSource.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub txtCodProducto_TextChanged(sender As Object, e As EventArgs) Handles txtCodProducto.TextChanged
        FiltrarGrid(txtCodProducto.Text, "Mensaje")
    End Sub

    Private Sub txtCodProducto_GotFocus(sender As Object, e As EventArgs) Handles txtCodProducto.GotFocus
        txtCodProducto.BackColor = Color.Yellow
    End Sub

    Private Sub txtCodProducto_LostFocus(sender As Object, e As EventArgs) Handles txtCodProducto.LostFocus
        txtCodProducto.BackColor = Color.White
    End Sub

    Private Sub frmConsultas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared reference lets Instance build a fresh form the next time it is used.
        m_FormDefInstance = Nothing
    End Sub

End Class
