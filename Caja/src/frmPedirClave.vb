Imports Caja.Lookup
Imports ConexionBD
Imports PanelTactil
Public Class frmPedirClave
    ''' <summary>
    ''' Read once per form instance, but the constructor overwrites it with its ClaveDireccion
    ''' argument, so the argument decides which key is asked for.
    ''' </summary>
    Private pedirClaveDirector As Boolean = CBool(Valor_Propiedad("pedirclavedirector"))
    ''' <summary>
    ''' The failed-attempt counter starts from this stored property value rather than zero, so a
    ''' higher start leaves fewer tries before the form closes with No.
    ''' </summary>
    Private numClavesIncorrectas As Integer = Valor_Propiedad("numclavesincorrectas")

    ''' <summary>
    ''' InitializeComponent runs inside lanzarPrincipal, so the controls exist before the Load
    ''' handler reads pedirClaveDirector.
    ''' </summary>
    Sub New(posicion As Point, tamaño As Size, ClaveDireccion As Boolean)

        lanzarPrincipal(tamaño, posicion)
        pedirClaveDirector = ClaveDireccion
    End Sub

    ''' <summary>
    ''' Stays UsuarioPredeterminado unless an employee key is accepted, so callers reading Valor
    ''' after any other result get that default.
    ''' </summary>
    Private _valor As Object = UsuarioPredeterminado

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        Call InitializeComponent()
        AppState.ColorSettings.ColorearFormulario(Me)
        ' Scales the form and its controls from the designer size to the size the caller passed
        ' in, then places it at the given point.
        AppState.redimensionarFormulario.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ColorFocoTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClave.GotFocus, txtClaveEmpleado.GotFocus
        Dim objTextBox As TextBox = CType(sender, TextBox)
        objTextBox.BackColor = AppState.ColorSettings.ObtenerColor_Foco
        objTextBox.SelectAll()
    End Sub

    ''' <summary>
    ''' Shows only one frame: the director frame, or the employee frame moved onto the director
    ''' frame's spot with the employee panel filled.
    ''' </summary>
    Private Sub Validar(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If pedirClaveDirector Then
            'requiere clave del director
            frDirector.Visible = True
        Else
            'requiere la contraseña del empleado
            frEmpleado.Location = frDirector.Location
            lblEmpSeleccionado.Text = ""
            Call CargarPanelEmpleados()
            frEmpleado.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each panel object gets the current image mode and this form's click handler before the whole
    ''' list is handed to the panel for display.
    ''' </summary>
    Private Sub CargarPanelEmpleados()
        For Each regObjeto In AppState.listEmpleados
            With CType(regObjeto, ObjetoPanel)
                .MostrarImagen = CInt(AppState.ModoMostrarImagenesPanelTactil)
                AddHandler .ClickBoton, AddressOf addhandler_click
            End With
        Next
        panelEmpleados.MostrarLista(AppState.listEmpleados)
    End Sub

    ''' <summary>
    ''' The panel objects live in the shared AppState list and outlive this form, so the handlers
    ''' added in CargarPanelEmpleados are detached here to stop a closed form from still receiving
    ''' clicks.
    ''' </summary>
    Private Sub frmPedirClave_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        For Each regObjeto In AppState.listEmpleados
            RemoveHandler CType(regObjeto, ObjetoPanel).ClickBoton, AddressOf addhandler_click
        Next
    End Sub

    Private Sub FormShow(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        txtClave.Focus()
    End Sub
    ''' <summary>
    ''' Results are OK for a correct director key, Yes with Valor set for a correct employee key,
    ''' and No once failures reach the limit. For example, with a start of 0 and a limit of 3, the
    ''' first two failures show a message and the third closes the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If pedirClaveDirector Then
            If claveDirectorCorrecta(txtClave.Text) Then
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                numClavesIncorrectas = numClavesIncorrectas + 1
                If numClavesIncorrectas < AppState.redimensionarFormulario.num_intentos_mal_clave Then
                    MsgBox("Clave incorrecta", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Else
                    DialogResult = Windows.Forms.DialogResult.No
                    Me.Close()
                End If

            End If
        Else
            'requiere la contraseña del empleado
            If lblEmpSeleccionado.Tag Is UsuarioPredeterminado Then
                MsgBox("No has seleccionado ningún empleado", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Selección")
            Else
                ' The expected key is the one stored in the Tag by addhandler_click when the
                ' employee was picked.
                If txtClaveEmpleado.Text = txtClaveEmpleado.Tag Then
                    _valor = lblEmpSeleccionado.Tag
                    DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()
                Else
                    numClavesIncorrectas = numClavesIncorrectas + 1
                    If numClavesIncorrectas < AppState.redimensionarFormulario.num_intentos_mal_clave Then
                        MsgBox("Clave incorrecta", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    Else
                        DialogResult = Windows.Forms.DialogResult.No
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the first Administrador row by idEmpleado is compared; with no such row the result
    ''' stays False, and the reader is closed before returning.
    ''' </summary>
    Private Function claveDirectorCorrecta(ByVal clave As String) As Boolean
        Dim correcta As Boolean = False
        Dim DatosDirector As OleDb.OleDbDataReader = AppState.Database.ConsultaBD("Select Clave from Empleado where Cargo='Administrador' Order by idEmpleado")
        If DatosDirector.Read Then
            If DatosDirector.Item("Clave").ToString.CompareTo(clave) = 0 Then
                correcta = True
            End If
        End If
        DatosDirector.Close()
        Return correcta
    End Function

    ''' <summary>
    ''' Builds the label from the first name plus the surname's initial, so "Luis" "Pérez" shows
    ''' "Luis P.", and keeps the employee and its key in the Tags that Button1_Click checks.
    ''' </summary>
    Private Sub addhandler_click(sender As Object, obj As ObjetoPanel)
        Dim objeto As New ObjetoPanel
        objeto = obj
        Dim empleado As AppState.CajaInfo = objeto.Valor
        lblEmpSeleccionado.Text = If(String.IsNullOrEmpty(empleado.Apellidos), empleado.Nombre, empleado.Nombre & " " & empleado.Apellidos.Substring(0, 1) & ".")
        lblEmpSeleccionado.Tag = empleado
        txtClaveEmpleado.Tag = empleado.Clave
        txtClaveEmpleado.Focus()
    End Sub

    ''' <summary>
    ''' Enter in either key box runs the same check as the accept button.
    ''' </summary>
    Private Sub txtClave_keypress(sender As Object, e As KeyPressEventArgs) Handles txtClave.KeyPress, txtClaveEmpleado.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Button1_Click(sender, Nothing)
        End If
    End Sub

    Public Property Valor As Object
        Get
            Return _valor
        End Get
        Set(value As Object)
            _valor = value
        End Set
    End Property
End Class
