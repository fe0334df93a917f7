' Loads, edits and saves the data-protection contract text held in CLIENTE_CONTRATO, along with
' its print flag. On load, the stored text is shown; if it is empty, a default text is built from
' the fixed paragraphs and the NOMBRE and SI columns. The caOEntabla flag stays False while the
' controls are being filled, so those programmatic changes do not open the accept/cancel panel;
' only later user edits do. Accepting writes the text and flag, then reloads; cancelling just
' reloads.
Imports System.Data.OleDb

Partial Public Class frm_ContratoConfi
    Dim c As Redimensionar.Colorear

    'Variables ______________________________________________________________________
    'Gestion de Conexion y Datos
    Dim util As Utilidades.Utilidades1
    Dim NACTUALIZACIONES As String = "Actualizaciones"

#Region " Instancia Unica "
    ''' <summary>
    ''' Holds the one open form handed out by Instance; the FormClosing handler clears it, so the
    ''' next call builds a new form.
    ''' </summary>
    Private Shared InstanciaUnica As frm_ContratoConfi

#End Region

    Dim diBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Guard flag for change handlers: False while CargarContratoConfidencialidad fills the
    ''' controls, True once it finishes.
    ''' </summary>
    Dim caOEntabla As Boolean
    Dim colorFoco As Color = Color.Yellow
    ''' <summary>
    ''' Keeps the contract box's background from before it got focus, so LostFocus can put it back
    ''' after the yellow highlight.
    ''' </summary>
    Dim colorFondoContrato As Color

    'CADENAS FIJAS EN CONTRATO NUEVAS
    Public Const sPROTECCION_DATOS_PARRAFO_1 As String = "      En cumplimiento al Reglamento (UE) 2016/679 del Parlamento Europeo de Protección de datos Personales " & _
        "se le informa que los datos que con fines promocionales, comerciales y publicitarios se recaban a través de " & _
        "este formulario serán incorporados al fichero de Clientes de la mercantil "
    Public Const sPROTECCION_DATOS_PARRAFO_2 As String = " como destinataria y responsable del fichero, " & _
        "se obliga a adoptar los medios y medidas de seguridad oportunos para la  salvaguarda de los datos aquí recabados. " & _
        "Los derechos de acceso, cancelación, rectificación y oposición que le asisten podrán ejercitarse en: "
    Public Const sPROTECCION_DATOS_PARRAFO_3 As String = "      *La cumplimentación de este formulario permite beneficiarse de las promociones y ofertas " & _
        "comerciales que se realicen, y supone su consentimiento para la comunicación de éstas tanto por medios tradicionales como  electrónicos."
    Public Const sPROTECCION_DATOS_PARRAFO_4 As String = "Firma del Cliente"
    '________________________________________________________________________________


