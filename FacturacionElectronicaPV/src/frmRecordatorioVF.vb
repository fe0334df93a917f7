''' <summary>
''' Modal dialog that shows the date returned by FuncionesComunes.ObtenerFVeriFactu, or a no-licence
''' message when there is none. The constructor stores the machine identifiers in shared Principal
''' fields, builds the colouring and resizing helpers, then lanzarPrincipal creates the controls
''' before any translation runs. OK and Cancel both close the form and set the matching
''' DialogResult.
''' </summary>
Public Class frmRecordatorioVF

    Private _con As OleDb.OleDbConnection
    Private bc As ColorearNet
    Private msIdioma As String = My.Resources.Resource.Español

    Private trad As IdiomasNet
    Private re As RedimensionarNet

    Private conex As ConexionNet

    Sub New(ByVal _con As OleDb.OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size)

        Principal.disco_num = disco_num
        Principal.procesador = procesador
        Me._con = _con
        If Me.conex Is Nothing Then conex = New ConexionNet(Me._con)
        Me.msIdioma = _idioma

        bc = New ColorearNet(Me._con, disco_num, procesador, Reflection.Assembly.GetExecutingAssembly.GetName().Name & My.Resources.Resource.pkt & Me.GetType().ToString)
        Me.re = New RedimensionarNet(Me._con, disco_num, procesador)

        ' Must run before lanzarTraduccion, because InitializeComponent creates the controls that
        ' the translator walks.
        Me.lanzarPrincipal(tamaño, posicion)

        lanzarTraduccion()

    End Sub

    Private Sub lanzarTraduccion()
        ' Translation runs only when the requested language differs from the default resource
        ' value.
        If Me.msIdioma <> My.Resources.Resource.Español Then
            trad = New IdiomasNet
            trad.TraducirFormulario(Me._con, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        Me.InitializeComponent()

        Me.bc.ColorearFormulario(Me)

        ' Scales the designer size to the size passed in by the caller.
        Me.re.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub

    Public Function obtenerNombreBD() As String
        Dim sNombreFichero = ""
        ' Takes the data source's file name, up to any backslash. For example,
        ' "C:\datos\Empresa.mdb" gives "Empresa.mdb", and the caller later lowercases it to
        ' "empresa.mdb".
        sNombreFichero = Split(IO.Path.GetFileName(_con.DataSource), "\")(0)
        ' When the connection string contains either resource marker, the connection's Database
        ' name is used instead.
        If LCase(_con.ConnectionString).Contains(My.Resources.Resource.Anwsi) Or LCase(_con.ConnectionString).Contains(My.Resources.Resource.Prosegur) Then sNombreFichero = _con.Database
        Return UCase(sNombreFichero)
    End Function

    Private Sub frmRecordatorioVF_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        conex = New ConexionNet(_con)

        Me.BackColor = bc.ObtenerColor_Barras

        ' Relies on the shared identifiers that the constructor stored.
        Dim _fechaVeriFactu = FuncionesComunes.ObtenerFVeriFactu(conex, Principal.disco_num, Principal.procesador)

        ' Treats both a null result and the default date as having no licence.
        If IsNothing(_fechaVeriFactu) Or _fechaVeriFactu = Nothing Then
            lblOKLicenciaVF.Text = My.Resources.Resource.No_dispones_licencia_Veri
        Else
            lblOKLicenciaVF.Text = _fechaVeriFactu.ToString(My.Resources.Resource.FormatoFechaDia_mes_año)
        End If
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub cmdAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
