' A Windows Forms window shows this machine's licence type, install date and expiry date, and
' offers buttons that open the conditions-of-use form, the registration dialog, a local file named
' after a label, and external links read through ObtenerValorCampoString. Callers reach it through
' the shared Instance property, which keeps one live form until FormClosing clears it. Either
' constructor stores a connection and three strings, resizes the form to the screen and colours
' it. Load then takes the bar colour from the kept Colorear object, fills the labels through
' PantallaInicial and lays out the panels.
Imports System.IO
Imports ConexionBD.ConexionBD
Imports CondicionesUso
Imports Redimensionar.Colorear
Imports Inicio
Public Class frmPrincipalSolver
    ''' <summary>
    ''' Connection handed on to Colorear, Utilidades1, the registration dialog and the conditions
    ''' form; the parameterless constructor opens its own instead.
    ''' </summary>
    Private conBD As OleDb.OleDbConnection
    ''' <summary>
    ''' Read once at construction; Load compares it with a fresh lookup of the same key to decide
    ''' whether cmdYoutube is shown.
    ''' </summary>
    Private latipo As String = ObtenerValorCampoString(4567)
    Private BaseDiscoDatos, BasedeDatos, SQLInstalacion As String
    ''' <summary>
    ''' Starts from ExisteValorConfig(4684); clicking cmd_Salir replaces it with
    ''' ExisteValorConfig(4216) just before closing, so a caller reading it after the form closes
    ''' sees that later value.
    ''' </summary>
    Public Property HaRegistrado As Boolean = ExisteValorConfig(4684)
    Private ColorearForm As Redimensionar.Colorear
    Private Shared m_vb6FormDefInstance As frmPrincipalSolver

    ''' <summary>
    ''' Builds the form on the first call and only activates it on later ones, so arguments passed
    ''' while a form exists are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_con As OleDb.OleDbConnection, disco As String, proc As String, procAzure As String) As frmPrincipalSolver
        Get
            If m_vb6FormDefInstance Is Nothing Then
                m_vb6FormDefInstance = New frmPrincipalSolver(_con, disco, proc, procAzure)
            Else
                m_vb6FormDefInstance.Activate()
            End If
            Return m_vb6FormDefInstance
        End Get
    End Property

    Sub New(_con As OleDb.OleDbConnection, disco As String, proc As String, procAzure As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        conBD = _con
        BaseDiscoDatos = disco
        BasedeDatos = proc
        SQLInstalacion = procAzure

        ' Scales the form to the primary screen's working area before colouring, so colouring acts
        ' on the resized controls.
        Dim Redimensionar As New Redimensionar.Redimensionar
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Kept in a field because Load later asks it for the bar colour.
        ColorearForm = New Redimensionar.Colorear(conBD, BaseDiscoDatos, BasedeDatos)
        ColorearForm.ColorearFormulario(Me)
    End Sub

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim sConexion As ConexionBD.ConexionBD
        ' The three strings come from lookups here rather than from the caller.
        sConexion = ConexionBD.ConexionBD.AbrirConexion()
        conBD = sConexion.conexion
        BaseDiscoDatos = ObtenerValorCampoString(3429)
        BasedeDatos = ObtenerValorCampoString(3450)
        SQLInstalacion = ObtenerValorCampoString(3471)

        Dim Redimensionar As New Redimensionar.Redimensionar
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ColorearForm = New Redimensionar.Colorear(conBD, BaseDiscoDatos, BasedeDatos)
        ColorearForm.ColorearFormulario(Me)
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the shared reference makes the next Instance call build a new form instead of
        ' activating a closed one.
        m_vb6FormDefInstance = Nothing
    End Sub

    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        HaRegistrado = ExisteValorConfig(4216)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when tipo is TipoActualizar.contadores, the "nivel_registro_solver"
    ''' counter equals 1 and the first Parametros row has Factura above 0; otherwise it returns
    ''' False without running the query.
    ''' </summary>
    Private Function nivelRegsitro(ByVal actualizar As Utilidades.Utilidades1, ByVal tipo As Integer) As Boolean
        Dim Resultado As Boolean = False
        ' And does not short-circuit, so numeroActual runs even when tipo does not match.
        If tipo = TipoActualizar.contadores And actualizar.numeroActual("nivel_registro_solver") = 1 Then
            Dim Sel As String = "SELECT getAz_regFac   AS Factura,getAz_regInve as Inventario,getAz_regTFTPV   AS TotalesFacturasTPV FROM Parametros"
            Dim Comando As New OleDb.OleDbCommand(Sel, conBD)
            Dim Datos As OleDb.OleDbDataReader
            Datos = Comando.ExecuteReader()
            If Datos.Read Then
                ' A NULL Factura counts as 0, so it gives False; a value of 3 gives True.
                Dim nivelActual As Integer = IIf(IsDBNull(Datos("Factura")), 0, Datos("Factura"))
                If nivelActual > 0 Then
                    Resultado = True
                End If
            End If
            Datos.Close()
        End If
        Return Resultado
    End Function
    ''' <summary>
    ''' Maps a licence code to its label text; codes 5 to 7 and any unknown code fall to the same
    ''' lookup as 4, e.g. 6 yields the text for key 377.
    ''' </summary>
    Private Function TipoRegistro(codigo As Integer) As String
        Select Case codigo
            Case 0
                Return ObtenerValorCampoString(4596)
            Case 1
                Return ObtenerValorCampoString(4609)
            Case 2
                Return ObtenerValorCampoString(4620)
            Case 3
                Return ObtenerValorCampoString(356)
            Case 4
                Return ObtenerValorCampoString(377)
            Case 8
                Return ObtenerValorCampoString(309)
            Case Else
                Return ObtenerValorCampoString(377)
        End Select
    End Function

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = ColorearForm.ObtenerColor_Barras()
        ' Must run after the constructor has set conBD and the strings, because PantallaInicial
        ' passes them to Utilidades1.
        PantallaInicial()
        Panel5.Height = 1
        Panel6.Width = 4
        Panel7.Width = 4
        Panel8.Width = 4
        Panel9.Width = 4
        Panel5.BackColor = Color.WhiteSmoke
        Panel6.BackColor = Color.WhiteSmoke
        Panel7.BackColor = Color.WhiteSmoke
        Panel8.BackColor = Color.WhiteSmoke
        Panel9.BackColor = Color.WhiteSmoke
        Panel4.BackColor = Color.White
        frTPV.BackColor = Color.White
        ' Stacks the panels with fixed gaps: with Panel1 at 50 and Panel3 at 100 high, Panel3.Top
        ' is 59 and Panel2.Top is 164.
        Panel3.Top = Panel1.Height + 9
        Panel2.Top = Panel3.Height + Panel1.Height + 14
        If latipo = ObtenerValorCampoString(4567) Then
            cmdYoutube.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the type of this machine's licence and its install and expiry dates.
    ''' </summary>
    Private Sub PantallaInicial()
        ' A new Utilidades1 is built on each call from the stored connection, the strings, latipo
        ' and the startup folder.
        Dim Ut As New Utilidades.Utilidades1(conBD, BaseDiscoDatos, BasedeDatos, latipo, Application.StartupPath)
        lblTipoReg.Text = TipoRegistro(Ut.ObtenerTipoLic())
        lblFechaInst.Text = Ut.obtenerF_Instalacion().ToShortDateString()
        lblFechaCad.Text = Ut.ObtenerFechaCaducidad().ToShortDateString()
    End Sub

    Private Sub cmdCondiciones_Click(sender As System.Object, e As System.EventArgs) Handles cmdCondiciones.Click
        Dim c = New CondicionesUso.frmPrincipalSolver(conBD)
        c.Show()
    End Sub

    Private Sub cmdregistro_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegistro.Click
        Dim r As New frm_RegistroAZ(conBD, BaseDiscoDatos, BasedeDatos, SQLInstalacion, True)
        r.ShowDialog()
    End Sub

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click
        ' The file path is the startup folder, a looked-up piece, Label1's text in lower case with
        ' one looked-up piece removed, and a looked-up ending; an existing file is opened with its
        ' associated program, otherwise a critical message names the file and folder.
        If File.Exists(Application.StartupPath & ObtenerValorCampoString(661) & LCase(Replace(Label1.Text, ObtenerValorCampoString(678), "")) & ObtenerValorCampoString(681)) Then
            System.Diagnostics.Process.Start(Application.StartupPath & ObtenerValorCampoString(661) & LCase(Replace(Label1.Text, ObtenerValorCampoString(678), "")) & ObtenerValorCampoString(681))
        Else
            MsgBox(ObtenerValorCampoString(692) & LCase(Replace(Label1.Text, ObtenerValorCampoString(678), "")) & ObtenerValorCampoString(727) & Application.StartupPath & ObtenerValorCampoString(768), MsgBoxStyle.Critical, ObtenerValorCampoString(783))
        End If
    End Sub
    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint

    End Sub

    ''' <summary>
    ''' One handler serves several labels; sender is typed Object, so BackColor is set through late
    ''' binding on every repaint.
    ''' </summary>
    Private Sub EtiquetasTransparentes_Paint(sender As Object, e As PaintEventArgs) Handles lblInfoMto.Paint, lblFechaCad.Paint, lblFechaInst.Paint, lblInfoFecha2.Paint, lblInfoFecha1.Paint, lblTipoReg.Paint, Label22.Paint
        sender.BackColor = Color.Transparent
    End Sub
    
    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        ' Process.Start hands the looked-up string to the shell, which opens it with its default
        ' handler; the other link handlers below work the same way with their own keys.
        System.Diagnostics.Process.Start(ObtenerValorCampoString(4660))
    End Sub

    Private Sub picFacebook_Click(sender As Object, e As EventArgs) Handles picFacebook.Click
        System.Diagnostics.Process.Start(ObtenerValorCampoString(4747))
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start(ObtenerValorCampoString(5016))
    End Sub

    Private Sub picGoogleMas_Click(sender As Object, e As EventArgs) Handles picGoogleMas.Click
        System.Diagnostics.Process.Start(ObtenerValorCampoString(4915))
    End Sub

    Private Sub picLinkedin_Click(sender As Object, e As EventArgs) Handles picLinkedin.Click
        System.Diagnostics.Process.Start(ObtenerValorCampoString(4826))
    End Sub

    Private Sub PictureBox2_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox2.DoubleClick

    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

    End Sub

End Class
