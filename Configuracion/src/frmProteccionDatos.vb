' A Windows form for viewing and editing a data-protection text stored in the database, together
' with two checkbox settings. The shared Instance property keeps a single open form, and closing
' the form clears it. Construction runs REDIMENSIONAR_Y_COLOREAR, which builds the controls,
' scales and colours the form and loads a flag image. On load, CargarContratoConfidencialidad
' fills the text and the checkboxes while p_PermitirEscribir is False, so filling them does not
' count as editing. A user edit reveals the save and cancel buttons; Aceptar writes everything
' back, and both Aceptar and Cancelar then reload from the database through ModoVista.
Imports System.Data.SqlClient
Imports System.IO
Imports Utilidades

Public Class frmProteccionDatos
    Dim colorea As Redimensionar.Colorear
    Dim util As Utilidades.Utilidades1
    Dim BdColor As String = SO(colorBase)
    ' Referencia a si mismo ( SINGLETON ) *********************************************
    Private Shared _Instance As frmProteccionDatos

    ' Devuelve un Reference a si mismo ( SINGLETON )
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmProteccionDatos
        Get
            ' Si la instancia es Nothing CREA UNA NUEVA INSTANCIA
            If _Instance Is Nothing Then
                ' Only the first call uses _bd and _ut to build the form. Later calls ignore both
                ' arguments and just bring the existing form to the front.
                _Instance = New frmProteccionDatos(_bd, _ut)
            Else
                _Instance.Activate()
            End If
            Return _Instance
        End Get
    End Property
    ''' <summary>
    ''' util and bd must be assigned before REDIMENSIONAR_Y_COLOREAR runs, because it reads
    ''' bd.conexion, util.disco_num and util.proc.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        MyBase.New()
        util = _ut
        bd = _bd
        REDIMENSIONAR_Y_COLOREAR()

    End Sub
    Public Sub New()
        MyBase.New()

        ' The parameterless constructor opens its own connection and builds Utilidades1 from it,
        ' in the same order as the other constructor.
        bd = ConexionBD.ConexionBD.AbrirConexion
        util = New Utilidades1(bd.conexion, SO(userWindows), SO(userLogin), SO(frmConfiguracion), Application.StartupPath)
        REDIMENSIONAR_Y_COLOREAR()
    End Sub

#Region "REDIMENSIONAR PANTALLA Y COLOREAR *"

    Private Sub REDIMENSIONAR_Y_COLOREAR()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' REDIMENSIONAR *********************************************
        Dim redimensiona As New Redimensionar.Redimensionar
        ' Scales the form from its designed size to the working area of the primary screen.
        redimensiona.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' COLOREAR *********************************************
        If LCase(bd.conexion.ConnectionString).Contains(SO(servidor_des)) Or LCase(bd.conexion.ConnectionString).Contains(SO(servidor_pre)) Or LCase(bd.conexion.ConnectionString).Contains(SO(servidor_hostingUK)) Then
            BdColor = SO(colorBaseDesarrollo)
        End If

        ' Colorear
        colorea = New Redimensionar.Colorear(bd.conexion, util.disco_num, util.proc)
        colorea.ColorearFormulario(Me)
        ' BANDERAS
        CargarBandera()
    End Sub

    Private Sub CargarBandera()

        ' Any failure from here on, whether in the query, the column lookup or the image load, is
        ' skipped. Because the image was cleared and hidden first, the flag simply stays hidden.
        On Error Resume Next

        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim sql As String = SO(FarmaciaSeleccionada)

        ' An idCliente of -1 means no filter. The tienda filter is added only inside the client
        ' filter, so a store is never filtered without a client.
        If bd.idCliente > -1 Then
            sql = sql & SO(ClienteWhere) & bd.idCliente
            If bd.tienda > -1 Then
                sql = sql & SO(TiendaWhere) & bd.tienda
            End If
        End If

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read = True Then
            ' The image path is StartupPath plus a folder plus the Bandera column. The image is
            ' loaded only if that file exists.
            If File.Exists(Application.StartupPath & SO(carpBandera) & dt("Bandera")) Then
                Bandera.Load(Application.StartupPath & SO(carpBandera) & dt("Bandera"))
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If
        End If
        On Error GoTo 0

    End Sub
#End Region
#Region "VARIABLES"
    Public Const sPROTECCION_DATOS_PARRAFO_1 As String = "      Si es Vd. Una persona física, le informamos que sus datos serán tratados para gestionar la relación comercial de la empresa XXXXX emisora de este documento "
    Public Const sPROTECCION_DATOS_PARRAFO_2 As String = " Sus datos podrán ser cedidos a terceros: Bancos o Administraciones Públicas y a sociedades de servicios de prevención del fraude. "
    Public Const sPROTECCION_DATOS_PARRAFO_3 As String = "      Sus datos se conservarán mientras se mantenga la relación comercial y no deban eliminarse por ser necesarios para el cumplimiento de obligaciones legales, la formulación, ejercicio y defensa de reclamaciones. Puede ejercitar los derechos de acceso, rectificación, o supresión, limitación de su tratamiento, oposición, portabilidad y a oponerse a decisiones individuales automatizadas."

    Public Const sPROTECCION_DATOS_PARRAFO_4 As String = ""

    Dim bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' Stays False while controls are refilled, so the TextChanged and CheckedChanged handlers do
    ''' not switch to edit mode during a load.
    ''' </summary>
    Dim p_PermitirEscribir As Boolean = False
    ''' <summary>
    ''' Background colour txtContrato gets while it has focus.
    ''' </summary>
    Dim bcolor As Color = Color.Yellow
