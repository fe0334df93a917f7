' Notice form that is styled, resized and, for non-Spanish languages, translated while it is being
' constructed. As a side effect it stores a lowercase database name in Principal.tipo_programa,
' and the exit button closes it.
Imports System.Data.OleDb
Public Class frmAvisoPrueba




#Region "Declaraciones"

    Dim conn As OleDbConnection
    Dim clasecolor As ColorearNet
    Dim idioma As String = EnumIdiomas.Español
    Dim clasetraducir As IdiomasNet
    Dim clase_tamaño As RedimensionarNet


#End Region

    ''' <summary>
    ''' Order matters here: the color and size helpers must exist before lanzarPrincipal uses them,
    ''' and the title is copied from lblTitulo after Traducir so it shows the translated text.
    ''' </summary>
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


        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""

        ' Takes the file name of the data source up to its first underscore, e.g.
        ' "C:\datos\tienda_2.mdb" gives "tienda", returned as "TIENDA".
        nombre = Split(System.IO.Path.GetFileName(conn.DataSource), "_")(0)

        ' When the connection string holds either of these markers, the catalog name from
        ' conn.Database replaces the file-derived name.
        If LCase(conn.ConnectionString).Contains("grupoapartamentos") Or LCase(conn.ConnectionString).Contains("jalratec_cris_pv") Then
            nombre = conn.Database
        End If

        Return UCase(nombre)
    End Function
#End Region

    Private Sub frmAvisoPrueba_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Replaces any back color from construction with the bars color from the color helper.
        BackColor = clasecolor.ObtenerColor_Barras
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub
End Class
