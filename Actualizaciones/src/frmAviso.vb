' Shows a small notice window that compares the program version recorded for this machine with a
' version read from the database, and offers to open an update page. Inicializar runs from both
' constructors. It builds the machine key glb_idLocal, loads both versions into shared globals,
' and sets m_EsperandoRespuesta; when that flag is set, the Shown handler closes the form at once.
' Otherwise the form slides up from its bottom edge on tmrAbrir, waits on tmrEspera, then slides
' down and closes on tmrCerrar. The Instance property keeps a single form, and the code paths that
' close it clear _Instance so the next access builds a new one.
Imports ConexionBD
Imports System.Data.OleDb
Imports Redimensionar
Imports Utilidades
Public Class frmAviso
    ''' <summary>
    ''' When True, frmAviso_Shown closes the form with DialogResult.No before the user can act on
    ''' it.
    ''' </summary>
    Dim m_EsperandoRespuesta As Boolean = False
    ''' <summary>
    ''' Full height and top saved in frmAviso_Load, so the open and close animations know where to
    ''' stop.
    ''' </summary>
    Dim m_Height As Integer
    Dim m_Top As Integer

    Private Shared _Instance As frmAviso
    ''' <summary>
    ''' The arguments are used only when no form exists yet. On later accesses the existing form is
    ''' activated and the new connection, position and size are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _posicion As System.Drawing.Point, ByVal _tamaño As System.Drawing.Size) As frmAviso
        Get
            If _Instance Is Nothing Then
                _Instance = New frmAviso(_bd, _ut, _posicion, _tamaño)
            Else
                _Instance.Activate()
            End If
            Return _Instance
        End Get
    End Property

    ''' <summary>
    ''' Opens its own connection and utilities object instead of receiving them. It places the form
    ''' at the origin and uses the form's current Size as the target size for Inicializar.
    ''' </summary>
    Public Sub New()
        glb_BD = ConexionBD.ConexionBD.AbrirConexion()
        glb_Ut = New Utilidades.Utilidades1(glb_BD.conexion, "", "", "", Application.StartupPath)
        m_Posicion = New Point(0, 0)
        m_Tamaño = Me.Size

        Inicializar()
    End Sub
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _posicion As System.Drawing.Point, ByVal _tamaño As System.Drawing.Size)
        glb_BD = _bd
        glb_Ut = _ut
        m_Posicion = _posicion
        m_Tamaño = _tamaño
        Inicializar()
    End Sub

    ''' <summary>
    ''' InitializeComponent must come first, because the coloring and resizing below act on the
    ''' designer's controls.
    ''' </summary>
    Private Sub Inicializar()
        InitializeComponent()
        ' The disk number and process string are concatenated into the key that every query on
        ' this form filters by, so it must be set before ObtenerVersionSolver runs.
        glb_idLocal = glb_Ut.disco_num & glb_Ut.proc
        Dim grdColor As New Redimensionar.Colorear(glb_BD.conexion, glb_Version, glb_PermitirPersonalizacion)
        grdColor.ColorearFormulario(Me)
        If LCase(glb_BD.conexion.ConnectionString).Contains("solver") = 0 Then
            glb_TipoPrograma = "SOLVER"
            glb_VersionPrograma = "005"
        End If
        Me.Location = m_Posicion

        ' ComprobarFechaInstalacion calls ComprobarSiHayInternet, which compares against
        ' glb_VersionSolver, so the local version has to be loaded first.
        glb_VersionSolver = ObtenerVersionSolver()
        If ComprobarFechaInstalacion() = True Then
            m_EsperandoRespuesta = True
        End If

        Dim [redim] As New Redimensionar.Redimensionar()
        ' Scales the controls from the designer size to m_Tamaño.
        [redim].CambiarTamaño(Me, Me.Width, Me.Height, m_Tamaño.Width, m_Tamaño.Height)
    End Sub
    ''' <summary>
    ''' Returns this machine's Numero_Version as a dotted string. It returns "" when there is no row
    ''' or the value is Null. A value without dots is reformatted, e.g. "12345678901" becomes
    ''' "1234.567.8901".
    ''' </summary>
    Private Function ObtenerVersionSolver() As String
        Dim Version As String = ""

        ' Single quotes are doubled so the key can sit inside a SQL string literal.
        Dim rs As OleDbDataReader = glb_BD.ConsultaBD("Select Numero_Version From Actualizacion where idEquipo = '" & Replace(glb_idLocal, "'", "''") & "'")
        If rs.Read Then
            Version = IIf(IsDBNull(rs("Numero_Version")), "", rs("Numero_Version"))
            ' Contains returns a Boolean, and comparing it with 0 is true only when no dot is
            ' present.
            If Version.Contains(".") = 0 Then
                Version = SeparadorMiles(Version)
            End If
        End If
        rs.Close()
        Return Version
    End Function

    Private Function ComprobarFechaInstalacionSolver() As Boolean
        Dim ConfirmacionFecha As Boolean = False
        If ComprobarFechaLicenciaFin() Then
            If ComprobarSiHayInternet() Then
                ConfirmacionFecha = False
            End If
        End If
        Return ConfirmacionFecha
    End Function

    Private Function ComprobarFechaInstalacion() As Boolean
        Dim ConfirmacionFecha As Boolean = False
        If ComprobarFechaLicenciaFin() Then
            If ComprobarSiHayInternet() Then
                ConfirmacionFecha = True
            End If
        End If
        Return ConfirmacionFecha
    End Function

    Private Function ObtenerDiasInstalacion() As Long
        Dim Dias As Integer = 0
        Dim rst As OleDbDataReader = glb_BD.ConsultaBD("Select Dias From FechaInstalacionActualizacion where idEquipo = '" & Replace(glb_idLocal, "'", "''") & "'")
        If rst.Read Then
            Dias = IIf(IsDBNull(rst("Dias")), 0, rst("Dias"))
        End If
        Return Dias
    End Function

    Private Function ComprobarFechaHoy() As Boolean
        Dim ConfirmacionFecha As Boolean = False
        ' Groups day numbers with Fix(day/12)+1: days 1 to 11 give 1, days 12 to 23 give 2, and
        ' days 24 to 31 give 3. For example, an install on the 5th and today being the 9th both
        ' give 1, so the result is True.
        Dim dDia As Integer = glb_Ut.obtenerF_Instalacion.Day
        Dim dFechaInstalacion As Integer = CInt(Fix((dDia / 12) + 1))
        Dim dFechaHoy As Integer = System.DateTime.Now.Day
        Dim dDia2 As Integer = CInt(Fix((dFechaHoy / 12) + 1))
        If dDia2 = dFechaInstalacion Then
            ConfirmacionFecha = 1
        End If
        Return ConfirmacionFecha
    End Function
    Private Function ComprobarFechaLicenciaFin() As Boolean
        Dim ConfirmacionFecha As Boolean = True
        If DateTime.Now.DayOfWeek = DayOfWeek.Monday Or DateTime.Now.DayOfWeek = DayOfWeek.Sunday Or DateTime.Now.DayOfWeek = DayOfWeek.Saturday Then
            ConfirmacionFecha = 1
        End If

        Return ConfirmacionFecha
    End Function
    ''' <summary>
    ''' Loads the reference version into glb_PadreVerisonSolverAct as a side effect, then compares
    ''' it with the local version. Any exception in the query, the formatting or the comparison is
    ''' swallowed, and the initial value is returned.
    ''' </summary>
    Private Function ComprobarSiHayInternet() As Boolean
        Dim bHayInternet As Boolean = 1
        Try

            glb_PadreVerisonSolverAct = ObtenerVersionesProgramas()
            If glb_PadreVerisonSolverAct.Contains(".") Then
                glb_PadreVerisonSolverAct = glb_PadreVerisonSolverAct
            Else
                glb_PadreVerisonSolverAct = SeparadorMiles(glb_PadreVerisonSolverAct)
            End If
            If ComprobarVersionActualizacion(glb_PadreVerisonSolverAct, glb_VersionSolver) Then
                bHayInternet = 1
            End If
        Catch ex As Exception
            ''No hay internet por tanto no actualiza
        End Try
        Return bHayInternet
    End Function

    ''' <summary>
    ''' Inserts dots by length. 11 chars: "12345678901" gives "1234.567.8901". 10 chars:
    ''' "1234567890" gives "123.456.7890", or "1234.567.7890" when the type is SOLVER, where the
    ''' last four overlap the middle. More than 12 chars: "1234567890123" gives "1234.5678.0123".
    ''' Any other length, including 12 and empty, returns "".
    ''' </summary>
    Private Function SeparadorMiles(ByVal _cadena As String) As String
        Dim cVersion As String = ""
        If _cadena.Length = 11 Then
            ''digito del mes
            Dim z1 As String() = New String((11 - 1)) {}
            z1(0) = _cadena.Substring(0, 4)
            z1(1) = "."
            z1(2) = _cadena.Substring(4, 3)
            z1(3) = "."
            z1(4) = _cadena.Substring(_cadena.Length - 4, 4)
            cVersion = String.Concat(z1)
        ElseIf _cadena.Length = 10 Then
            ''digito de dia
            Dim z As String() = New String((10 - 1)) {}
            z(0) = _cadena.Substring(0, 3)
            z(1) = "."
            z(2) = _cadena.Substring(3, 3)
            z(3) = "."
            z(4) = _cadena.Substring(_cadena.Length - 4, 4)
            cVersion = String.Concat(z)

            If glb_TipoPrograma = "SOLVER" Then
                Dim z2 As String() = New String((10 - 1)) {}
                z2(0) = _cadena.Substring(0, 4)
                z2(1) = "."
                z2(2) = _cadena.Substring(4, 3)
                z2(3) = "."
                z2(4) = _cadena.Substring(_cadena.Length - 4, 4)
                cVersion = String.Concat(z2)
            End If
        ElseIf _cadena.Length > 12 Then
            Dim z3 As String() = New String((12 - 1)) {}
            z3(0) = _cadena.Substring(0, 4)
            z3(1) = "."
            z3(2) = _cadena.Substring(4, 4)
            z3(3) = "."
            z3(4) = _cadena.Substring(_cadena.Length - 4, 4)
            cVersion = String.Concat(z3)

        End If
        Return cVersion
    End Function

    ''' <summary>
    ''' Accepts license types 1, 2, 3, 4 and 6, and rejects any other. Type 1 passes only while the
    ''' current time is before ObtenerFechaCaducidad.
    ''' </summary>
    Function ComprobacionLicenciaYMantenimiento() As Boolean
        Dim ConfirmarTodoApt As Boolean = 0
        Dim tipoLic As Integer = glb_Ut.ObtenerTipoLic()

        If tipoLic = 4 Or tipoLic = 3 Or tipoLic = 2 Or tipoLic = 1 Or tipoLic = 6 Then
            If tipoLic = 1 Then
                If DateTime.Compare(Date.Now(), glb_Ut.ObtenerFechaCaducidad()) < 0 Then
                    ConfirmarTodoApt = 1
                End If
            Else
                ConfirmarTodoApt = 1
            End If
        End If
        Return ConfirmarTodoApt
    End Function

    ''' <summary>
    ''' Returns True only if cadena1 is newer than cadena2. It compares the third dotted segment
    ''' first, then the second, then the first. Example: "1234.567.8901" vs "1234.999.8900" is True
    ''' because 8901 &gt; 8900. Both strings need at least three segments, or Split(...)(2) throws.
    ''' </summary>
    Private Function ComprobarVersionActualizacion(ByVal cadena1 As String, ByVal cadena2 As String) As Boolean
        Dim ConfirmacionVersionActualizacion As Boolean = 0
        If Val(Split(cadena1, ".")(2)) > Val(Split(cadena2, ".")(2)) Then
            ConfirmacionVersionActualizacion = 1
        Else
            If Val(Split(cadena1, ".")(2)) = Val(Split(cadena2, ".")(2)) Then
                If Val(Split(cadena1, ".")(1)) > Val(Split(cadena2, ".")(1)) Then
                    ConfirmacionVersionActualizacion = 1
                Else
                    If Val(Split(cadena1, ".")(1)) = Val(Split(cadena2, ".")(1)) Then
                        If Val(Split(cadena1, ".")(0)) > Val(Split(cadena2, ".")(0)) Then
                            ConfirmacionVersionActualizacion = 1
                        End If
                    End If
                End If
            End If

        End If
        Return ConfirmacionVersionActualizacion
    End Function

    ''' <summary>
    ''' Takes the actualizacion value of the first row that equipos returns, with no filter. It
    ''' returns "" when the table is empty or the value is Null.
    ''' </summary>
    Private Function ObtenerVersionesProgramas() As String
        Dim Actualizacion As String = ""
        Dim sSQL As String = "Select actualizacion from equipos"
        Dim rst As OleDbDataReader = glb_BD.ConsultaBD(sSQL)
        If rst.Read Then
            If IsDBNull(rst("Actualizacion")) = False Then
                Actualizacion = rst("Actualizacion")
            End If
        End If
        rst.Close()

        Return Actualizacion

    End Function

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' Closing is not immediate: tmrCerrar shrinks the window one pixel per tick and closes it
        ' at zero height.
        Me.DialogResult = DialogResult.No
        Me.tmrCerrar.Enabled = True
    End Sub

    Private Sub frmAviso_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_Top = Me.Top
        m_Height = Me.Height
        ' Starts at zero height and moves Top down by the full height, so the bottom edge stays
        ' fixed while tmrAbrir grows the window upward.
        Me.Height = 0
        Me.Top = Me.Top + m_Height
        ' @Prog and @Actual are placeholders in the label's designer text, filled with the local
        ' and reference versions.
        lblInfoVersiones.Text = lblInfoVersiones.Text.Replace("@Prog", glb_VersionSolver).Replace("@Actual", glb_PadreVerisonSolverAct)
        ' Both pictures share one spot, and only the one for the current program type is visible.
        picSolver.Location = picTPV.Location
        If glb_TipoPrograma = "SOLVER" Then
            picSolver.Visible = True
            picTPV.Visible = False
        Else
            picSolver.Visible = False
            picTPV.Visible = True
            lblTipoPrograma.Text = "Gestor-Solver"

        End If
        frNoActualiza.BackColor = Color.YellowGreen


    End Sub

    ''' <summary>
    ''' Adds one pixel per tick, so a 150-pixel form opens in 150 ticks. The saved values are
    ''' restored exactly at the end, and the wait timer then starts the automatic dismissal.
    ''' </summary>
    Private Sub tmrAbrir_Tick(sender As Object, e As EventArgs) Handles tmrAbrir.Tick
        Me.Height = Me.Height + 1
        Me.Top = Me.Top - 1
        If (Me.Height < m_Height) = False Then
            tmrAbrir.Enabled = False
            Me.Height = m_Height
            Me.Top = m_Top
            tmrEspera.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the panel with a vertical gradient from its BackColor at the top to white at the
    ''' bottom.
    ''' </summary>
    Private Sub frAvisoRenovacion_Paint(sender As Object, e As PaintEventArgs) Handles frAvisoRenovacion.Paint
        Dim InitialY As Integer = 0

        Dim X As Integer = 0
        Dim Width As Integer = sender.width
        Dim Height As Integer = sender.height
        Dim GradBrush As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New System.Drawing.Point(X, InitialY), _
                                                                    New System.Drawing.Point(X, InitialY + Height), _
                                                                    frAvisoRenovacion.BackColor, Color.White)
        e.Graphics.FillRectangle(GradBrush, X, InitialY, Width, Height)
        GradBrush.Dispose()
        InitialY += Height + 8
    End Sub

    ''' <summary>
    ''' Shared by three controls and late-bound through Object, so it works on any sender that
    ''' exposes backcolor and forecolor.
    ''' </summary>
    Private Sub lblInfo_Paint(sender As Object, e As PaintEventArgs) Handles lblAviso.Paint, lblInfoVersiones.Paint, picTPV.Paint
        sender.backcolor = Color.Transparent
        sender.forecolor = Color.Black
    End Sub

    ''' <summary>
    ''' Same top-to-bottom gradient as frAvisoRenovacion, using Panel2's own BackColor.
    ''' </summary>
    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        Dim InitialY As Integer = 0

        Dim X As Integer = 0
        Dim Width As Integer = sender.width
        Dim Height As Integer = sender.height
        Dim GradBrush As System.Drawing.Drawing2D.LinearGradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New System.Drawing.Point(X, InitialY), _
                                                                    New System.Drawing.Point(X, InitialY + Height), _
                                                                     Panel2.BackColor, Color.White)
        e.Graphics.FillRectangle(GradBrush, X, InitialY, Width, Height)
        GradBrush.Dispose()
        InitialY += Height + 8
    End Sub

    Private Sub tmrCerrar_Tick(sender As Object, e As EventArgs) Handles tmrCerrar.Tick
        Me.Height = Me.Height - 1
        Me.Top = Me.Top + 1
        If (Me.Height > 0) = False Then
            tmrCerrar.Enabled = False
            ' Cleared before Close so the Instance property creates a fresh form next time instead
            ' of activating a closed one.
            _Instance = Nothing
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' When the wait interval ends, the effect is the same as pressing the exit button:
    ''' DialogResult.No and the slide-down close.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        cmdSalir_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Records the update for this machine first, then opens the page. For example, with max(id) =
    ''' 41 and type SOLVER, the target is "SOLVER_File/Archivos+actualizado+www_archivos/42.htm".
    ''' </summary>
    Private Sub cmdActualizar_Click(sender As Object, e As EventArgs) Handles cmdActualizar.Click
        Call Actualizar()
        tmrEspera.Enabled = True


        Dim ubicacion As String = ""
        Dim archivo As String = ""
        ObtenerLinkHTML(glb_TipoPrograma, ubicacion, archivo)
        Dim URL As String = glb_TipoPrograma & "_File/Archivos+actualizado+www_archivos/" & obtenerNumero() & ".htm" & archivo & "" & ubicacion
        ' Process.Start hands the string to the shell, which opens it with whatever handler is
        ' associated.
        System.Diagnostics.Process.Start(URL) 'la ventana del IExplorer.

        _Instance = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the next id after the largest in Actualizaciones. On an empty table max(id)+1 is
    ''' Null, so the result is "".
    ''' </summary>
    Private Function obtenerNumero() As String
        Dim numero As String = ""
        Dim sSQL As String = "Select max(id) + 1 From Actualizaciones"
        Dim rd As OleDbDataReader = glb_BD.ConsultaBD(sSQL)
        If rd.Read Then
            numero = IIf(IsDBNull(rd(0)), "", rd(0))
        End If
        rd.Close()
        Return numero
    End Function

    ''' <summary>
    ''' Every call leaves both out values empty, so the URL in cmdActualizar ends right after
    ''' ".htm".
    ''' </summary>
    Private Sub ObtenerLinkHTML(ByVal tipoPrograma As String, ByRef ubicacion As String, ByRef archivo As String)
        ubicacion = ""
        archivo = ""
        Select Case UCase(tipoPrograma)
            Case "SOLVER"
                ubicacion = ""
                archivo = ""
            Case "SOLVER"
                ubicacion = "005"
                archivo = ""
        End Select
    End Sub

    ''' <summary>
    ''' Only the row of Actualizaciones with Proceso = glb_idLocal is compared. The updates are
    ''' keyed by Proceso = glb_idLocal, and a machine without a row gets a new row marked downloaded
    ''' but not installed.
    ''' </summary>
    Private Sub Actualizar()
        ' The reader is closed in each branch before the write, so no reader stays open during
        ' Update_BD_Local or GrabacionBD.
        Dim rs As OleDbDataReader = glb_BD.ConsultaBD("Select Top 1 * from Actualizaciones where Proceso = '" & Replace(glb_idLocal, "'", "''") & "'")
        If rs.Read Then
            ' When the stored Actualizacion equals the reference version, the row is reset to
            ' downloaded but not installed and fecha_instalada is cleared. Otherwise only the
            ' version column is updated.
            Dim bMismaVersion As Boolean = rs("Actualizacion") = glb_PadreVerisonSolverAct
            rs.Close()
            If bMismaVersion Then
                glb_BD.Update_BD_Local("Actualizaciones", "Numero_VersionSolver = '" & Replace(glb_PadreVerisonSolverAct, "'", "''") & "', Descargada = True , Instalada = False, fecha_instalada=Null", "Proceso = '" & Replace(glb_idLocal, "'", "''") & "'")
            Else
                glb_BD.Update_BD_Local("Actualizaciones", "Numero_VersionSolver = '" & Replace(glb_PadreVerisonSolverAct, "'", "''") & "'", "Proceso = '" & Replace(glb_idLocal, "'", "''") & "'")
            End If
        Else
            rs.Close()
            glb_BD.GrabacionBD("Insert into actualizaciones (Numero_VersionSolver, Instalada, Descargada, Proceso) Values ('" & Replace(glb_PadreVerisonSolverAct, "'", "''") & "', No, Si, '" & Replace(glb_idLocal, "'", "''") & "')")
        End If
    End Sub

    Private Sub frmAviso_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs after the form is first displayed. The flag was set in Inicializar, so the notice
        ' closes without animating.
        If m_EsperandoRespuesta Then
            Me.DialogResult = DialogResult.No
            _Instance = Nothing
            Me.Close()
        End If
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Lays frNoActualiza exactly over frAvisoRenovacion by copying its location and size.
        ' frmAviso_Load already colored it YellowGreen.
        frNoActualiza.Location = frAvisoRenovacion.Location
        frNoActualiza.Size = frAvisoRenovacion.Size
        frNoActualiza.Visible = True
    End Sub
End Class
