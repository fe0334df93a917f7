' Shows a limit warning form that takes its colours from ColorearNet, resizes itself to the
' primary screen, translates its text when the language is not Spanish, and briefly cycles four
' frame colours on a timer. The constructor stores the connection and the other arguments in
' shared Principal fields, which the other methods then read. Instance keeps one cached form. The
' report button opens a support page picked from the program type and then closes the form.
Imports System.Data.OleDb
Public Class frmAvisoLimite
    Private colorsNet As ColorearNet
    Private proce As Double
    Private dis As Double

    Private varIdiomas As String
    Private idiomas As IdiomasNet

    Private idiomaTraducido As String

    Private Shared m_vb6FormDefInstance As frmAvisoLimite

    Public Sub New(ByVal conexion As OleDbConnection, disco As String, proc As String, ByVal _tam As RedimensionarNet, ByVal _idioma As String)
        InitializeComponent()
        ' These Principal fields are set first because ColorearNet, obtenerNombreBD and traduccion
        ' all read Principal.con.
        Principal.disco_num = disco
        Principal.procesador = proc
        Me.varIdiomas = _idioma
        Principal.tam = _tam
        Principal.con = conexion


        colorsNet = New ColorearNet(Principal.con, disco, proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString())
        colorsNet.ColorearFormulario(Me)

        ' Must come after colorsNet is created, since colorear copies its four colours into the
        ' array that the timer rotates.
        colorear()


        _tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, False)

        Principal.tipo_programa = obtenerNombreBD()

        traduccion(_idioma)
    End Sub
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As RedimensionarNet, idiomaTrad As String) As frmAvisoLimite
        Get
            ' The first call builds the form with the given arguments. Later calls ignore their
            ' arguments and only bring the existing form to the front.
            If (m_vb6FormDefInstance Is Nothing) Then
                m_vb6FormDefInstance = New frmAvisoLimite(conexion, disco, proc, tamaño, idiomaTrad)

            Else
                m_vb6FormDefInstance.Activate()
            End If
            Return m_vb6FormDefInstance
        End Get
    End Property

    Private Sub colorear()
        Dim ColorPadre As Color
        Dim ColorHijo As Color
        Dim ColorNieto As Color
        Dim ColorBisNieto As Color

        ColorPadre = colorsNet.ObtenerColorPadre
        ColorHijo = colorsNet.ObtenerColorhijo
        ColorNieto = colorsNet.ObtenerColorNieto
        ColorBisNieto = colorsNet.ObtenerColorBisNieto

        coloresIntercambiados(0) = ColorPadre
        coloresIntercambiados(1) = ColorHijo
        coloresIntercambiados(2) = ColorNieto
        coloresIntercambiados(3) = ColorBisNieto
    End Sub

    Function obtenerNombreBD() As String
        Dim resultado As String = ""
        ' Takes the data source file name up to its first dot, so C:\Datos\Mostrador.mdb gives
        ' Mostrador and is returned as MOSTRADOR. When the connection string contains facturacion
        ' or test in any case, the Database name is used instead.
        resultado = Split(IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        If (LCase(Principal.con.ConnectionString).Contains("facturacion")) Or (LCase(Principal.con.ConnectionString).Contains("test")) Then
            resultado = Principal.con.Database
        End If
        Return UCase(resultado)
    End Function

    Private Sub traduccion(ByVal varIdiomas As String)
        Dim comun As ConexionNet
        comun = New ConexionNet(Principal.con)
        If varIdiomas <> "Español" Then
            idiomas = New IdiomasNet

            idiomas.TraducirFormulario(Principal.con, Me)
        End If
    End Sub


    Private Sub btnReportarFallo_Click(sender As Object, e As EventArgs)
        Dim direccionPag As String = "http://www.soporte-facturas.example/FacturacionElectronicaAvisoFallos.php"
        ' obtenerNombreBD upper-cases the program type, so these checks match it. T7 is tested
        ' first and wins if both appear; otherwise the general page is kept.
        If Principal.tipo_programa.Contains("T7") Then
            direccionPag = "http://www.soporte-facturas.example/FacturacionElectronicaPVGestionT7.php"

        ElseIf Principal.tipo_programa.Contains("MOSTRADOR") Then
            direccionPag = "http://www.soporte-facturas.example/FacturacionElectronicaPVGestionMostrador.php"

        End If

        System.Diagnostics.Process.Start(direccionPag)

        Me.Close()

    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Dim i As Integer = 0
    Dim coloresIntercambiados(4) As Color
    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        ' Each tick shifts the colours one frame left, so Padre, Hijo, Nieto, BisNieto becomes
        ' Hijo, Nieto, BisNieto, Padre. Sixteen ticks make four full turns, so the frames end in
        ' their starting colours. i is never reset, so the effect runs only once per form.
        If i < 16 Then

            Dim Color1 As Color

            Color1 = coloresIntercambiados(0)
            coloresIntercambiados(0) = coloresIntercambiados(1)
            coloresIntercambiados(1) = coloresIntercambiados(2)
            coloresIntercambiados(2) = coloresIntercambiados(3)
            coloresIntercambiados(3) = Color1

            frPadre.BackColor = coloresIntercambiados(0)
            frhijo.BackColor = coloresIntercambiados(1)
            frNieto.BackColor = coloresIntercambiados(2)
            frbisnieto.BackColor = coloresIntercambiados(3)

            i += 1
        Else
            tmrResalto.Enabled = False
        End If

    End Sub


    Private Sub avisoLimite_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)


    End Sub
End Class
