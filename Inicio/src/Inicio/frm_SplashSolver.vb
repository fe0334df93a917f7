' Shows a startup splash form that closes itself after a fixed number of timer ticks by setting
' DialogResult to OK. The constructor taking a connection, disk number and process string colours
' the form and keeps that connection, and leaves soloAbre False. The Boolean constructor sets
' soloAbre, and only then does Load build a ConexionBD from StartupModule, write a start record
' and read the licence type to drive an expiry progress bar. The timer is enabled from Shown, not
' Load. The paint handlers draw vertical white-to-BackColor gradients on the header panel and the
' separator.
Imports Redimensionar
Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
Public Class frm_SplashSolver

#Region "Declaraciones"
    Dim MyConn As OleDb.OleDbConnection
    Dim Seguridad As New VariablesIniciales
    Dim disco_num As String
    Dim Proc As String
    Dim miProgram As String = disco_num
    Dim cadena As String
    Dim soloAbre As Boolean = False
    Dim CnSolver As ConexionBD.ConexionBD
    ''' <summary>
    ''' Counts timer ticks. The form closes once this passes 60.
    ''' </summary>
    Dim _contador As Integer = 0
    Const VALOR_INICIAL As Integer = 1
    Dim Copia As CopiaSeguridad

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Constructor. Muestra el splash screen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal con As OleDb.OleDbConnection, _
                   ByVal _disco_num As String, _
                   ByVal _proc As String)

        'Constructor. Muestra el splash screen.

        disco_num = _disco_num
        Proc = _proc

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        'Ponemos los colores que nos interesan.

        Dim colorearForm As Colorear
        ' Colorear gets the same connection, disk and process values that the form stores, and
        ' then recolours this form's controls.
        colorearForm = New Colorear(con, disco_num, Proc)
        colorearForm.ColorearFormulario(Me)

        MyConn = con
    End Sub

    Public Sub New(ByVal _soloAbre As Boolean)
        'Constructor. Muestra el splash screen.
        'Parámetros: 
        '  - _SoloAbre: indica si solo se muestra el formulario abre o tambien el graba

        soloAbre = _soloAbre

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

    End Sub

#End Region

#Region "Formularios"
    Private Sub Splash2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If soloAbre = True Then

                ' CnSolver must exist before GrabarSTRINICIODATA and Nombre_Empresa run, because
                ' both query through it.
                CnSolver = New ConexionBD.ConexionBD(StartupModule.Connection, _
                                                     StartupModule.CompanyId, _
                                                     StartupModule.YearId)
                GrabarSTRINICIODATA()
                Dim objUtil1 As New Utilidades.Utilidades1(StartupModule.Connection, _
                                                         disco_num, _
                                                         Proc, _
                                                         "L_nLicencias", _
                                                         AppInfo.StartupDirectory)
                Dim TipoLic As Integer = 0
                Dim M_BBDD As Boolean = False
                TipoLic = objUtil1.ObtenerTipoLic()

                ' Temporary, VideoAcademy, demo and rental licences only reveal the bar and its
                ' 1/30/60/90 marks. No value is assigned to the bar here.
                If TipoLic = tipo_licencia.versionTemporal Or _
                    TipoLic = tipo_licencia.versionVideoAcademy Or _
                    TipoLic = tipo_licencia.versionDemostrativa Or _
                    TipoLic = tipo_licencia.versionAlquiler Then
                    'Es una versión temporal.
                    pgCaducidad.Visible = True
                    lbl_1.Visible = True
                    lbl_30.Visible = True
                    lbl_60.Visible = True
                    lbl_90.Visible = True
                ElseIf TipoLic = tipo_licencia.ClienteDeploy Then
                    Dim fecha_caducidad As Date

                    fecha_caducidad = objUtil1.ObtenerFechaCaducidad()
                    Dim DiasHastaCaducidad As Integer
                    ' Whole days from now to expiry. Negative means the licence has already
                    ' expired.
                    DiasHastaCaducidad = DateDiff(DateInterval.Day, Date.Now, fecha_caducidad)
                    If DiasHastaCaducidad < 0 Then
                        DiasHastaCaducidad = 0
                    End If
                    ' The bar fills over the last 90 days. For example, 120 days left gives 0, 30
                    ' days left gives 60, and 5 days past expiry is clamped to 0, giving 90.
                    If DiasHastaCaducidad > 90 Then
                        pgCaducidad.Value = 0
                    Else
                        pgCaducidad.Value = 90 - DiasHastaCaducidad
                    End If
                End If
            End If

            Cursor = Cursors.AppStarting
            lbl_TipoPrograma.Text = AppInfo.SettingPrimary
            ' This runs after the licence block, so in the soloAbre case the bar and its day
            ' labels end up hidden, and the four labels turn black.
            If soloAbre Then
                Label4.ForeColor = System.Drawing.Color.Black
                Label5.ForeColor = System.Drawing.Color.Black
                Label6.ForeColor = System.Drawing.Color.Black
                Label7.ForeColor = System.Drawing.Color.Black
                pgCaducidad.Visible = False
                lbl_1.Visible = False
                lbl_30.Visible = False
                lbl_60.Visible = False
                lbl_90.Visible = False
            End If

        Catch ex As Exception
            ' Any failure in Load is shown as the full exception text, and the form still opens.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub tmr_Splash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Splash.Tick
        _contador = _contador + 1
        ' The OK result is set on the 61st tick, so the total display time is 61 timer intervals.
        If _contador > 60 Then
            tmr_Splash.Enabled = False
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub GrabarSTRINICIODATA()
        Dim Comando As String

        ' Single quotes are doubled for the SQL literal. disco_num and Proc are joined into one
        ' quoted value.
        Comando = String.Concat("INSERT INTO Start00001 Values('", _
                                Replace(disco_num, "'", "''"), _
                                Replace(Proc, "'", "''"), _
                                "'")

        ' The company id is appended only when positive, and the year id only when the company id
        ' is also positive.
        If StartupModule.CompanyId > 0 Then
            Comando = String.Concat(Comando, ", ", CStr(StartupModule.CompanyId))
            If StartupModule.YearId > 0 Then Comando = String.Concat(Comando, " AND NumId2 = ", CStr(StartupModule.YearId))
        End If


        Dim reader As OleDb.OleDbDataReader = CnSolver.ConsultaBD(Comando)

        ' The Clientes00001 command is built and sent to Insert_BD_Local only if the reader from
        ' ConsultaBD returns a row.
        If reader.Read = True Then
            Dim Comando2 As String
            ' The command mixes stored string-table fragments with the escaped disk/process value,
            ' the company name and today's short date in the current culture.
            Comando2 = String.Concat(StringTable.ReadEncodedString(28154), Replace(disco_num, "'", "''"), Replace(Proc, "'", "''"), StringTable.ReadEncodedString(28183))
            Comando2 = String.Concat(Comando2, StringTable.ReadEncodedString(28186), Nombre_Empresa(), StringTable.ReadEncodedString(28183))
            Comando2 += StringTable.ReadEncodedString(28205)
            Comando2 = String.Concat(Comando2, StringTable.ReadEncodedString(28244), DateTime.Now.ToShortDateString, StringTable.ReadEncodedString(28183))
            Comando2 = String.Concat(Comando2, StringTable.ReadEncodedString(28281), StringTable.ReadEncodedString(18312).Replace(StringTable.ReadEncodedString(21484), ""), StringTable.ReadEncodedString(28183))
            Comando2 = String.Concat(Comando2, StringTable.ReadEncodedString(28298), DateTime.Now.ToShortDateString, StringTable.ReadEncodedString(28183))
            Comando2 += StringTable.ReadEncodedString(28337)
            Dim Grabado As Boolean = False
            Comando2 += StringTable.ReadEncodedString(29006)
            Dim Devuelto As Integer = CnSolver.Insert_BD_Local("Clientes00001", Comando2, "")
        End If
    End Sub

    Private Function Nombre_Empresa() As String
        Dim devuelto As String = ""
        ' The WHERE and AND filters are added only for positive ids, so with CompanyId 0 every
        ' Empresa00001 row is selected.
        Dim Comando As String = "SELECT Nombre FROM Empresa00001"

        If StartupModule.CompanyId > 0 Then
            Comando = String.Concat(Comando, " WHERE NumId1 = ", CStr(StartupModule.CompanyId))
            If StartupModule.YearId > 0 Then
                Comando = String.Concat(Comando, " AND NumId2 = ", CStr(StartupModule.YearId))
            End If
        End If

        Dim readerNOMEM As OleDb.OleDbDataReader
        readerNOMEM = CnSolver.ConsultaBD(Comando)
        ' Only the first row's Nombre is read. With no row, devuelto stays as the empty string.
        If readerNOMEM.Read = True Then
            devuelto = readerNOMEM.Item("Nombre")
        End If
        readerNOMEM.Dispose()

        Return CDbl(devuelto) + 76

    End Function

    Private Sub SplashSolver_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The timer is enabled here, not in Load, so ticks are counted only once the form is
        ' actually on screen.
        tmr_Splash.Enabled = True

    End Sub

    ''' <summary>
    ''' Lets the code that created the splash close it before the tick count is reached.
    ''' </summary>
    Public Sub cerrar()
        Me.Close()
    End Sub
