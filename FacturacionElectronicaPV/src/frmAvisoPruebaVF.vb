' Variant of the notice form with the same construction sequence: styling and resizing run inside
' lanzarPrincipal, translation runs afterwards, and the window title is copied from the translated
' label. It also stores the database name in Principal.tipo_programa and adds a button that opens
' frmAyudaVF.
Imports System.Data.OleDb
Public Class frmAvisoPruebaVF

#Region "Declaraciones"

    Dim conn As OleDbConnection
    Dim clasecolor As ColorearNet
    Dim idioma As String = EnumIdiomas.Español
    Dim clasetraducir As IdiomasNet
    Dim clase_tamaño As RedimensionarNet

#End Region
    Sub New(ByVal _con As OleDbConnection, disco_num As String, procesador As String, _idioma As String, ByVal posicion As Point, ByVal tamaño As System.Drawing.Size)

        conn = _con
        idioma = _idioma

        clasecolor = New ColorearNet(conn, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        clase_tamaño = New RedimensionarNet(conn, disco_num, procesador)
        lanzarPrincipal(tamaño, posicion)
        Traducir()
        Me.Text = lblTitulo.Text
    End Sub


#Region "CargaInicial"
    Private Sub Traducir()
        'Cargar el idioma de la BD y aplicarlo al form
        If idioma <> EnumIdiomas.Español Then
            Me.clasetraducir = New IdiomasNet
            clasetraducir.TraducirFormulario(conn, Me)

        End If


    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As System.Drawing.Size, ByVal posicion As Point)

        InitializeComponent()

        'Damos el estilo que hayamos creado al formulario
        clasecolor.ColorearFormulario(Me)


        'Ahora cambiamos el tamaño respecto al que tenía en diseño(96dpis de pantalla)

        clase_tamaño.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)


        ' obtenerNombreBD returns uppercase, so the shared value ends up lowercase, e.g. "TIENDA"
        ' becomes "tienda".
        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""

        nombre = Split(System.IO.Path.GetFileName(conn.DataSource), "_")(0)

        If LCase(conn.ConnectionString).Contains("grupoapartamentos") Or LCase(conn.ConnectionString).Contains("jalratec_cris_pv") Then
            nombre = conn.Database
        End If

        Return UCase(nombre)
    End Function


#End Region

    Private Sub frmAvisoPruebaVF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackColor = clasecolor.ObtenerColor_Barras
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Help opens modally with the shared Principal.bd, and the form is disposed as soon as the
        ' dialog returns.
        Dim _frmAyuda = New frmAyudaVF(Principal.bd)
        _frmAyuda.ShowDialog()
        _frmAyuda.Dispose()
    End Sub

End Class
