' Presents a window for composing and sending an HTML e-mail. The constructors obtain a database
' connection and a utilities object, resize and color the form, and pick a value for Traducir from
' the connection string. On load, the sender label is filled from a database query, and the
' recipient and body may be prefilled from constructor arguments. The send button validates both
' addresses and a non-empty body, then passes the fields to an Envio object. The shared Instance
' property keeps at most one live window.
#Region "Imports"
Imports ConexionBD
Imports Redimensionar
Imports EnvioEmail
#End Region
Public Class FrmEnvioCorreo

#Region "Declaraciones"
    Private redimensionador As Redimensionar.Redimensionar
    Private colFrm As Redimensionar.Colorear
    Private ut_e As Utilidades.Utilidades1
    ''' <summary>
    ''' Default value, replaced by the constructors when the connection string matches one of two
    ''' table strings.
    ''' </summary>
    Private Traducir As String = StringTable2.GetString(105639)
    Private txtDes As String = ""
    Private Destino As String = ""
    ''' <summary>
    ''' The single window handed out by Instance; a new one is built once this is Nothing or
    ''' disposed.
    ''' </summary>
    Private Shared mInstancia As FrmEnvioCorreo
    Private bd As ConexionBD.ConexionBD

    ''' <summary>
    ''' The sender address is whatever Load put in the label, trimmed; bt_Enviar_Click uses it both
    ''' as the sender and as the last Envio argument.
    ''' </summary>
    Public ReadOnly Property Remitente As String
        Get
            Return lblRemitente.Text.Trim
        End Get
    End Property
    Public ReadOnly Property Destinatario As String
        Get
            Return Me.txtDestinatario.Text.Trim
        End Get
    End Property
    Public ReadOnly Property Asunto As String
        Get
            Return Me.txtAsunto.Text.Trim
        End Get
    End Property

    Public Shared Property estado As Integer

#End Region