#End Region
#Region "Eventos del Formulario"

    Private Sub frmProteccionDatos_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        chImprimir.Focus
    End Sub

    Private Sub frmProteccionDatos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Clearing the shared field lets the next Instance call create a fresh form once this one
        ' is closed.
        _Instance = Nothing

    End Sub

    Private Sub frmProteccionDatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Load runs after construction, so colorea already exists when its bar colour is read
        ' below.
        PantallaInicial()
        ' COLOREAR
        Me.BackColor = colorea.ObtenerColor_Barras

        ' Stacks the panels vertically. For example, Panel2 at 50 and frHijo at 300 high give
        ' frHijo.Top 51 and fr_botones.Top 352.
        frHijo.Top = Panel2.Height + 1
        fr_botones.Top = Panel2.Height + frHijo.Height + 2

    End Sub

#End Region

#Region "SUBRUTINAS Y FUNCIONES"

#Region "OPERACIONES VAD"

    Public Sub PantallaInicial()
        CargarContratoConfidencialidad()
    End Sub


    Public Sub CargarContratoConfidencialidad()
        p_PermitirEscribir = False

        txtContrato.Text = ""
        lblPiecontrato.Text = ""

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(SO(ProteccionDatos))


        If dt.Read = True Then

            ' A null or empty stored value produces a default text from three parts, with the
            ' company name from nombreEmpresa substituted into the first, and lblInfo is hidden.
            ' Otherwise the stored text is shown as is and lblInfo is visible.
            If IsDBNull(dt(SO(valor))) Or dt(SO(valor)).ToString.Length = 0 Then
                txtContrato.Text = txtContrato.Text & (vbCrLf)
                txtContrato.Text = txtContrato.Text & (vbCrLf)
                txtContrato.Text = txtContrato.Text & (SO(ProteccionDatosMasUno).Replace(SO(empresa), dt(SO(nombreEmpresa))))

                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbCrLf)
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbCrLf)
                txtContrato.Text = txtContrato.Text & (SO(ProteccionDatosMasDos))
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbCrLf)
                txtContrato.Text = txtContrato.Text & (SO(ProteccionDatosMasTres))
                txtContrato.Text = txtContrato.Text & (vbCrLf)
                txtContrato.Text = txtContrato.Text & (vbCrLf)
                lblInfo.Visible = False
            Else
                txtContrato.Text = IIf(IsDBNull(dt(SO(valor))), "", dt(SO(valor)))
                lblInfo.Visible = True
            End If

        End If
        dt.Close()

        ' Each checkbox depends only on whether its query returns at least one row. No column
        ' value is read.
        Dim sqlc As String = SO(ProteccionDatosBandeIm)
        dt = bd.ConsultaBD_DataTableReader(sqlc)
        If dt.Read = True Then
            chImprimir.Checked = True
        Else
            chImprimir.Checked = False
        End If
        dt.Close()

        Dim sqlc1 As String = SO(ProteccionDatosTicket)
        dt = bd.ConsultaBD_DataTableReader(sqlc1)
        If dt.Read = True Then
            chkticket.Checked = True
        Else
            chkticket.Checked = False
        End If
        dt.Close()


        Dim bor As Integer = Format(Date.Now, SO(DateFormat)).Length
        ' The loop runs from 0 to bor inclusive, so it appends bor + 1 spaces. A formatted date of
        ' length 10 gives 11 spaces before the date line.
        For n2 As Integer = 0 To bor
            lblPiecontrato.Text = lblPiecontrato.Text & (SO(space))
        Next
        lblPiecontrato.Text = lblPiecontrato.Text & (vbCrLf)


        lblPiecontrato.Text = lblPiecontrato.Text & Format(Date.Now, SO(DateFormat))
        lblPiecontrato.Text = lblPiecontrato.Text & (vbCrLf)
        lblPiecontrato.Text = lblPiecontrato.Text & ("")
        lblPiecontrato.Text = lblPiecontrato.Text & (vbCrLf)
        lblPiecontrato.Text = lblPiecontrato.Text & (vbCrLf)
        lblPiecontrato.Text = lblPiecontrato.Text & (vbCrLf)
        lblPiecontrato.Text = lblPiecontrato.Text & (vbCrLf)
        lblPiecontrato.Text = lblPiecontrato.Text & (vbCrLf)


        ' Edit tracking is turned back on only after every control has been filled.
        p_PermitirEscribir = True

    End Sub

