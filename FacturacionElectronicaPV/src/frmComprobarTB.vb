' Shows a status summary for one client's electronic invoicing setup: company name, tax ID,
' licence date, certificate expiry, internet connectivity and a masked certificate password. The
' constructor stores the caller's values, builds the colour and resize helpers, creates the
' controls through lanzarPrincipal, and then translates them. The Load handler fills the labels
' from those stored values, the database and FuncionesComunes. Every button except help closes the
' dialog with a DialogResult for the caller.
Imports System.Data.OleDb
Imports System.IO
Public Class frmComprobarTB
    Dim c20021111comun As OleDbConnection
    Dim ColoresClass As ColorearNet
    ''' <summary>
    ''' Spanish is the default language; only a different value passed to the constructor causes
    ''' translation.
    ''' </summary>
    Dim idioma As String = My.Resources.STR_SPANISH
    Dim traductor As IdiomasNet
    Dim Redimensionar As RedimensionarNet
    Dim scliente_razonsocial As String = ""
    Dim scliente_cifnif As String = ""
    Dim stipoID As String = ""
    Dim snomcert As String = ""
    Dim sclavecert As String = ""
    Dim bmodoprueba As Boolean = False
    Dim sTipoModoprueba As String = My.Resources.STR_NO
    Public Property aceptaCondiciones As Boolean = False

    Public Sub New(_con As OleDbConnection, disco_num As String, procesador As String, _idioma As String, posicion As Point, tamaño As Size, _razonSocial As String, _nif As String, _tipoId As String,
    _nomCert As String, _claveCert As String, _ModoUso As String, Optional _ModoPrueba As Boolean = False)

        Me.c20021111comun = _con
        idioma = _idioma
        scliente_razonsocial = _razonSocial
        scliente_cifnif = _nif
        stipoID = _tipoId
        snomcert = _nomCert
        sclavecert = _claveCert
        bmodoprueba = _ModoPrueba
        sTipoModoprueba = _ModoUso

        ' The colour helper is keyed by the assembly name joined with the form's full type name.
        ' It and Redimensionar must exist before lanzarPrincipal uses them. Translation runs after
        ' the controls are created, and the title is copied from lblTitulo afterwards so it shows
        ' the translated text.
        ColoresClass = New ColorearNet(Me.c20021111comun, disco_num, procesador, (Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString))
        Me.Redimensionar = New RedimensionarNet(Me.c20021111comun, disco_num, procesador)
        lanzarPrincipal(tamaño, posicion)
        actualizarIdioma()
        Me.Text = lblTitulo.Text
    End Sub

    Private Sub actualizarIdioma()
        If idioma <> My.Resources.STR_SPANISH Then
            traductor = New IdiomasNet
            traductor.TraducirFormulario(Me.c20021111comun, Me)
        End If
    End Sub

    ''' <summary>
    ''' Besides creating, colouring and fitting the controls to the primary screen's working area,
    ''' this sets the shared Principal.tipo_programa to the lower-cased database name.
    ''' </summary>
    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        Me.ColoresClass.ColorearFormulario(Me)
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        ' The first backslash-separated part of the data source file name without extension is
        ' used. For example, a DataSource of C:\datos\Empresa.mdb gives Empresa, which is returned
        ' as EMPRESA.
        nombreBD = (Split(IO.Path.GetFileNameWithoutExtension(c20021111comun.DataSource), "\"))(0)
        ' For integrated-security connections the Database property is used instead. The match
        ' needs the trailing semicolon inside the connection string.
        If (LCase(c20021111comun.ConnectionString).Contains("integrated security=sspi;") Or LCase(c20021111comun.ConnectionString).Contains("integrated security=true;")) Then
            nombreBD = c20021111comun.Database
        End If
        obtenerNombreBD = UCase(nombreBD)
    End Function

    Private Sub frmComprobarTBAI_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = Me.ColoresClass.ObtenerColor_Barras
        lblRazonsocial.Text = "Razón Social: " & scliente_razonsocial
        lblNif.Text = "NIF: " & scliente_cifnif
        Dim fechaLicenciaTBAI As DateTime = ObtenerFTbai(Principal.bd, Principal.disco_num, Principal.procesador)
        ' A default DateTime means no matching row or an empty licence field.
        If IsNothing(fechaLicenciaTBAI) Or fechaLicenciaTBAI = Nothing Then
            lblOKLicenciaVF.Text = "No hay fecha de licencia"
        Else
            lblOKLicenciaVF.Text = fechaLicenciaTBAI.ToString("F")
        End If
        lblOKCaducidadCert.Text = FuncionesComunes.ObtenerFechaCaducidadCertificado(snomcert, sclavecert)
        If Not FuncionesComunes.TieneConexionAInternet() Then
            lblOkInternet.Text = "No hay conexión a internet"
        End If
        Dim sClaveCertificado As String = sclavecert

        If sClaveCertificado.Length <= 4 Then
            sClaveCertificado = sClaveCertificado.Substring(0)
        Else
            ' Every character except the last four becomes an asterisk. For example, abcdefgh is
            ' shown as ****efgh.
            sClaveCertificado = New String("*", sClaveCertificado.Length - 4) & sClaveCertificado.Substring(sClaveCertificado.Length - 4)
        End If
        lblClaveCert.Text = "Clave del cert.: " & sClaveCertificado

    End Sub

    Public Function ObtenerFTbai(bd As ConexionNet, disco As String, proc As String) As DateTime
        Dim fechaLicens As DateTime = Nothing
        ' The row is looked up by id_modulo equal to L followed by the disk and processor strings.
        ' Single quotes in those strings are doubled so they stay inside the SQL literal.
        Dim sSQL = "SELECT * FROM DAT_integraciones WHERE id_modulo='L'&'" & Replace(disco, "'", "''") & Replace(proc, "'", "''") & "'"
        Dim DReadv As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        If DReadv.Read Then
            Dim licenciaTbai As String = IIf(IsDBNull(DReadv("webapitbai")), "", DReadv("webapitbai"))
            If licenciaTbai.Length > 0 Then
                ' The stored value must contain a P. The part before it is read as hexadecimal
                ' ticks, so 3E8P60 gives 1000 ticks. The part after it must convert to an Integer,
                ' otherwise an exception is raised.
                Dim arrAux As String = licenciaTbai.Split("P")(0)
                Dim fecha As New DateTime(Convert.ToInt64(arrAux, 16))
                Dim cantminutosValidez As Integer = licenciaTbai.Split("P")(1)
                fechaLicens = fecha
            End If
        End If
        DReadv.Close()
        Return fechaLicens
    End Function

    ''' <summary>
    ''' Reads the consent field from the first DATmultiusuario row and returns it as a date
    ''' converted to text. It returns an empty string when there is no row or the field is null.
    ''' </summary>
    Public Function ObtenerFConsentimiento(bd As ConexionNet) As String
        Dim fechaLicens As String = ""
        Dim sSQL = "SELECT webapitbaiConsentimiento From DATmultiusuario"
        Dim DReadv As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        If DReadv.Read Then
            If Not IsDBNull(DReadv("webapitbaiConsentimiento")) Then
                fechaLicens = CDate(DReadv("webapitbaiConsentimiento"))
            End If
        End If
        DReadv.Close()
        Return fechaLicens
    End Function

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' OK tells the caller that the summary was accepted.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Answering No leaves the form open. Answering Yes closes it with Cancel, which lets the
    ''' caller tell a consent change apart from the OK buttons.
    ''' </summary>
    Private Sub cmdAceptar_Click1(sender As Object, e As EventArgs)
        Dim ssql As String = "Desea modificar su consentimiento a la comunicación de datos por el modo de uso software TicketBAI?"
        Dim myresult = MsgBox(ssql, vbYesNo, "Consentimiento PARTICULAR")
        If myresult = MsgBoxResult.No Then
            Exit Sub
        End If
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        Dim _url As String = My.Resources.String227
        ' The URL comes from the resources and is opened with the shell's default handler.
        System.Diagnostics.Process.Start(_url)
    End Sub


    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        ' Exiting returns OK, the same result as accepting.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
