''' <summary>
''' Shows a window for sending one SMS: the user picks or types a phone number, a sender name and a
''' text, and the form submits them through App.WebServiceClient and records the outcome with
''' App.DatabaseHelpers. One shared instance is handed out by Instance, and its constructor calls
''' lanzarPrincipal, which builds the controls and then colours, resizes and places the window. Load
''' fetches the send keys, fills the client's phone when a client code was given, and reads the
''' sender name and character balance. Clicking Aceptar validates the fields, checks the server and
''' balance, then calls EnviarMensaje, while a timer animates the progress bar and finally reveals
''' the result label.
''' </summary>
Public Class frmEnvioIndividual
#Region "DECLARACION VARIABLES"
  Private num_Pje_Enviados As Double
  Private num_Pje_presu As Double
  Dim cn As ConexionBD.ConexionBD
  Dim utilidades1 As Utilidades.Utilidades1
  Dim redimensiona As New Redimensionar.Redimensionar
  Dim color As Redimensionar.Colorear
  ''' <summary>
  ''' Holds the single open window; it is cleared on Salir and replaced when the previous one has
  ''' been disposed.
  ''' </summary>
  Private Shared unica_instancia As frmEnvioIndividual
  Private saldo_actual As Long = 0 ' si paga el cliente , resta caracteres, sino lleva al pasado
  ''' <summary>
  ''' A value of -1 means no client is chosen; the label and button swap checks compare against it.
  ''' </summary>
  Private codCliente As Long = -1
  ''' <summary>
  ''' Text placed in the message box on load, but only when a client code above zero was passed.
  ''' </summary>
  Private mensaje_ As String = ""
#End Region

#Region "Evento Singlenton"
  Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                                           ByVal posicion As Point, ByVal tamaño As Size,
                                           Optional ByVal _codCliente As Long = -1,
                                           Optional ByVal _mensaje As String = "") _
                                           As frmEnvioIndividual
    Get
      ' IsDisposed is checked because a closed form keeps its reference but can't be shown again.
      If unica_instancia Is Nothing OrElse unica_instancia.IsDisposed Then
        unica_instancia = New frmEnvioIndividual(_bd, _ut, posicion, tamaño, _codCliente, _mensaje)
      Else
        ' When a window already exists, only that window is brought to the front, and the new
        ' client code, message, position and size are ignored.
        unica_instancia.Activate()
      End If
      Return unica_instancia
    End Get
  End Property
  Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                 posicion As Point, tamaño As Size,
                 Optional ByVal _codCliente As Long = -1, Optional ByVal _mensaje As String = "")
    cn = _bd
    utilidades1 = _ut
    codCliente = _codCliente
    mensaje_ = _mensaje
    ' Every control access must come after this call, since lanzarPrincipal is where
    ' InitializeComponent runs.
    lanzarPrincipal(posicion, tamaño)

  End Sub
#End Region
#Region "CARGA RESOLUCION"
  Public Sub lanzarPrincipal(ByVal posicion As Point, ByVal tamaño As Size)
    InitializeComponent()
    ' color must be assigned here, before any focus event, because the GotFocus and LostFocus
    ' handlers read their colours from it.
    color = New Redimensionar.Colorear(cn.conexion, utilidades1.disco_num, utilidades1.proc)
    color.ColorearFormulario(Me)

    'ESTO ES PARA EL REDIMENSIONADO.-
    Dim redimensiona As New Redimensionar.Redimensionar
    ' Scales the form from its designer size to the requested size; the local redimensiona is used
    ' here instead of the field of the same name.
    redimensiona.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

    Me.Top = posicion.Y
    Me.Left = posicion.X


    'CARGAMOS LOS ESTILOS PRECONFIGURADOS.-
    'estilo de la letra
    App.DatabaseHelpers.AlternateColor = color.Obtenercolorletra
    App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor
  End Sub
#End Region

#Region "  Eventos  Controles"

  Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) _
    Handles cmd_Salir.Click
    ' Clearing the shared reference before closing makes the next Instance call build a fresh
    ' window.
    unica_instancia = Nothing
    Me.Close()
  End Sub