#Region "Singleton"
    ''' <summary>
    ''' Stores the caller's connection and utilities before InitializeComponent because Colorear
    ''' needs bd; _correo and _mensaje are kept for Load to prefill. Resizing runs after
    ''' InitializeComponent so it starts from the designer's Width and Height.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, Optional _correo As String = "", Optional _mensaje As String = "")
        Me.bd = _bd
        Me.ut_e = _ut
        Me.Destino = _correo
        Me.txtDes = _mensaje
        InitializeComponent()
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colFrm = New Redimensionar.Colorear(Me.bd.conexion, ut_e.disco_num, ut_e.proc)
        Me.colFrm.ColorearFormulario(Me)
        ' The connection string is uppercased before both checks, and the first match wins; if
        ' neither matches, the declared default stays.
        If UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105664)) = True Then
            Traducir = StringTable2.GetString(105705)
        ElseIf UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105734)) = True Then
            Traducir = StringTable2.GetString(107289)
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds Utilidades1 with the application startup path, then
    ''' repeats the same sizing, coloring and Traducir steps.
    ''' </summary>
    Public Sub New()
        Me.bd = ConexionBD.ConexionBD.AbrirConexion()
        Me.ut_e = New Utilidades.Utilidades1(Me.bd.conexion, StringTable2.GetString(107300), StringTable2.GetString(107321), StringTable2.GetString(107342), Application.StartupPath)
        InitializeComponent()
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colFrm = New Redimensionar.Colorear(Me.bd.conexion, ut_e.disco_num, ut_e.proc)
        Me.colFrm.ColorearFormulario(Me)
        If UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105664)) = True Then
            Traducir = StringTable2.GetString(105705)
        ElseIf UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105734)) = True Then
            Traducir = StringTable2.GetString(107289)
        End If
    End Sub

    ''' <summary>
    ''' When a live window exists, it is only activated and returned, and the arguments are ignored.
    ''' A second call with another address therefore does not change the prefilled recipient.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, Optional _correo As String = "", Optional _mensaje As String = "") As FrmEnvioCorreo
        Get
            If mInstancia Is Nothing OrElse mInstancia.IsDisposed Then
                mInstancia = New FrmEnvioCorreo(_bd, _ut, _correo, _mensaje)
            Else
                mInstancia.Activate()
            End If
            Return mInstancia
        End Get
    End Property

#End Region

#Region "Funciones"

    Private Sub bt_Enviar_Click(sender As Object, e As EventArgs) Handles bt_Enviar.Click
        Try
            ' And evaluates every operand, so with both addresses invalid, Validaciones shows its
            ' message twice and the message below is shown as well.
            If Validaciones(Destinatario) And Validaciones(Remitente) And editor.BodyHtml.Length > 0 Then
                Me.lblEnviado.Visible = False
                Dim m_envio As New Envio(Remitente, "", "", "", Asunto, editor.BodyHtml, Destinatario, Nothing, Me.bd, Remitente)
                Dim e_env As Boolean = m_envio.Enviar
                ' Shown only when Enviar returns True. An exception from the send skips this line and leaves
                ' the label hidden.
                Me.lblEnviado.Visible = e_env
            Else
                MessageBox.Show(StringTable2.GetString(112916))
            End If
        Catch ex As Exception
            ' Any failure, including from Enviar, is reported as the exception text, and the form
            ' stays open.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Needs non-empty text containing the first separator, with non-empty pieces before and after
    ''' its first occurrence. That second piece must contain the second separator, with non-empty
    ''' text before and after its first occurrence; pieces beyond these are not examined. Empty
    ''' input fails at once. On failure an information box is shown and False is returned.
    ''' </summary>
    Private Function Validaciones(ByVal _correoCadena As String) As Boolean
        Dim _CorreoValido As Boolean = False
        If _correoCadena.Length > 0 Then
            If _correoCadena.Contains(StringTable2.GetString(86586)) = True Then
                Dim _TextoIzquierdo As String = Split(_correoCadena, StringTable2.GetString(86586))(0)
                Dim _TextoDerecho As String = Split(_correoCadena, StringTable2.GetString(86586))(1)
                If _TextoIzquierdo.Length > 0 And _TextoDerecho.Length > 0 Then
                    If _TextoDerecho.Contains(StringTable2.GetString(86589)) = True Then
                        If Split(_TextoDerecho, StringTable2.GetString(86589))(0).Length > 0 And Split(_TextoDerecho, StringTable2.GetString(86589))(1).Length > 0 Then
                            _CorreoValido = True
                        End If
                    End If
                End If
            End If
        End If

        If _CorreoValido = False Then
            MsgBox(StringTable2.GetString(112965), MsgBoxStyle.Information, StringTable2.GetString(86691))
        End If
        Return _CorreoValido
    End Function

    Private Sub FrmEnvioCorreo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Puts the bottom separator panel 20 pixels above the bottom of the primary screen's
        ' working area.
        SeparacionPanelInferior.Top = Screen.PrimaryScreen.WorkingArea.Height - SeparacionPanelInferior.Size.Height - 20
        Me.editor.BodyHtml = ""
        Me.lblRemitente.Text = ""
        ' Text from the first row of the query, or empty when there is no row or the value is
        ' null.
        Me.lblRemitente.Text = DatosIdioma

        Me.txtDestinatario.Focus()
        ' Prefilling happens only for non-empty constructor arguments, so the parameterless form
        ' starts blank.
        If Me.Destino.Length > 0 Then Me.txtDestinatario.Text = Me.Destino
        ' The message goes in as plain body text after BodyHtml was cleared above.
        If Me.txtDes.Length > 0 Then Me.editor.BodyText = Me.txtDes
    End Sub

    ''' <summary>
    ''' Reads only the first row, and null counts fall back to a table string. The labels become
    ''' visible only when a row exists, and the reader is closed either way.
    ''' </summary>
    Public Sub CargarDatos()
        Dim dtr As DataTableReader
        Dim consulta As String = StringTable2.GetString(99147)
        dtr = Me.bd.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            Me.lblID.Text = IIf(IsDBNull(dtr.Item(StringTable2.GetString(99214))), "", dtr.Item(StringTable2.GetString(99214)))
            Me.lblDisponibles.Text = IIf(IsDBNull(dtr.Item(StringTable2.GetString(100300))), StringTable2.GetString(106954), dtr.Item(StringTable2.GetString(100300)))
            Me.lblEnviados.Text = IIf(IsDBNull(dtr.Item(StringTable2.GetString(106957))), StringTable2.GetString(106954), dtr.Item(StringTable2.GetString(106957)))
            Me.lblID.Visible = True
            Me.lblDisponibles.Visible = True
            Me.lblEnviados.Visible = True
            Me.Label5.Visible = True
            Me.Label7.Visible = True
            Me.Label9.Visible = True
        End If
        dtr.Close()
    End Sub

    Private Function DatosIdioma() As String
        Dim _Valor As String = ""
        Dim consulta As String = StringTable2.GetString(113070)
        Dim dtr As DataTableReader = Me.bd.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            _Valor = IIf(IsDBNull(dtr.Item(StringTable2.GetString(99241))), "", dtr.Item(StringTable2.GetString(99241)))
        End If
        dtr.Close()
        Return _Valor
    End Function

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub

    Private Sub txtAsunto_GotFocus(sender As Object, e As EventArgs) Handles txtAsunto.GotFocus, txtDestinatario.GotFocus
        ' sender is typed Object, so BackColor and SelectAll resolve by late binding; this handler
        ' serves both text boxes.
        sender.BackColor = Me.colFrm.ObtenerColor_Foco
        sender.Selectall()
    End Sub

    Private Sub txtAsunto_LostFocus(sender As Object, e As EventArgs) Handles txtAsunto.LostFocus, txtDestinatario.LostFocus
        ' Restores the normal text box color set by Colorear when focus leaves.
        sender.BackColor = Me.colFrm.ObtenercolorTextBox
    End Sub

#End Region


End Class