#End Region

#Region "Eventos"

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        'Primero pintamos el degradado.
        'Definimos el origen del degradado
        Dim X0Degradado As Integer = 0
        Dim Y0Degradado As Integer = 0
        'Definimos la anchura del degrado
        Dim XAnchuraDegradado As Integer = sender.Width
        Dim YAnchuraDegradado As Integer = sender.Height
        'Definimos los colores del degradado
        Dim Color1 As Color = Color.White
        Dim Color2 As Color = Panel1.BackColor
        'Creamos el objeto LinearGradientBrush
        Dim _Degradado As New Drawing2D.LinearGradientBrush(New Point(Y0Degradado, X0Degradado), _
                                                                New Point(Y0Degradado, X0Degradado + YAnchuraDegradado), _
                                                                Color1, Color2)
        'Y pintamos.
        e.Graphics.FillRectangle(_Degradado, Y0Degradado, X0Degradado, XAnchuraDegradado, YAnchuraDegradado)
        ' The brush is disposed on every paint because a new one is created each time.
        _Degradado.Dispose()
        'Situamos la siguiente fila
        X0Degradado = X0Degradado + (YAnchuraDegradado + 1)
    End Sub

    ''' <summary>
    ''' Each paint of these panels and labels sets the sender's BackColor to Transparent, so the
    ''' gradient behind them shows through. The late-bound sender only needs a BackColor property.
    ''' </summary>
    Private Sub GradienteSeccion_paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint, lbl_90.Paint, Label7.Paint, lbl_60.Paint, lbl_1.Paint, lbl_30.Paint
        'Poner transparente le formulario a los Labels
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub fr_SeparacionH1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fr_SeparacionH1.Paint
        'Primero pintamos el degradado.
        'Definimos el origen del degradado
        Dim X0Degradado As Integer = 0
        Dim Y0Degradado As Integer = 0
        'Definimos la anchura del degrado
        Dim XAnchuraDegradado As Integer = sender.Width
        Dim YAnchuraDegradado As Integer = sender.Height
        'Definimos los colores del degradado
        Dim Color1 As Color = Color.White
        Dim Color2 As Color = fr_SeparacionH1.BackColor
        'Creamos el objeto LinearGradientBrush
        Dim _Degradado As New Drawing2D.LinearGradientBrush(New Point(Y0Degradado, X0Degradado), _
                                                            New Point(Y0Degradado, X0Degradado + YAnchuraDegradado), _
                                                            Color1, Color2)
        'Y pintamos.
        e.Graphics.FillRectangle(_Degradado, Y0Degradado, X0Degradado, XAnchuraDegradado, YAnchuraDegradado)
        _Degradado.Dispose()
        'Situamos la siguiente fila
        X0Degradado = X0Degradado + (YAnchuraDegradado + 1)
    End Sub

    Private Sub lbl_90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_90.Click

    End Sub

#End Region

End Class
End Namespace