#Region "GotFocus Text_Telefono"
  Private Sub txtTelefono_GotFocus(sender As Object, e As EventArgs) Handles txtTelefono.GotFocus,
    txtRemitente.GotFocus, txtMensaje.GotFocus

    ' sender is typed Object, so BackColor is resolved at run time for each of the three text
    ' boxes.
    sender.BackColor = color.ObtenerColor_Foco
  End Sub
#End Region
#Region "KeyPress del Teléfono"
  Private Sub txtTelefono_KeyPress(sender As Object, e As KeyPressEventArgs) _
      Handles txtTelefono.KeyPress
    'no permitirá introducir nada q no sea numérico
    Dim Compro As New Comprobaciones.Comprobaciones
    e.KeyChar = Compro.textoSoloNumeros(e.KeyChar)
  End Sub
#End Region
#Region "LostFocus Text"
  Private Sub txtTelefono_LostFocus(sender As Object, e As EventArgs) Handles txtTelefono.LostFocus,
    txtRemitente.LostFocus, txtMensaje.LostFocus

    sender.BackColor = color.ObtenercolorTextBox
  End Sub
#End Region

  Private Sub cmdBuscarCliente_Click(sender As Object, e As EventArgs) _
    Handles cmdBuscarCliente.Click
    ' The client code and phone are reset before the search dialog opens, so cancelling leaves no
    ' client selected and the label won't come back on MouseLeave.
    codCliente = -1
    txtTelefono.Text = ""
    Dim resultado As Boolean = BuscarCliente()
    If resultado Then
      Dim reader As DataTableReader = cn.ConsultaBD_DataTableReader("select * from clientes where codCliente = " _
                                                                    + CStr(codCliente))
      If reader.Read Then
        txtTelefono.Text = IIf(IsDBNull(reader("Telefono")), "", reader("Telefono"))
        lblNomCliente.Text = IIf(IsDBNull(reader("Empresa")), "", reader("Empresa"))
        ' The name label is laid over the search button, 2 pixels lower, and the button is hidden,
        ' so the two swap in place.
        lblNomCliente.Location = cmdBuscarCliente.Location
        lblNomCliente.Top = lblNomCliente.Top + 2
        lblNomCliente.Visible = True
        cmdBuscarCliente.Visible = False
      End If
      reader.Close()
    End If
  End Sub
  Private Function BuscarCliente() As Boolean

    Dim ventana As New Clientes.frmBuscarClientes(cn, utilidades1)
    If ventana.ShowDialog = Windows.Forms.DialogResult.OK Then
      ' A returned code equal to "DETECT" counts as no selection even when the dialog returns OK;
      ' any other value is converted to the Long client code.
      If ventana.codigoSeleccionado <> "DETECT" Then  'esto es temporal para diferenciar si halló el cliente o ha pulsado aceptar directamente
        codCliente = ventana.codigoSeleccionado
        Return True
      End If
    End If
    Return False
  End Function