#End Region

#End Region


#Region "EVENTOS DE LOS CONTROLES DE LOS FORMULARIOS"

#Region "BOTONES"



#End Region
#Region "METODOS DE ENTRADA"

    Private Sub txtContrato_GotFocus(sender As Object, e As EventArgs) Handles txtContrato.GotFocus
    End Sub

    Private Sub txtContrato_LostFocus(sender As Object, e As EventArgs) Handles txtContrato.LostFocus
    End Sub


    ' METODO ENTER ( PRESIONAR INTRO )
    Private Sub txtContrato_Enter(sender As Object, e As EventArgs) Handles txtContrato.GotFocus
        sender.BackColor = bcolor
    End Sub

    Private Sub textBox_Leave(sender As Object, e As EventArgs) Handles txtContrato.LostFocus
        sender.BackColor = Color.White
    End Sub

#Region "TextChanged"
    Private Sub txtContrato_TextChanged(sender As Object, e As EventArgs) Handles txtContrato.TextChanged
        ' Only changes made after loading reveal the save and cancel buttons.
        If p_PermitirEscribir Then
            ModoCambios()
        End If
    End Sub

    Public Sub ModoCambios()
        ' VISIBLE LOS BOTONES DE GUARDA_CANCELAR
        fm_boton.Visible = True

    End Sub


#End Region

#End Region


#End Region

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Cancelling discards edits by hiding the buttons and reloading the stored values.
        ModoVista()
    End Sub

    Private Sub ModoVista()
        ' INVISIBLE LOS BOTONES DE GUARDA_CANCELAR
        fm_boton.Visible = False

        'valores pantalla.
        CargarContratoConfidencialidad()
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        ' Single quotes are doubled before the text is wrapped in the quote pieces, so "d'Or" is
        ' sent as "d''Or" and the apostrophe stays inside the literal.
        bd.Update_BD_Local(SO(ProteccionDatosCampo), SO(valTicksSimple) & txtContrato.Text.Replace("'", "''") & SO(valTicksSimple_Coma), "")

        ' The row is deleted in both branches and re-inserted only when the box is checked. This
        ' matches the load side, which reads a box as checked when its query finds any row.
        If chImprimir.Checked Then
            bd.Delete_BD_Local(SO(idConfig), SO(ProteccionDatosBandeImw))
            bd.Insert_BD_Local(SO(ConfiguracionCentral), SO(ProteccionDatosBandeImValores), "")
        Else
            bd.Delete_BD_Local(SO(idConfig), SO(ProteccionDatosBandeImw))

        End If


        ' Same delete-then-insert pattern for the ticket setting, using its own condition and
        ' values.
        If chkticket.Checked Then
            bd.Delete_BD_Local(SO(idConfig), SO(ProteccionDatosBandeImo))
            bd.Insert_BD_Local(SO(ConfiguracionCentral), SO(ProteccionDatosTicketValores), "")
        Else
            bd.Delete_BD_Local(SO(idConfig), SO(ProteccionDatosBandeImo))

        End If

        ' Reloading after saving shows exactly what is now stored and hides the buttons again.
        ModoVista()

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Closing raises FormClosing, which releases the shared instance.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both checkboxes share this handler, so toggling either one after loading enters edit mode.
    ''' </summary>
    Private Sub chImprimir_CheckStateChanged(sender As Object, e As EventArgs) Handles chImprimir.CheckedChanged, chkticket.CheckedChanged
        If p_PermitirEscribir Then
            ModoCambios()
        End If
    End Sub

End Class
