' Shows a declaration window whose texts are filled from the database and the program name. The
' constructor stores the connection in the shared Principal state, derives the program name from
' it, then builds, colours and resizes the form. On load, the version is read for this terminal
' and used both to build the information system identifier and to look up licence data. The
' placeholders in the labels are then replaced, and one of two declaration texts and images is
' chosen depending on whether the program name contains the VeriFactu marker.
Imports BotonAyuda
Public Class frmDeclaracionVF

#Region "Declaraciones"
    Dim miColorear As ColorearNet
    Dim miTamaño As Double
    Dim Ypos As Double
#End Region

    Public Sub New(ByVal bd As ConexionNet)

        ' Principal.con must be set first, because obtenerNombreBD reads it and the Load handler
        ' depends on the Principal.tipo_programa value it sets.
        Principal.con = bd._conexion

        Principal.tipo_programa = obtenerNombreBD()

        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' InitializeComponent runs before colouring and resizing, since both work on controls that
    ''' must already exist.
    ''' </summary>
    Public Sub lanzarPrincipal()

        InitializeComponent()
        'Posiciona en el centro de la pantalla y con el tamaño adecuado
        miColorear = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + ConsClave31.Instance.Empresa + Me.GetType.ToString)
        miColorear.ColorearFormulario(Me)
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)

    End Sub

    Public Function obtenerNombreBD() As String
        Dim la_base_datos = ""
        ' Takes the data source's file name and keeps only the part before the first separator,
        ' with a default of that part unless the check below matches.
        la_base_datos = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ConsClave31.Instance.DosPuntos)(0)
        ' When the lowercased connection string contains either constant, the database name from
        ' the connection replaces the file-derived name; the result is always uppercased.
        If LCase(Principal.con.ConnectionString).Contains(ConsClave31.Instance.FacturacionSimplificado) Or LCase(Principal.con.ConnectionString).Contains(ConsClave31.Instance.VeriFactu) Then
            la_base_datos = Principal.con.Database
        End If
        Return UCase(la_base_datos)
    End Function


    Private Sub frmDeclaracionVF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tipo_programa As String = ""
        Dim licencia_ini As String = ""
        Dim licencia_org As String = ""
        ' The version is fetched first because both the identifier and the licence lookup below
        ' take it as input.
        Dim version_vf As String = ObtenerVersion(Principal.bd, Principal.disco_num + Principal.procesador)
        Dim idSIstemaInformatico As String = ObtenerIdSistemaInformatico(Principal.tipo_programa, version_vf)
        'Obtenemos el tipo de programa, la licencia de la BD, y la licencia original
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, tipo_programa, licencia_ini, licencia_org, version_vf)


        Label1.Text = Label1.Text.Replace(ConsClave31.Instance.ReemplazarOperador, tipo_programa)
        Label1.Text = Label1.Text.Replace(ConsClave31.Instance.ReemplazarIdsistema, idSIstemaInformatico)
        Label1.Text = Label1.Text.Replace(ConsClave31.Instance.ReemplazarVersion, version_vf)

        ' In the VeriFactu case, PictureBox3 takes PictureBox2's position so the visible image
        ' stays in the same place.
        If Principal.tipo_programa.ToLower.Contains(ConsClave31.Instance.LikeVeriFactu) Then
            Label28.Text = ConsClave31.Instance.TextoDeclaracionVeriFactu
            PictureBox3.Location = PictureBox2.Location
            PictureBox2.Visible = False
            PictureBox3.Visible = True
            Label3.Text = Label3.Text.Replace(ConsClave31.Instance.TextoSustituirDeclaracion, ConsClave31.Instance.DescripcionDeclaracionVeriFactu)
        Else
            Label28.Text = ConsClave31.Instance.TextoDeclaracionFacturacionSimplificado
            PictureBox3.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Función que crea y rellena el IdSistemaInformatico según la versión
    ''' </summary>
    ''' <param name="nombreSistema">Nombre del sistema a añadir en el IdSistemaInformatico</param>
    ''' <param name="version">Versión a añadir en el IdSistemaInformatico</param>
    Public Function ObtenerIdSistemaInformatico(ByVal nombreSistema As String, ByVal version As String) As String
        ' The prefix defaults to "A". It becomes "B" for the three billing-name prefixes and "V"
        ' for the VeriFactu prefix, checked in that order on the lowercased name.
        Dim head As String = "A" 'Cabecera del ID del SI.
        If nombreSistema.ToLower.StartsWith(ConsClave31.Instance.LikeFacturar) Or nombreSistema.ToLower.StartsWith(ConsClave31.Instance.LikeFacturarX) Or nombreSistema.ToLower.StartsWith(ConsClave31.Instance.LikeFxA) Then
            head = "B"
        ElseIf nombreSistema.ToLower.StartsWith(ConsClave31.Instance.LikeVeriFactu) Then
            head = "V"
        End If

        Dim nombre As String = nombreSistema.ToUpper.Replace(ConsClave31.Instance.FacturacionSimplificado, "").Replace("_", "").Trim
        nombre = nombre.Replace("-FACTURAR", "").Replace(ConsClave31.Instance.Empresa, "")
        Dim strVersion As String = ConsClave31.Instance.Cadena_V + version.Replace(ConsClave31.Instance.DosPuntos, "")
        ' The identifier is prefix, underscore constant, cleaned name, then the version marker
        ' with separators removed. For example, a 35-character result is cut to its first 30
        ' characters.
        Dim id As String = head + ConsClave31.Instance.BarraBaja + nombre + strVersion
        If id.Length > 30 Then id = id.Substring(0, 30)

        Return id
    End Function
    ''' <summary>
    ''' Función que devuelve la versión formateada según la tabla de Terminales
    ''' </summary>
    ''' <param name="bd">ConexionNet=Principal.bd</param>
    ''' <param name="idterminal">id del terminal (Principal.disco_num + Principal.procesador)</param>
    Public Function ObtenerVersion(ByVal bd As ConexionNet, ByVal idterminal As String) As String
        Dim version As String = ""
        Dim version_vf As String = "00.00.00"
        ' Single quotes in the terminal id are doubled so it stays inside the quoted literal of
        ' the query.
        Dim consultaFechas As String = ConsClave31.Instance.SelectV2 + Replace(idterminal, "'", "''") + ConsClave31.Instance.ComillaPuntoComa

        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consultaFechas)

        If dr.Read = True Then
            ' A missing row or a null value leaves the default "00.00.00".
            version_vf = IIf(IsDBNull(dr(ConsClave31.Instance.Version)), "00.00.00", dr(ConsClave31.Instance.Version))
            version = IIf(IsDBNull(dr(ConsClave31.Instance.VersionVF)), "", dr(ConsClave31.Instance.VersionVF))
        End If
        dr.Close()
        'Si la versión con puntos no viene en la BD, le agregamos los puntos a la versión sin puntos
        If Not version_vf.Contains(ConsClave31.Instance.DosPuntos) Then
            Dim versionBuilder As New Text.StringBuilder
            versionBuilder.Append(version_vf)
            If version_vf.Length > 4 Then versionBuilder.Insert(4, ConsClave31.Instance.DosPuntos)
            If version_vf.Length > 2 Then versionBuilder.Insert(2, ConsClave31.Instance.DosPuntos)
            version_vf = versionBuilder.ToString
        End If
        Return version_vf
    End Function


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub
End Class
