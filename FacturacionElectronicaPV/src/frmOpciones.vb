' Builds a menu form that sets up the shared state in Principal (database connection and its
' ConexionNet wrapper, disk and processor identifiers, resizer, program type) and then opens modal
' dialogs for settings, invoice sending, invoice queries and service activation. One constructor
' takes that state from its caller, and the other reads the identifiers from a licence file and
' opens its own connection. Both derive the program type from the connection and then call
' lanzarPrincipal, which creates, colours and resizes the controls. On load the form refreshes the
' TicketBAI state and reads the store's country. The Instance property hands out a single shared
' form.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports ComunicacionAlvatec
Imports System.IO
Imports System.Xml
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Drawing.Imaging.ColorMatrix

Public Class frmOpciones

#Region "Declaraciones"

    ''' <summary>
    ''' Created in each constructor before lanzarPrincipal, which uses it to colour the form.
    ''' </summary>
    Dim Color As ColorearNet
    Dim anchoReal As Double
    Dim altoReal As Double
    ''' <summary>
    ''' Language name passed by the caller; only the parameterised constructor sets it.
    ''' </summary>
    Dim idiomaTraducir As String
    Dim idioma As IdiomasNet
    Dim discoProcesador As String


    ''' <summary>
    ''' Holds the form returned by Instance; once set, later calls reuse it instead of building a
    ''' new one.
    ''' </summary>
    Private Shared instancia As frmOpciones

    ''' <summary>
    ''' Country text read from DatosTienda by CargarPais; stays empty when there is no row or the
    ''' column is null, and is compared with the button captions in Panel3 on load.
    ''' </summary>
    Dim pais As String = ""
    ''' <summary>
    ''' Filled by CargarPaisOpc from either the pais or the loc column, depending on the program
    ''' type.
    ''' </summary>
    Dim pais_Opc As String = ""

#End Region

