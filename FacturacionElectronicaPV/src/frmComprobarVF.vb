' Shows a read-only summary of the VERI*FACTU setup before invoicing: company, tax ID, licence
' expiry, certificate expiry, consent, internet access, a masked certificate password and the
' usage mode. The constructor stores its arguments, builds the colouring and resizing helpers,
' then calls lanzarPrincipal, which creates the controls. Only after that are the translation and
' the window title applied. The Load handler reads the licence and consent tables through
' Principal.bd and fills the labels. Each visible button closes the form with a DialogResult the
' caller reads.
Imports ComprobacionQR
Imports ComunicacionAlvatec
Imports System.IO

Public Class frmComprobarVF

    Dim con As OleDb.OleDbConnection
    Dim FUNCIONES As ColorearNet

    Dim idioma As String = "ES"
    Dim TRADUCIR As IdiomasNet
    Dim RECOLOCAR As RedimensionarNet

    Dim razonSocial As String = ""
    Dim nif As String = ""
    Dim tipoId As String = ""
    Dim nomCert As String = ""
    Dim claveCert As String = ""
    Dim ModoPrueba As Boolean = False
    ''' <summary>
    ''' The constructor overwrites this value with _ModoUso.
    ''' </summary>
    Dim ModoUso As String = FicherosInternos.cifrado.DesEncriptar(My.Resources.dll_cgufDFEnEnE)

    Public Sub New(ByVal _con As OleDb.OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String,
                   ByVal posicion As Point, ByVal tamaño As Size, ByVal _razonSocial As String, ByVal _nif As String,
                   ByVal _tipoId As String, ByVal _nomCert As String, ByVal _claveCert As String, ByVal _ModoUso As String,
                   Optional _ModoPrueba As Boolean = False)

        con = _con
        idioma = _idioma
        razonSocial = _razonSocial
        nif = _nif
        tipoId = _tipoId
        nomCert = _nomCert
        claveCert = _claveCert
        ModoPrueba = _ModoPrueba
        ModoUso = _ModoUso

        ' Both helpers must exist before lanzarPrincipal, which uses them to colour and resize the
        ' form.
        FUNCIONES = New ColorearNet(con, disco_num, procesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & ": " & Me.GetType().ToString)
        RECOLOCAR = New RedimensionarNet(con, disco_num, procesador)

        ' lanzarPrincipal runs InitializeComponent, so it must come before the translation and
        ' before lblTitulo is read for the window title.
        lanzarPrincipal(tamaño, posicion)
        traducirIdioma()
        Me.Text = lblTitulo.Text
    End Sub
    Private Sub traducirIdioma()

        'CAMBIO DE IDIOMA
        If idioma <> "ES" Then
            TRADUCIR = New IdiomasNet
            Call TRADUCIR.TraducirFormulario(con, Me)
        End If
    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size,
                        ByVal posicion As Point)
        InitializeComponent()
        FUNCIONES.ColorearFormulario(Me)
        RECOLOCAR.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)

        ' The upper-case name from obtenerNombreBD is stored lower-cased in the shared
        ' Principal.tipo_programa.
        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower

    End Sub

    Public Function obtenerNombreBD() As String
        Dim resNombre As String = ""

        ' Takes the file name of the data source up to ".mdb", so "C:\datos\Tienda.mdb" gives
        ' "Tienda".
        resNombre = Split(System.IO.Path.GetFileName(con.DataSource), ".mdb")(0)

        ' Any connection string containing "sim" or "sir", in any case, uses the connection's
        ' Database name instead of the file name.
        If (LCase(con.ConnectionString).Contains("sim") Or LCase(con.ConnectionString).Contains("sir")) Then
            resNombre = con.Database
        End If

        Return UCase(resNombre)
    End Function

    Private Sub frmComprobarVF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackColor = FUNCIONES.ObtenerColor_Barras
        lblRazonsocial.Text = "Razón social: " & razonSocial
        lblNif.Text = "NIF: " & nif
        lblEmpresa.Text = "Empresa: " & IIf(tipoId.ToUpper = "01", "De Bulto", "Normal")

        Dim caducFirma As DateTime = ObtenerFVeriFactu(Principal.bd, Principal.disco_num, Principal.procesador)
        ' DateTime.MinValue is what ObtenerFVeriFactu returns when no row or serial value was
        ' found.
        If IsNothing(caducFirma) Or (caducFirma = DateTime.MinValue) Then
            ' sin licencia
            lblOKLicenciaVF.Text = "Sin licencia"
        Else ' con licencia y con caducidad
            lblOKLicenciaVF.Text = caducFirma.ToString("dd/MM/yyyy")
        End If


        lblOKCaducidadCert.Text = FuncionesComunes.ObtenerFechaCaducidadCertificado(nomCert, claveCert)

        Dim fConsentimiento As String = ObtenerFConsentimiento(Principal.bd)
        If fConsentimiento.Length > 0 Then ' ya tiene consentimiento
            cmd_Salir.Visible = True
            cmdAceptar.Visible = False
        End If

        If Not FuncionesComunes.TieneConexionAInternet() Then
            lblOkInternet.Text = "Sin conexión"
        End If

        Dim claveCertificado As String = claveCert
        ' Only the last four characters are shown. "abcdef12" becomes "****ef12", and a password
        ' of four or fewer characters appears in full.
        If (claveCertificado.Length <= 4) Then
            claveCertificado = claveCertificado.Substring(0)
        Else
            Dim visible As String = claveCert.Substring(claveCertificado.Length - 4)
            claveCertificado = New String("*"c, claveCertificado.Length - 4) + visible
        End If
        lblClaveCert.Text = "Clave Certificado: " & claveCertificado

        ' Test mode leaves only the exit button, whether or not consent has been given.
        If ModoPrueba Then
            cmdAceptar.Visible = False
            cmdAyuda.Visible = False
            cmd_Salir.Visible = True
        End If

        ' Contribuyentes a 1/7/2027
        If tipoId.ToUpper = "01" Then
            ' For the "01" company type, the label text changes only before the date in the
            ' literal.
            If Date.Now.Date < #7/1/2027# Then
                lblOkContribuyente.Text = "Pendiente Ministerio de Hacienda"
            End If
        End If

        lblOkModoUso.Text = ModoUso
    End Sub

    Public Function ObtenerFVeriFactu(bd As ConexionNet, disco As String, proc As String) As DateTime
        Dim resFecha As DateTime = DateTime.MinValue ' valor por defecto

        ' The licence row is keyed by the disk and processor strings joined together, with single
        ' quotes doubled for SQL.
        Dim consultaSQL As String = "SELECT * FROM licencias WHERE disco_num='" & Replace(disco, "'", "''") & Replace(proc, "'", "''") & "';"
        Dim dttLicencias As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSQL)
        If (dttLicencias.Read) Then
            Dim uuid As String = IIf(IsDBNull(dttLicencias.Item("numero_serie_equipo")), "", dttLicencias.Item("numero_serie_equipo"))
            If uuid.Length > 0 Then ' con licencia VERIFACTU
                ' The text before the first "P" is read as a hexadecimal tick count, so "AP5"
                ' gives a DateTime of 10 ticks. The text after it is converted to Integer, which
                ' requires a "P" to be present.
                Dim partes As String = uuid.Split("P"c)(0)
                Dim fecha As DateTime = New DateTime(Convert.ToInt64(partes, 16))
                Dim caducVF As Integer = uuid.Split("P"c)(1)

                resFecha = fecha
            End If
        End If
        dttLicencias.Close()

        Return resFecha

    End Function

    Public Function ObtenerFConsentimiento(bd As ConexionNet) As String
        Dim resFechaC As String = ""

        Dim consultaSQL As String = "SELECT * FROM configuracion"
        Dim dttConf As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSQL)
        If dttConf.Read Then
            If Not IsDBNull(dttConf.Item("fecha_consentimiento_nosolicitado")) Then
                ' The date is converted back to text, so an empty result means no row or a null
                ' column, and Load relies on that to tell whether consent exists.
                resFechaC = CDate(dttConf.Item("fecha_consentimiento_nosolicitado"))
            End If
        End If
        dttConf.Close()

        Return resFechaC
    End Function

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Property aceptaCondiciones As Boolean = False
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs)
        ' Answering No leaves the form open. Yes closes it with Cancel.
        Dim mensaje As String = "No se configurará VERI*FACTU y por tanto no se podrá facturar." & vbNewLine & vbNewLine & "¿Desea continuar?"
        Dim respuesta = MsgBox(mensaje, MsgBoxStyle.YesNo, "Comprobar Configuración VERI*FACTU")

        If respuesta = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' The help dialog is modal and is disposed as soon as it returns.
        Dim fAyuda As New frmAyudaVF(Principal.bd)
        fAyuda.ShowDialog()
        fAyuda.Dispose()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
