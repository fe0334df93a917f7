' Shows a notice dialog with two exits: one button opens a purchase web page chosen by the program
' type and closes, the other just closes. The constructor fixes the order of setup: colors are
' applied through ColorearNet, then copied into an array, the form is scaled, the program type is
' derived from the database name, and the text is translated last. A timer then cycles the four
' nested frame colors for a fixed number of ticks. The shared Instance property keeps a single
' form per process.
Imports System.Data.OleDb
Imports System.IO

Public Class frmAvisoLimiteVF
    Private cC As ColorearNet
    Dim _tamaño As Double
    Dim _altura As Double
    Private _idioma As String
    Dim frt As IdiomasNet
    'para chequear si la tabla utilizada existe en la BBDD o no

    Dim TablaExiste As String

    Private Shared _instancia As frmAvisoLimiteVF
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                   ByVal tamaño As RedimensionarNet,
                                   ByVal idiomaTrad As String) As frmAvisoLimiteVF
        Get
            ' When a form already exists, the arguments are ignored and the existing form is
            ' brought to the front.
            If _instancia Is Nothing Then
                _instancia = New frmAvisoLimiteVF(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instancia.Activate()
            End If

            Return _instancia
        End Get
    End Property

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                   ByVal _tam As RedimensionarNet,
                                   ByVal _idioma As String)
        InitializeComponent()


        disco_num = disco
        procesador = proc

        Me._idioma = _idioma
        tam = _tam
        con = conexion

        'ColorearNet
        Me.cC = New ColorearNet(con, disco, proc, Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType.ToString)
        Me.cC.ColorearFormulario(Me)

        ' Must run after cC is created, because it reads the palette from it.
        obtenerColores()
        _tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, False)
        ' Stored so the purchase button can choose its page from it.
        tipo_programa = obtenerNombreBD()
        TraducirForm(_idioma)
    End Sub




    Dim cont As Integer = 0
    ''' <summary>
    ''' Declares five slots (0 to 4); only the first four are filled and rotated.
    ''' </summary>
    Dim colores(4) As Color



    Private Sub obtenerColores()
        colores(0) = cC.ObtenerColorPadre()
        colores(1) = cC.ObtenercolorHijo()
        colores(2) = cC.ObtenercolorNieto()
        colores(3) = cC.ObtenercolorBisNieto()
    End Sub

    'NOMBRE BD
    Public Function obtenerNombreBD() As String
        Dim nombres() As String
        Dim tipo As String = ""
        ' Keeps the text before the first dot of the file name, e.g. a data source
        ' "C:\datos\Empresa.mdb" yields "Empresa", returned as "EMPRESA".
        nombres = Split(Path.GetFileName(Principal.con.DataSource), ".")
        tipo = nombres(0)

        If LCase(con.ConnectionString).Contains("prosegur") Or LCase(con.ConnectionString).Contains("PVPROSEGUR") Then
            tipo = con.Database
        End If

        Return UCase(tipo)
    End Function

    'IDIOMAS
    Private Sub TraducirForm(ByVal _idioma As String)
        Dim ctd As New ConexionNet(con)

        ' Castellano is the form's own language, so no translation is done for it.
        If _idioma <> "Castellano" Then
            Me.frt = New IdiomasNet
            Me.frt.TraducirFormulario(con, Me)
        End If
    End Sub


    Private Sub btnComprarLicencia_Click(sender As Object, e As EventArgs)
        Dim url As String = "https://www.licencias.example/comprar"
        ' The first matching token wins; any other type keeps the general page.
        If tipo_programa.Contains("TIPO_PROGRAMA_A") Then
            url = "https://www.licencias.example/comprar-a"
        ElseIf tipo_programa.Contains("TIPO_PROGRAMA_B") Then
            url = "https://www.licencias.example/comprar-b"
        End If
        Process.Start(url)
        Close()
    End Sub


    Private Sub btnContinuarGuardado_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub


    Private Sub tmrResalto_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrResalto.Tick
        'tengo un array de colores

        If cont < 16 Then


            Dim IniColor As Color = Me.colores(0)
            Me.colores(0) = colores(1)
            Me.colores(1) = colores(2)
            Me.colores(2) = colores(3)
            Me.colores(3) = IniColor

            frPadre.BackColor = Me.colores(0)
            frhijo.BackColor = Me.colores(1)
            frNieto.BackColor = Me.colores(2)
            frbisnieto.BackColor = Me.colores(3)


            cont += 1
        Else
            tmrResalto.Enabled = False
        End If
    End Sub

    Private Sub InstalarNet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs)

    End Sub
End Class