#Region "Constructores"

    ''' <summary>
    ''' The order matters: Principal.con must be set before ConexionNet and obtenerNombreBD read it,
    ''' Color must exist before lanzarPrincipal colours the form, and translation runs last because
    ''' it needs the controls that InitializeComponent creates.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, disco As String, proc As String, tamaño As RedimensionarNet, ByVal idiomaTrad As String)

        Principal.con = conexion
        Principal.disco_num = disco
        Principal.procesador = proc
        Principal.tam = tamaño

        idiomaTraducir = idiomaTrad
        ' Plain concatenation of the two identifiers; for example disk "A1" and processor "B2"
        ' give "A1B2".
        discoProcesador = Principal.disco_num + Principal.procesador

        Principal.bd = New ConexionNet(Principal.con)
        Principal.tipo_programa = obtenerNombreBD()
        ' The last argument is the assembly name, a carriage return, then the form's full type
        ' name.
        Color = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection. _
                                        Assembly.GetExecutingAssembly().GetName().Name + Chr(13) + Me.GetType.ToString)
        lanzarPrincipal()
        traducirFormulario()


    End Sub

    ''' <summary>
    ''' Fills Principal.disco_num and Principal.procesador by reference from the licence file before
    ''' anything else uses them; this path never translates the form.
    ''' </summary>
    Sub New()
        ObtenerDisco_Procesador(Principal.disco_num, Principal.procesador)


        ' Principal.con is taken from the wrapper's own connection, so Principal.bd and
        ' Principal.con share one connection.
        Principal.bd = ConexionNet.AbrirConexion
        Principal.con = Principal.bd._conexion
        Principal.tam = New RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
        Color = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection. _
                                        Assembly.GetExecutingAssembly().GetName().Name + Chr(13) + Me.GetType.ToString)

        Principal.tipo_programa = obtenerNombreBD()
        lanzarPrincipal()


    End Sub

    ''' <summary>
    ''' The first call builds the form with the given arguments; later calls ignore the arguments
    ''' and only activate the existing form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, disco As String, proc As String, tamaño As RedimensionarNet, ByVal idiomaTrad As String) As frmOpciones
        Get
            '"Cuando se abre
            If instancia Is Nothing Then
                instancia = New frmOpciones(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property


#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist before they are coloured and
    ''' repositioned; the resize scales from the form's designed size to the primary screen's
    ''' working area.
    ''' </summary>
    Public Sub lanzarPrincipal()

        InitializeComponent()


        Color.ColorearFormulario(Me)

        'Redimensionamos/recolocamos el formulario y todos sus controles
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height,
                        Screen.PrimaryScreen.WorkingArea.Width,
                        Screen.PrimaryScreen.WorkingArea.Height, True)

    End Sub

    ''' <summary>
    ''' Both outputs are cleared first, so when the file is missing, the Activation table has no
    ''' rows, or reading fails, the caller receives empty strings.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""

        ' The licence file is opened as a Jet OLE DB database located in the application's startup
        ' folder.
        Dim conexioLicencias As String = "Provider = Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\licencias.lic"
        Try


            Dim connection As New OleDbConnection(conexioLicencias)
            connection.Open()

            Dim bdLicencias As New ConexionNet(connection)
            Dim dtr As DataTableReader

            dtr = bdLicencias.ConsultaBD_DataTableReader("SELECT * FROM Activation")

            ' Only the first row of Activation is used.
            If dtr.Read() Then
                disco = dtr("Veces_activado")
                procesador = dtr("Fecha_Activación")
            End If


            connection.Close()

        Catch ex As Exception
            ' Any error opening or reading the licence file starts Alvatec_Sistema.exe from the
            ' startup folder. Execution then returns with the cleared values.
            Process.Start(Application.StartupPath & "\Alvatec_Sistema.exe")
        End Try

    End Sub

    'Método para traducir el formulario si no estamos en español
    Private Sub traducirFormulario()


        ' The comparison is exact, so any other text, including an empty value, triggers
        ' translation through IdiomasNet over the shared connection.
        If idiomaTraducir <> "Español (España)" Then
            idioma = New IdiomasNet
            idioma.TraducirFormulario(Principal.con, Me)
        End If
    End Sub

    ' ### Obtiene conexión desde BBDD excel
    Private Sub ConectarConBD()
        ' Lets the user pick an Excel workbook and, when it opens, makes it the shared
        ' Principal.con; Principal.bd is not rebuilt here and keeps its previous connection.
        Dim openFD As New OpenFileDialog
        Dim nombreFichero As String
        Dim strConn As String

        With openFD
            .Title = "Abrir Archivo"
            .InitialDirectory = Application.StartupPath
            .Filter = "Excel Files |*.xls;*.xlsx;*.xlsm"
            .FilterIndex = 2
            .RestoreDirectory = True

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    nombreFichero = .FileName

                    ' The workbook is opened through the same Jet OLE DB provider used for the
                    ' licence file.
                    If nombreFichero.Length > 0 Then
                        strConn = "Provider = Microsoft.Jet.OLEDB.4.0; Data Source=" & nombreFichero
                        ' The previous connection is kept so that a failed open restores it and
                        ' Principal.con is never left pointing at an unopened workbook.
                        Dim conAnterior As OleDbConnection = Principal.con
                        Principal.con = New OleDbConnection(strConn)
                        Try
                            Principal.con.Open()
                        Catch ex As Exception
                            Principal.con = conAnterior
                            MessageBox.Show("No se pudo abrir la base de datos : " & ex.Message)
                        End Try

                    End If

                Catch ex As Exception
                    MessageBox.Show("No se pudo abrir la base de datos : " & ex.Message)
                End Try

            Else
                ' Cancelling the dialog leaves Principal.con unchanged.
                Exit Sub
            End If
        End With
    End Sub
    ''' <summary>
    ''' Tests marker files in the startup folder in a fixed order, and the first one found sets the
    ''' result, so when several markers exist the earliest check wins. Several markers map to the
    ''' same tag, and the result is an empty string when none is present.
    ''' </summary>
    Public Function ObtenerNombrePrograma() As String
        Dim nombre = ""

        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Xperience.ost") Then
            nombre = "HOJAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Orchideas.ost") Then
            nombre = "ORCHIDEAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Alvatec.ost") Then
            nombre = "SALANDPOS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Vegafec.ost") Then
            nombre = "VEGAFEC"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Xperience.ost") Then
            nombre = "XPERIENCE"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Gruesautopuntoventa.ost") Then
            nombre = "GRUESAUTO"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\easehoteles.eyn") Then
            nombre = "EASEHOTELES"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\easehoteles.ezt") Then
            nombre = "EASEHOTELES"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Factusol.eoy") Then
            nombre = "FACTUSOL"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Conmugrarest.eyn") Then
            nombre = "CONMUGRAREST"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Conmugrarest.ezt") Then
            nombre = "CONMUGRAREST"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Grupodia.dql") Then
            nombre = "GRUPODIA"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\easehoteles.eys") Then
            nombre = "EASEHOTELES"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Easehoteles.dql") Then
            nombre = "EASEHOTELES"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Insight.dql") Then
            nombre = "EASEHOTELES"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Dukems.egy") Then
            nombre = "DUKEMS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Xpertis.dql") Then
            nombre = "XPERTIS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Rapida.dql") Then
            nombre = "RAPIDA"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\G-Gest.dql") Then
            nombre = "G-GEST"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\IndicadoresEN.xml") Then
            nombre = "INDICADORESEN"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\ACTYPE.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\agrosistemas.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\sisagro.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\cliente1.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\pruebas.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\cliente1Agro.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\preciosAgrosistemas.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\pruebasAgrosistemas.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\gaviota.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Purs.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\comercial.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\mecta.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\clarosos.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\logik.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\cliente3Teset.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\cliente2.exe") Then
            nombre = "AGROSISTEMAS"
        ElseIf System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Tolimpo_venta.exe") Then
            nombre = "AGROSISTEMAS"
        End If
        Return nombre
    End Function


    ''' <summary>
    ''' Takes the data source's file name up to its first dot and uppercases it; for example
    ''' "C:\data\Tienda.mdb" gives "Tienda" and then "TIENDA".
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim bd = ""

        bd = Split(Path.GetFileName(Principal.con.DataSource), ".")(0)
        ' When the connection string contains either keyword, in any letter case, the connection's
        ' Database property is used instead of the file name.
        If LCase(Principal.con.ConnectionString).Contains("orchideas") Or LCase(Principal.con.ConnectionString).Contains("tortoleta") Then
            bd = Principal.con.Database
        End If
        Return UCase(bd)
    End Function

#End Region

#Region "Controles y eventos"

    ''' <summary>
    ''' Runs the TicketBAI check, reads the country, then passes each Panel3 button whose caption
    ''' equals pais exactly to ConsultaFacturas_Click with no event arguments; when pais is empty,
    ''' only buttons with empty captions match.
    ''' </summary>
    Private Sub frmOpciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        comprobarAlta()
        CargarPais()
        For Each cnt As Control In Panel3.Controls
            If TypeOf cnt Is Button Then
                If cnt.Text = pais Then
                    ConsultaFacturas_Click(cnt, Nothing)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The activation flag is computed from the database before the TicketBAI data is loaded; the
    ''' activation button is shown whatever the result.
    ''' </summary>
    Public Sub comprobarAlta()
        FuncionesComunes.TicketbaiActivado = FuncionesComunes.TieneActivadoTicketbai(Principal.bd)
        FuncionesComunes.CargarDatosTicketBai(Principal.bd)
        btnActivación.Visible = True
    End Sub

    Sub CargarPais()
        ' Only the first DatosTienda row is read, and the reader is closed whether or not a row
        ' exists.
        Dim dtr1 = Principal.bd.ConsultaBD_DataTableReader("select pais From DatosTienda")
        If dtr1.Read Then
            pais = CStr(IIf(IsDBNull(dtr1("pais")), "", dtr1("pais")))
        End If
        dtr1.Close()
    End Sub

    ''' <summary>
    ''' For program types containing either tag, the loc column is read instead of pais; Contains is
    ''' case-sensitive, and the uppercase tags match because obtenerNombreBD uppercases
    ''' tipo_programa.
    ''' </summary>
    Sub CargarPaisOpc()
        Dim consulta = "select pais From DatosTienda"
        If Principal.tipo_programa.Contains("EASEHOTELES") Or Principal.tipo_programa.Contains("ORCHIDEAS") Then
            consulta = "select loc From DatosTienda"
        End If
        Dim dtr1 = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dtr1.Read Then
            If Principal.tipo_programa.Contains("EASEHOTELES") Or Principal.tipo_programa.Contains("ORCHIDEAS") Then
                pais_Opc = CStr(IIf(IsDBNull(dtr1("loc")), "", dtr1("loc")))
            Else
                pais_Opc = CStr(IIf(IsDBNull(dtr1("pais")), "", dtr1("pais")))
            End If
        End If
        dtr1.Close()
    End Sub

    ''' <summary>
    ''' After the modal settings dialog closes, comprobarAlta re-reads the TicketBAI state so that
    ''' any changes take effect on this form.
    ''' </summary>
    Private Sub opciones_Click(sender As Object, e As EventArgs) Handles btnConfiguracion.Click

        Dim formDatosPV As New frmDatosPV(Principal.con)
        formDatosPV.ShowDialog()
        comprobarAlta()

    End Sub


    Private Sub envioFacturas_Click(sender As Object, e As EventArgs) Handles btnEnvioFacturas.Click

        ' This dialog receives the raw OleDbConnection, while the query dialog below receives the
        ' ConexionNet wrapper.
        Dim formEnvioFactura As New frmEnvioFactura(Principal.con)
        formEnvioFactura.ShowDialog()

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub ConsultaFacturas_Click(sender As Object, e As EventArgs)

    End Sub

    Public Sub LimpiarBotones()
    End Sub

    Private Sub btnConsultaFacturas_Click(sender As Object, e As EventArgs) Handles btnConsultaFacturas.Click

        ' Passes Principal.bd, so the query form works over the same connection the menu opened.
        Dim formConsulta As New frmConsultaFacturas(Principal.bd)
        formConsulta.ShowDialog()

    End Sub

    Private Sub consulta_anulada(sender As Object, e As EventArgs)

        ' Opens the cancelled-invoices form modally without passing any connection.
        Dim formAnuladas As New frmAnuladas
        formAnuladas.ShowDialog()
    End Sub

    Private Sub btnActivación_Click(sender As Object, e As EventArgs) Handles btnActivación.Click
        ' Opens the TicketBAI service activation dialog modally with the shared connection.
        Dim formAltaServicio As New frmAltaServicioTB(Principal.con)
        formAltaServicio.ShowDialog()
    End Sub

#End Region

End Class
