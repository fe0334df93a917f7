''' <summary>
''' A Windows Forms editor for a header and footer HTML template, opened either with an existing
''' database connection and utilities or with ones it builds itself. Each constructor sizes the form
''' to the primary screen, colours it, picks appName from the connection string and shows a flag
''' image read from FNT_Idiomas. On load, if both saved HTML files exist, a prompt panel offers to
''' load them into the editors through CargarHtml. Accepting writes both editors' HTML to those
''' files and replaces a Plantilla row, while the Instance property keeps at most one live form.
''' </summary>
Public Class frmPlantillaReserva
#Region "frmPlantillaGeneral"

    Private redimensionador As Redimensionar.Redimensionar
    Private colorear As Redimensionar.Colorear
    Private util As Utilidades.Utilidades1
    ''' <summary>
    ''' Overwritten in the constructors: a connection string containing "server" in any case gives
    ''' "frmPlantillaCorreo"; that test runs first, so it wins even if the string also contains
    ''' "ilerdaaudiovisual".
    ''' </summary>
    Private appName As String = "frmPlantillaReserva"
    Private bd As ConexionBD.ConexionBD

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)

        bd = _bd
        util = _ut

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim redimensionador As New Redimensionar.Redimensionar
        ' Runs after InitializeComponent so the controls exist, scaling the form from its designer
        ' size to the screen's working area.
        redimensionador.CambiarTamaño(Me, Width, Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim colorear = New Redimensionar.Colorear(bd.conexion, util.disco_num, util.proc)
        colorear.ColorearFormulario(Me)

        If UCase(bd.conexion.ConnectionString).Contains("SERVER") Then
            appName = "frmPlantillaCorreo"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("ILERDAAUDIOVISUAL") Then
            appName = "CMPActuAudiencias"
        End If
        ' Needs bd already assigned, since the flag query goes through it.
        cargarimagen()
    End Sub

    Public Sub New()

        bd = ConexionBD.ConexionBD.AbrirConexion()
        ' Without injected objects, the form opens its own connection and builds utilities from
        ' fixed paths plus the application folder.
        util = New Utilidades.Utilidades1(bd.conexion, "C:\", "\Plantillas\", "Correos", Application.StartupPath)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Width, Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim colorear = New Redimensionar.Colorear(bd.conexion, util.disco_num, util.proc)
        colorear.ColorearFormulario(Me)

        If UCase(bd.conexion.ConnectionString).Contains("SERVER") Then
            appName = "frmPlantillaCorreo"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("ILERDAAUDIOVISUAL") Then
            appName = "CMPActuAudiencias"
        End If

        cargarimagen()
    End Sub
    Private Shared _InstanceCREAR As frmPlantillaReserva
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmPlantillaReserva
        Get
            ' A new form is built when none exists or the last one was closed and disposed;
            ' otherwise the arguments are ignored and the existing form is brought to the front.
            If _InstanceCREAR Is Nothing OrElse _InstanceCREAR.IsDisposed Then
                _InstanceCREAR = New frmPlantillaReserva(_bd, _ut)
                Return _InstanceCREAR
            Else
                _InstanceCREAR.Activate()
                Return _InstanceCREAR
            End If
        End Get
    End Property

    Private Sub cargarimagen()
        ' Any error skips to the next statement, so the flag stays hidden if the query or file
        ' load fails.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim consulta As String = "SELECT Id_bandera, Imagen FROM FNT_Idiomas"
        ' The store filter only applies when a client filter exists; for example idCliente 3 and
        ' tienda 2 give "... WHERE Id_idioma = 3 AND TIENDA = 2". Only the first row returned is
        ' used.
        If bd.idCliente > -1 Then
            consulta = consulta & " WHERE Id_idioma = " & bd.idCliente
            If bd.tienda > -1 Then
                consulta = consulta & " AND TIENDA = " & bd.tienda
            End If
        End If
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If (lector.Read()) Then
            If (System.IO.File.Exists(Application.StartupPath & "\Banderas\" & lector("Imagen")) = True) Then
                Bandera.Load(Application.StartupPath & "\Banderas\" & lector("Imagen"))
                ' Shown only if Load actually produced an image.
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If
        End If
        On Error GoTo 0
    End Sub

#End Region
#Region "PlantillaGeneral"

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click
        ' Null or DBNull text becomes an empty string, so the length checks below cannot throw.
        Dim origenTitulo As String = IIf(IsDBNull(EditorTituloP1.BodyText), "", EditorTituloP1.BodyText)
        Dim origenPie As String = IIf(IsDBNull(EditorPieP1.BodyText), "", EditorPieP1.BodyText)
        If IsNothing(origenTitulo) Then origenTitulo = ""
        If IsNothing(origenPie) Then origenPie = ""

        If origenTitulo.Length > 0 And origenPie.Length > 0 Then
            Dim columnas As String = ""
            Dim idioma As Integer = 1

            ' Saved as language 4, the value CargarHtml requires before reloading the files.
            idioma = 4

            'GUARDAR CABECERA
            Dim UrlArchivoC As String = Application.StartupPath + "\PlantillaBase.htm"
            Dim consulta As String
            Using fs As System.IO.FileStream = System.IO.File.Create(UrlArchivoC)
                ' GetBytes emits no byte order mark even with True, and File.Create truncates any
                ' earlier file, so each file holds only the current HTML.
                Dim info As Byte() = New System.Text.UTF8Encoding(True).GetBytes(EditorTituloP1.BodyHtml)
                fs.Write(info, 0, info.Length)
                fs.Flush()
            End Using
            'GUARDAR PIE
            UrlArchivoC = Application.StartupPath + "\PiePlantillaBase.htm"
            Using fs As System.IO.FileStream = System.IO.File.Create(UrlArchivoC)
                Dim info As Byte() = New System.Text.UTF8Encoding(True).GetBytes(EditorPieP1.BodyHtml)
                fs.Write(info, 0, info.Length)
                fs.Flush()
            End Using

            consulta = ""

            consulta = "INSERT INTO Plantilla (IDIOMA, NOM_PLANTILLA, DES_PLANTILLA, F_CREAC_PLANTILLA, F_MOD_PLANTILLA, TEMPLATE) "
            consulta = consulta & "VALUES (" & idioma & ","
            consulta = consulta & "'" & Date.Now.ToShortDateString & ","

            bd.Delete_BD_Local("Plantilla", "DES_PLANTILLA = 'Melrevio'")
            bd.Insert_BD_Local("Plantilla", consulta, "")

            ' Reached only if both file writes and both database calls return without an
            ' exception.
            lblEnviado.Visible = True
        Else
            MsgBox("Debe de rellenar tanto el cuerpo como el pie de reserva", MsgBoxStyle.Information, "ATENCION")
        End If
    End Sub

    ''' <summary>
    ''' Loads the files only when a 'Melrevio' row exists, the header file exists and the row's
    ''' IDIOMA is 4; the footer file is checked by the Load handler before this can be chosen.
    ''' </summary>
    Private Sub CargarHtml()
        Dim consulta As String = "Select t.* from plantilla t where t.des_plantilla='Melrevio'"
        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If lector.Read() Then
            Dim snombre As String = "Melrevio"
            If (System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + "\PlantillaBase.htm") = True) Then
                If lector("IDIOMA") = 4 Then
                    Dim referenciaPrincipal As String = System.Windows.Forms.Application.StartupPath + "\PlantillaBase.htm"
                    Dim html As String = System.IO.File.ReadAllText(referenciaPrincipal)
                    referenciaPrincipal = System.Windows.Forms.Application.StartupPath + "\PiePlantillaBase.htm"
                    Dim pie As String = System.IO.File.ReadAllText(referenciaPrincipal)
                    EditorTituloP1.BodyHtml = String.Empty
                    EditorPieP1.BodyHtml = String.Empty
                    EditorTituloP1.BodyHtml = html
                    EditorPieP1.BodyHtml = pie
                End If
            End If
        End If
        ' Closed whether or not a row matched.
        lector.Close()
    End Sub

    Private Sub frmPlantillaCorreo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Keeps the bottom panel 20 pixels above the working area's bottom: height 1040 and panel
        ' height 60 give Top 960.
        SeparacionPanelInferior.Top = Screen.PrimaryScreen.WorkingArea.Height - SeparacionPanelInferior.Size.Height - 20

        EditorTituloP1.BodyText = ""
        EditorPieP1.BodyText = ""
        ' The load prompt appears only when both saved files exist; Label2 is centred in Panel1,
        ' so width 400 and label width 100 give Left 150.
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + "\PlantillaBase.htm") And System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + "\PiePlantillaBase.htm") Then
            FrmCarga.Location = New Point(0, 0)
            FrmCarga.Visible = True
            Label2.Left = (Panel1.Width / 2) - (Label2.Width / 2)
        End If
    End Sub

    Private Sub btnCargaNoObra_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub

    Private Sub btnCargaSi_Click(sender As Object, e As EventArgs) Handles btnCargaSi.Click
        FrmCarga.Visible = False
        ' The prompt is hidden before loading, and the editors keep the HTML read from disk.
        CargarHtml()
    End Sub

    Private Sub btnCargaNo_Click(sender As Object, e As EventArgs) Handles btnCargaNo.Click
        ' Declining leaves the editors with the empty text set on load.
        FrmCarga.Visible = False
    End Sub

    Private Sub frmPlantillaGeneral_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

#End Region

End Class
