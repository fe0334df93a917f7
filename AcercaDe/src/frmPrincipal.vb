' An about window for the application. The constructors take or open an OleDb connection and
' derive the database name from it, then resize and colour the form. The load handler reads
' licence data through Utilidades1 and switches logos and texts when the database name contains
' "GRATI". A shared default instance lets callers reuse one open window until it closes.
Imports System.Data.OleDb
Imports Inicio
Imports Utilidades
Imports System.IO
Imports Redimensionar

Public Class frmPrincipal

    ''' <summary>
    ''' Left False unless the exit button runs, which sets it from that button's Tag.
    ''' </summary>
    Public Property HaRegistrado As Boolean = False

    Private cn As OleDbConnection

    Private Procesador As String
    Private _Disco As String
    Private NombreBD As String
    Private ColorearForm As Colorear
    ''' <summary>
    ''' Holds the single window handed out by Instance; cleared on close so the next call builds a
    ''' fresh form.
    ''' </summary>
    Private Shared defaultInstance As frmPrincipal
    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        defaultInstance = Nothing
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        ' Only a Tag equal to "SI" gives True; any other Tag, including none, gives False.
        HaRegistrado = IIf(cmd_Salir.Tag = "SI", True, False)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Maps the numeric licence type to a label. Codes 0 and 8 share one label, 2 and 3 share
    ''' another, and 4 shares its label with every unlisted code. Only code 1 consults Utilidades1,
    ''' turning "Import" into "Lic Completa" when licCompleta is True.
    ''' </summary>
    Private Function TipoInstalación(ByVal TipoVersión As Integer) As String
        Dim TipoInstalacion As String
        Select Case TipoVersión
            Case 0 'Instalación
                TipoInstalacion = "Instalación"
            Case 1
                TipoInstalacion = "Import"
                Dim Ut As New Utilidades1(cn, _Disco, Procesador, "", Application.StartupPath)
                If Ut.licCompleta = True Then TipoInstalacion = "Lic Completa"
            Case 2
                TipoInstalacion = "Antigua REDUCIDA"
            Case 3
                TipoInstalacion = "Antigua REDUCIDA"
            Case 4
                TipoInstalacion = "Lic BRIVOLIO"
            Case 8
                TipoInstalacion = "Instalación"
            Case Else
                TipoInstalacion = "Lic BRIVOLIO"
        End Select
        Return TipoInstalacion
    End Function

    Private Sub AcercaDe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Needs ColorearForm, which both constructors create before the form can load.
        Me.BackColor = ColorearForm.ObtenerColor_Barras
        PantallaInicial()

        'Redimensionar los Paneles hacia la Derecha
        Panel5.Height = 120
        Panel6.Width = 220
        Panel7.Width = 240
        Panel8.Width = 250
        Panel9.Width = 260

        ' Panel 1 
        Panel5.BackColor = Color.WhiteSmoke
        'Panel 2 
        Panel6.BackColor = Color.WhiteSmoke

        ' Panel 3
        Panel7.BackColor = Color.WhiteSmoke
        'Panel 4 
        Panel8.BackColor = Color.WhiteSmoke
        ' Panel 5 
        Panel9.BackColor = Color.WhiteSmoke

        'Cuadro TPV - Panel 8 
        frTPV.BackColor = Color.White

        ' NombreBD is upper-cased by obtenerNombreBD, so this match ignores the case of the source
        ' name.
        If NombreBD.Contains("GRATI") Then
            frLogoGrati.Location = frLogoTPV.Location
            frLogoTPV.Visible = False
            frLogoGrati.Visible = True
            Label42.Text = "Gratificado v1.0"
            lblVersion.Text = lblVersion.Text.Replace("CM5-ZP", "CM1")
            Label3.Text = "GRATI FORMACION RESTAURACION"
            Label2.Text = "Bar, Restaurante, Hotel"
        End If

        'Redimensionar los Paneles hacia abajo
        Panel3.Top = Panel1.Height + 5
        ' Stacks Panel3 and Panel2 under Panel1 with 5-pixel gaps. With Panel1.Height 100 and
        ' Panel3.Height 50, Panel3.Top is 105 and Panel2.Top is 160.
        Panel2.Top = Panel3.Height + Panel1.Height + 10

        If NombreBD = "GRATICAFRES" Then cmd_Ayuda.Visible = True : cmd_Ayuda.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the type of this machine's licence and its install and expiry dates.
    ''' </summary>
    Private Sub PantallaInicial()
        Dim Ut As New Utilidades1(cn, _Disco, Procesador, "", Application.StartupPath)
        lblTipoReg.Text = TipoInstalación(Ut.ObtenerTipoLic())
        ' Both dates are formatted with the current culture's short date pattern.
        lblFechaInst.Text = Ut.obtenerF_Instalacion().ToShortDateString()
        lblFechaCad.Text = Ut.ObtenerFechaCaducidad().ToShortDateString()
    End Sub

    Private Sub cmdCondiciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCondiciones.Click
        ' Opens a non-modal window that shares this form's connection.
        Dim frm As New CondicionesUso.frmPrincipalTPV(cn)
        frm.Show()
    End Sub

    Private Sub cmdRegistro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegistro.Click
        ' Modal registration dialog, given the procedure name received by the constructor.
        Dim frn As New frm_RegistroAZ(cn, _Disco, Procesador, cProcedimientoAzure, True)
        Dim boo As DialogResult = frn.ShowDialog()
    End Sub

    Private Sub cmd_Ayuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click

        ' Builds the help file name by removing up to two occurrences of "CM " from Label1 and
        ' lower-casing it. For example, "CM TPV" becomes ayuda\tpv.chm under the startup folder.
        ' Process.Start then opens that file with its associated viewer.
        If File.Exists(Application.StartupPath & "\ayuda\" & LCase(Replace(Label1.Text, "CM ", "", 1, 2)) & ".chm") = True Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\ayuda\" & LCase(Replace(Label1.Text, "CM ", "", 1, 2)) & ".chm")
        Else
            MsgBox("No se ha encontrado el archivo de Ayuda [" & LCase(Replace(Label1.Text, "CM ", "", 1, 2)) & ".chm]en el directorio:" & Chr(13) & Chr(13) & Application.StartupPath & Chr(13) & Chr(13) & "Se debe copiar en dicho directorio", MsgBoxStyle.Exclamation, "Ayuda")
        End If

    End Sub

    Private Sub Panel3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub PictureBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick

    End Sub

    ''' <summary>
    ''' Builds the form only when none is live. Otherwise it activates the existing one and ignores
    ''' the new arguments. It never shows the form, so the caller must.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _con As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal procAzure As String) As frmPrincipal
        Get
            If defaultInstance Is Nothing Then
                defaultInstance = New frmPrincipal(_con, disco, proc, procAzure)
            Else
                defaultInstance.Activate()
            End If
            Return defaultInstance
        End Get

    End Property

    Public Function obtenerNombreBD() As String
        Dim NomBD As String = ""

        ' Takes the data source's file name up to its first dot, so "C:\datos\TIENDA.mdb" gives
        ' "TIENDA".
        NomBD = Split(IO.Path.GetFileName(cn.DataSource), ".")(0)

        ' For connection strings containing "corp_club" or "gestiopro" in any case, the
        ' connection's Database name is used instead.
        If LCase(cn.ConnectionString).Contains("corp_club") Or LCase(cn.ConnectionString).Contains("gestiopro") Then
            NomBD = cn.Database
        End If

        Return UCase(NomBD)
    End Function

    Private cProcedimientoAzure As String = ""
    Public Sub New(ByVal _con As OleDbConnection, ByVal disco As String, ByVal proc As String, procAzure As String)
        cn = _con
        _Disco = disco
        Procesador = proc
        cProcedimientoAzure = procAzure
        InitializeComponent()
        ' Must follow the assignment of cn, because the name is read from it.
        NombreBD = obtenerNombreBD()

        ' Runs after InitializeComponent so the controls exist when they are rescaled from the
        ' form's size to the primary screen's working area.
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ColorearForm = New Colorear(cn, disco, proc)
        ColorearForm.ColorearFormulario(Me)
    End Sub

    Public Sub New()
        ' Opens its own connection, unlike the other constructor, which receives one.
        Dim con As ConexionBD.ConexionBD = ConexionBD.ConexionBD.AbrirConexion()
        cn = con.conexion

        _Disco = [Enum].CpuDriver(CU2)
        Procesador = [Enum].CpuProcesador(CU3)
        cProcedimientoAzure = [Enum].CpuDriver_Procedimiento_Azure(CU)
        InitializeComponent()
        NombreBD = obtenerNombreBD()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ColorearForm = New Colorear(cn, _Disco, Procesador)
        ColorearForm.ColorearFormulario(Me)
    End Sub

End Class