#Region " Inicialización "

    ''' <summary>
    ''' Uses a connection and utilities supplied by the caller; both fields are set before
    ''' FinalizarConstruccion, which reads them.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        MyBase.New()
        util = _ut
        diBD = _bd
        FinalizarConstruccion()
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds the utilities object on it before finishing
    ''' construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        diBD = ConexionBD.ConexionBD.AbrirConexion
        util = New Utilidades.Utilidades1(diBD.conexion, "SPGESTION", "COMUN", "", Application.StartupPath)

        FinalizarConstruccion()
    End Sub

    ''' <summary>
    ''' Returns the existing form and brings it to the front, or creates one with the given
    ''' connection when none is open; the arguments are ignored if a form already exists.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frm_ContratoConfi
        Get
            If InstanciaUnica Is Nothing Then
                InstanciaUnica = New frm_ContratoConfi(_bd, _ut)
            Else
                InstanciaUnica.Activate()
            End If
            Return InstanciaUnica
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run first, because the resizer and the colourer work on the created
    ''' controls. The colourer is stored in c for later use by the Load handler.
    ''' </summary>
    Private Sub FinalizarConstruccion()
        InitializeComponent()
        Dim re As New Redimensionar.Redimensionar
        re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Connection strings containing "umami" or "previo" (case-insensitive) switch the updates
        ' table name to the _SP variant.
        If LCase(diBD.conexion.ConnectionString).Contains("umami") Or LCase(diBD.conexion.ConnectionString).Contains("previo") Then
            NACTUALIZACIONES = "Actualizaciones_SP"
        End If
        Me.c = New Redimensionar.Colorear(Me.diBD.conexion, Me.util.disco_num, Me.util.proc)
        Me.c.ColorearFormulario(Me)
        iniciarFormularios()
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub frm_ContratoConfi_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        chImprimir.Focus()
    End Sub

    Private Sub frm_ContratoConfi_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        InstanciaUnica = Nothing
    End Sub

    Private Sub frm_ContratoConfi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PantallaInicial()
        'Color Form 
        Me.BackColor = Me.c.ObtenerColor_Barras

        ' Stacks the panels: frHijo sits 5 pixels below Panel2, and fr_botones sits 10 pixels
        ' below both.
        frHijo.Top = Panel2.Height + 5

        fr_botones.Top = Panel2.Height + frHijo.Height + 10
    End Sub


    Public Sub PantallaInicial()
        CargarContratoConfidencialidad()
    End Sub
#End Region


    ''' <summary>
    ''' Only the first row of CLIENTE_CONTRATO is read; if there is none, the contract box stays
    ''' empty and the checkbox keeps its current state.
    ''' </summary>
    Public Sub CargarContratoConfidencialidad()
        Dim dataReader As OleDbDataReader
        caOEntabla = False
        txtContrato.Text = ""
        dataReader = diBD.ConsultaBD("Select mcontrato,IMPRIMIR_CONTRATO,NOMBRE,SI From CLIENTE_CONTRATO")
        If dataReader.Read Then
            chImprimir.Checked = dataReader("Imprimir_contrato")
            ' A null or empty stored text gets the default wording, with the company name from
            ' NOMBRE placed after paragraphs 1 and 2 and the SI column on its own line. lblInfo is
            ' shown only in this case.
            If IsDBNull(dataReader("mcontrato")) Or dataReader("mcontrato").ToString.Length = 0 Then
                txtContrato.Text = txtContrato.Text & vbLf
                txtContrato.Text = txtContrato.Text & vbLf
                txtContrato.Text = txtContrato.Text & sPROTECCION_DATOS_PARRAFO_1 & dataReader("NOMBRE")
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbLf
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbLf
                txtContrato.Text = txtContrato.Text & dataReader("NOMBRE") & sPROTECCION_DATOS_PARRAFO_2
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbLf
                txtContrato.Text = txtContrato.Text & dataReader("SI")
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbLf
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbLf

                txtContrato.Text = txtContrato.Text & sPROTECCION_DATOS_PARRAFO_3
                txtContrato.Text = txtContrato.Text & vbLf
                txtContrato.Text = txtContrato.Text & vbLf
                lblInfo.Visible = True
            Else
                txtContrato.Text = IIf(IsDBNull(dataReader("mcontrato")), "", dataReader("mcontrato"))
                lblInfo.Visible = False
            End If
        End If
        dataReader.Close()
        ' The signature line is one underscore longer than the date, since the loop runs from 0 to
        ' the length inclusive; "dd/MM/yyyy" gives 10 characters, so 11 underscores.
        Dim piecontrato As Integer = Format(System.DateTime.Now, "dd/MM/yyyy").Length
        lblPiecontrato.Text = ""
        For index = 0 To piecontrato
            lblPiecontrato.Text = lblPiecontrato.Text & "_"
        Next

        lblPiecontrato.Text = lblPiecontrato.Text & vbLf
        lblPiecontrato.Text = lblPiecontrato.Text & Format(System.DateTime.Now, "dd/MM/yyyy")
        lblPiecontrato.Text = lblPiecontrato.Text & vbLf
        lblPiecontrato.Text = lblPiecontrato.Text & sPROTECCION_DATOS_PARRAFO_4
        lblPiecontrato.Text = lblPiecontrato.Text & vbLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbLf
        ' Set only after every control is filled, so the TextChanged and CheckedChanged events
        ' fired by the load itself do not show the panel.
        caOEntabla = True
    End Sub

    Private Sub DatosCliente_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DatosCliente_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtContrato_GotFocus(sender As Object, e As System.EventArgs) Handles txtContrato.GotFocus
        colorFondoContrato = sender.BackColor
        sender.BackColor = Me.colorFoco
    End Sub

    Private Sub txtContrato_LostFocus(sender As Object, e As System.EventArgs) Handles txtContrato.LostFocus
        sender.BackColor = colorFondoContrato
    End Sub

    Private Sub txtContrato_TextChanged(sender As Object, e As System.EventArgs) Handles txtContrato.TextChanged
        ' Any user edit after loading reveals the accept/cancel panel.
        If caOEntabla = True Then ModoCambios()
    End Sub


    Public Sub ModoCambios()
        fm_boton.Visible = True
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As System.EventArgs) Handles cmdCancelar.Click
        ModoNavegacion()
    End Sub

    ''' <summary>
    ''' Hides the panel and re-reads the database, which discards unsaved edits after cancel and
    ''' shows the saved values after accept.
    ''' </summary>
    Private Sub ModoNavegacion()
        fm_boton.Visible = False
        CargarContratoConfidencialidad()
    End Sub

    Private Sub cmdAceptar_Click(sender As System.Object, e As System.EventArgs) Handles cmdAceptar.Click
        ' Positional OleDb parameters are bound in the order added: text first, flag second. With
        ' no WHERE clause, every row in CLIENTE_CONTRATO gets these values.
        Using cmd As New OleDbCommand("UPDATE CLIENTE_CONTRATO SET MCONTRATO = ?, IMPRIMIR_CONTRATO = ?", diBD.conexion)
            cmd.Parameters.AddWithValue("MCONTRATO", txtContrato.Text)
            cmd.Parameters.AddWithValue("IMPRIMIR_CONTRATO", chImprimir.Checked)
            cmd.ExecuteNonQuery()
        End Using
        ModoNavegacion()
    End Sub

    Private Sub chImprimir_CheckedChanged(sender As Object, e As System.EventArgs) Handles chImprimir.CheckedChanged
        If caOEntabla = True Then ModoCambios()
    End Sub
End Class