#Region "VISUALIZAR NOMBRE CLIENTE"
  ''' <summary>
  ''' Hovering the name shows the search button again so another client can be picked.
  ''' </summary>
  Private Sub lblNomCliente_MouseMove(sender As Object, e As MouseEventArgs) Handles lblNomCliente.MouseMove
    lblNomCliente.Visible = False
    cmdBuscarCliente.Visible = True
  End Sub
  Private Sub cmdBuscarCliente_MouseLeave(sender As Object, e As EventArgs) Handles cmdBuscarCliente.MouseLeave
    If codCliente > -1 Then
      lblNomCliente.Visible = True
      cmdBuscarCliente.Visible = False
    End If
  End Sub
#End Region

  Private Sub frmEnvioIndividual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' Both keys are loaded here because EnviarMensaje passes them to the web service.
    App.DatabaseHelpers.LoadCurrentSendKey(cn)
    App.DatabaseHelpers.LoadConfigSendKey(cn)
    ' Codes of zero and below skip the lookup, so a passed code of 0 fills neither the phone nor
    ' the message.
    If codCliente > 0 Then 'buscamos el teléfono del cliente
      Dim reader As DataTableReader = cn.ConsultaBD_DataTableReader("select * from clientes where codCliente = " _
                                                                    + CStr(codCliente))
      If reader.Read Then
        txtTelefono.Text = IIf(IsDBNull(reader("Telefono")), "", reader("Telefono"))
        lblNomCliente.Text = IIf(IsDBNull(reader("Empresa")), "", reader("Empresa"))
        lblNomCliente.Location = cmdBuscarCliente.Location
        lblNomCliente.Top = lblNomCliente.Top + 2
        lblNomCliente.Visible = True
        cmdBuscarCliente.Visible = False
      End If
      reader.Close()
      If mensaje_.Length > 0 Then txtMensaje.Text = mensaje_
    End If
    'ponemos el saldo del cliente
    puestaFondos()
  End Sub
#Region "ACTUALIZAR SALDO"
  ''' <summary>
  ''' Pone el saldo del cliente
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub puestaFondos()
    Dim reader As DataTableReader
    ' Only the first row of EmpresaUsuaria is read; its company name becomes the default sender
    ' and its SaldoCaracteres the balance, with null read as 0.
    reader = cn.ConsultaBD_DataTableReader("select * from EmpresaUsuaria")
    If reader.Read Then
      txtRemitente.Text = IIf(IsDBNull(reader("Empresa")), "", reader("Empresa"))
      ' The balance is read only once, at load, and nothing in this form lowers it after a send.
      saldo_actual = IIf(IsDBNull(reader("SaldoCaracteres")), 0, reader("SaldoCaracteres"))
    End If
    reader.Close()
  End Sub
#End Region
#Region "SELECCION DE PLANTILLAS"
  Private Sub cmdSeleccionPlantilla_Click(sender As Object, e As EventArgs) _
    Handles cmdSeleccionPlantilla.Click
    Dim ventana As New frmSeleccionPlantilla(cn, utilidades1, Me.Location, Me.Size)
    If ventana.ShowDialog = Windows.Forms.DialogResult.OK Then
      txtMensaje.Text = ventana._selectedTemplate
    End If
  End Sub
#End Region
#Region "DATOS COMPLETADOS"
  ''' <summary>
  ''' Fields are checked in the order sender, phone, message; only the first empty one gets a
  ''' message box and focus, so at most one warning appears per click.
  ''' </summary>
  Private Function ValidarDatosEnvio() As Boolean
    Dim retorno As Boolean = False
    If txtRemitente.Text.Length > 0 Then
      If txtTelefono.Text.Length > 0 Then
        If txtMensaje.Text.Length > 0 Then
          retorno = True
        Else
          MsgBox("Debe contener un mensaje", vbInformation, "Datos incompletos")
          txtMensaje.Focus()
        End If
      Else
        MsgBox("Debe contener un teléfono", vbInformation, "Datos incompletos")
        txtTelefono.Focus()
      End If
    Else
      MsgBox("Debe contener un remitente", vbInformation, "Datos incompletos")
      txtRemitente.Focus()
    End If
    Return retorno
  End Function

#End Region
  Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) _
    Handles cmdAceptar.Click
    Label10.Visible = True
    If ValidarDatosEnvio() Then ' todos los datos
      ' The server check runs before the balance check, so an unreachable server never reaches the
      ' frError panel.
      If App.DatabaseHelpers.IsServerReachable() Then
        ' A balance of 0 or less shows the frError panel in the place of frEnvio instead of
        ' sending.
        If saldo_actual >= 1 Then
          EnviarMensaje()
        Else
          frError.Location = frEnvio.Location
          frError.Visible = True
        End If

      Else
        MsgBox("No hay saldo. Necesita recargar saldo para enviar mensajes", vbInformation, "Recargar Saldo")
      End If
    End If
  End Sub
#Region "GENERAR INFORME"
  Private Sub cmdInforme_Click(sender As Object, e As EventArgs) Handles cmdInforme.Click
    Dim posicion As Point = New Point(Me.Location)
    Dim tam As Size = Me.Size
    Dim form As New frmInformes(cn, utilidades1, posicion, tam)
    form.Show()
  End Sub
#End Region
#Region "PrepararEnvio"
  ''' <summary>
  ''' prepara todo para mandar el SMS
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub EnviarMensaje()
    Dim id As String = ""
    Dim Error_ As String = ""
    Dim resultado As String = ""
    ' The progress bar is reset to 0 and the timer started before the request, so every send
    ' restarts the 100-tick animation.
    frError.Visible = False
    frEnvio.Visible = True
    tmrProgreso.Enabled = True
    ProgressBar1.Value = 0
    ProgressBar1.Visible = True
    ' Line breaks are removed from the text before sending, four optional fields are sent as empty
    ' strings, and resultado receives the reply that is parsed below.
    Dim retorno As Boolean = App.WebServiceClient.RequestWithOptionalFields(App.DatabaseHelpers.CurrentSendKey,
                                                                            App.DatabaseHelpers.ConfigSendKey,
                                                                            txtMensaje.Text.Replace(vbCrLf, ""),
                                                                            txtTelefono.Text,
                                                                            txtRemitente.Text,
                                                                            "",
                                                                            "",
                                                                            "",
                                                                            "",
                                                                            resultado)
    If retorno Then
      ' The reply is expected as "status|...|id". Field 0 is the status and field 2 is the id, so
      ' a reply with fewer than three fields leaves the id empty.
      Dim r() As String = Split(resultado, "|")
      If r.Length > 2 Then id = r(2)
      ' For a reply such as "2|x", the status is "2", the label reads "Imposible mandarse" and the
      ' id stays empty.
      Error_ = r(0)
      ' Statuses other than the five listed leave lblMensajeEnvio unchanged; status "3" shows the
      ' same frError panel as a zero balance.
      Select Case Error_
        Case "OK"
          lblMensajeEnvio.Text = "Sms enviado"
          Me.DialogResult = Windows.Forms.DialogResult.OK
        Case "0"
          lblMensajeEnvio.Text = "JAVA ERROR"
        Case "1"
          lblMensajeEnvio.Text = "Sintaxis url"
        Case "2"
          lblMensajeEnvio.Text = "Imposible mandarse"
        Case "3"
          frError.Location = frEnvio.Location
          frError.Visible = True
      End Select
      Dim cliente As String = ""
      ' The client text is filled only when no client was chosen; otherwise an empty string is
      ' stored alongside the client code.
      If codCliente <= -1 Then
        cliente = "ENVIADO SIN CLIENTE"
      End If
      ' A history row is written for every reply that comes back, whatever its status, with the
      ' status as the error field and the parsed id.
      App.DatabaseHelpers.InsertHistoryRecord(cn, codCliente, cliente, _
                           txtTelefono.Text, _
                           Error_, _
                           id, _
                           "OK", _
                           txtMensaje.Text, _
                           "OK", _
                           True)
      ' Runs only after the history insert, and only when the request returned True.
      App.DatabaseHelpers.SaveSequenceState(cn)
    End If
  End Sub

#End Region

#End Region

#Region "  Timer  Progreso  y Fade  "
  ''' <summary>
  ''' Each tick raises the bar by 1, so after 100 ticks it hides the bar, stops the timer and shows
  ''' the result label in the bar's place.
  ''' </summary>
  Private Sub tmrProgreso_Tick(sender As Object, e As EventArgs) Handles tmrProgreso.Tick
    'sacamos la barra de progreso
    If ProgressBar1.Value < 100 Then
      ProgressBar1.Value += 1
    Else
      ProgressBar1.Visible = False
      tmrProgreso.Enabled = False
      lblMensajeEnvio.Location = ProgressBar1.Location
      lblMensajeEnvio.Visible = True
    End If
  End Sub
#End Region

#Region "EVENTOS TAMAÑO TEXTO"
  Private Sub txtMensaje_TextChanged(sender As Object, e As EventArgs) Handles txtMensaje.TextChanged
    ' Shows how many of 150 characters remain; a 12-character text shows 138, and longer texts
    ' show negative numbers because typing isn't blocked.
    lblNumCaracteres.Text = CStr(150 - txtMensaje.Text.Length)
  End Sub
#End Region

#Region "TOTALIZAR CARACTERES"
  Private Sub txtMensaje_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMensaje.KeyPress
    If e.KeyChar = "§" Or e.KeyChar = "ç" Or e.KeyChar = "ñ" Or e.KeyChar = "^" Or e.KeyChar = "´" Or
       e.KeyChar = "`" Or e.KeyChar = "]" Or e.KeyChar = "*" Or e.KeyChar = "{" Or e.KeyChar = "}" Or
       e.KeyChar = "º" Or e.KeyChar = "ª" Then
      ' Replacing the key with ChrW(0) stops the listed characters from being typed into the
      ' message.
      e.KeyChar = ChrW(0)
    End If
  End Sub

#End Region
End Class
