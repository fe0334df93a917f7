' Wraps the given OleDb connection, keeps it in the shared con, and derives tipo_programa from the
' database name before any controls exist. Control then passes to lanzarPrincipal, which builds
' the controls, creates a directory, colours the form and resizes it to the primary screen.
' obtenerNombreBD reads con, so con must be assigned before it runs.
Imports System.IO
Imports FacturacionElectronicaPV.A

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmDatosVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Colouring helper built in lanzarPrincipal after the controls exist; it stays Nothing until
    ''' then.
    ''' </summary>
    Protected col As ColorearNet

    Private codigoAgente As Double
    Private codigoCliente As Double

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents cmdModoUso As System.Windows.Forms.Button
    Friend WithEvents cmdUbicacion As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents frEmpresa As System.Windows.Forms.GroupBox
    Friend WithEvents rbAutonomo As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmpresa As System.Windows.Forms.RadioButton
    Friend WithEvents cmdComprobar As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdComprobarImpuestos As Button
    Friend WithEvents lblComprobacion As Label
    Friend WithEvents cmdAutonomo As Button
    Friend WithEvents cmdEmpresa As Button
    Friend WithEvents cmdAyudaConfigurar As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents lblFechaAceptacion As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents rbMelilla As RadioButton
    Friend WithEvents cmdDatosCertificado As Button

    Private bCargando As Boolean = False

    Private ubicacionCertificado As String = ""
    Private nombreCertificado As String = ""
    Private nombreFichero As String = ""
    Private usuarioDefecto As Boolean = True
    Private modoUso As Integer
    Private liquid As Boolean = True

    Public Sub New(_con As OleDb.OleDbConnection)

        bd = New ConexionNet(_con)
        ' Must come before obtenerNombreBD, which reads con's DataSource and ConnectionString.
        con = bd._conexion

        tipo_programa = obtenerNombreBD()


        ' The controls are only created inside lanzarPrincipal, so nothing may touch them before
        ' this call.
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()

        InitializeComponent()
        CrearDirectorio()

        ' The last argument joins the assembly name, a table string and this form's full type
        ' name, so each form class passes a different value.
        col = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ArrayRec.Ar(12366) & Me.GetType.ToString)
        col.ColorearFormulario(Me)
        ' Runs after InitializeComponent and colouring, scaling from the designed width and height
        ' to the primary screen's working area.
        tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)

    End Sub

    Public Function obtenerNombreBD() As String
        Dim bd As String = ""

        ' Default name is the DataSource file name cut at the first occurrence of a table
        ' separator, keeping only the part before it.
        bd = Split(Path.GetFileName(con.DataSource), ArrayRec.Ar(2222))(0)

        ' If either fragment appears in the lowercased connection string, the name comes from
        ' con.Database instead of the file name.
        If LCase(con.ConnectionString).Contains(ArrayRec.Ar(627)) Or LCase(con.ConnectionString).Contains(ArrayRec.Ar(10634)) Then
            bd = con.Database
            ' A match here also sets the shared Principal.bdGarravio flag and replaces the name
            ' with a fixed value. This method never sets the flag back to False.
            If LCase(con.ConnectionString).Contains(ArrayRec.Ar(636)) Or LCase(con.ConnectionString).Contains(ArrayRec.Ar(691)) Then
                Principal.bdGarravio = True
                bd = ArrayRec.Ar(2225)
            End If
        End If

        ' Every branch returns the name uppercased.
        Return UCase(bd)

    End Function

End Class
