' Collects a user's email and reason for changing the terminal equipment, reports them to a remote
' registration service, and then runs local repair and registration steps. The confirm handler
' validates the email and asks for confirmation, then calls Enviar. Enviar reads the user id and
' the client lid through the shared Embedded.NumberGenerator.Connection, builds eleven name/value
' pairs and passes them to EnviarMail, which sends them as a GET query string. Afterwards the
' input panel is replaced by a wait box whose timer drives a progress bar to the closing message.
Imports Utilidades
Imports System.IO
Imports System.Data.OleDb
Imports System.Web
Imports System.Net
Partial Public Class frmCambioEquipo
    ''' <summary>
    ''' Set by Enviar from the Clientes row whose cli matches; it keeps its previous value when no
    ''' row is found.
    ''' </summary>
    Dim _lid As String
    Dim _utilidades As Utilidades.Utilidades1

    Public Sub New(_ut As Utilidades.Utilidades1)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        _utilidades = _ut
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim _red As New Redimensionar.Redimensionar()
        ' Rescales the form from its design size to the primary screen's working area.
        _red.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Private Function ValidarMail(ByVal sMail As String) As Boolean
        Dim bRet As Boolean = False
        If sMail <> "" Then
            If InStr(1, sMail, "@") > 0 Then
                If InStr(InStr(1, sMail, "@"), sMail, ".") > 0 Then bRet = True
            End If
        End If
        Return bRet
    End Function

    Private Sub cmdEnvio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnvio.Click
        'verifico que el mail sea válido
        If ValidarMail(txtEmail.Text) = True Then
            Dim nRet As Object
            Dim blnRet As Boolean
            nRet = MsgBox(" Correcto el email registrado ?! QUIERES proceder a modificar los datos del equipo terminal ?" & vbNewLine & vbNewLine & "El email será usado para mantener firma digital confiable y válida sólo entre Ud. y el centro de servicio Zenvaro. Es un elemento primordial con fines de validación de la persona frente a Zenvaro." & vbNewLine & vbNewLine & "Gracias por su comprensión y utilizar commsUX CLOUD.", vbYesNo + vbExclamation, "EMAIL : confirmación y registro de email certificado !")
            If nRet = vbYes Then
                ' Enviar runs first, so if the web request throws, the repair scripts,
                ' registration and marker files are all skipped.
                Enviar()
                _utilidades.RepararDatosTerminal("Resources.Scripts.script_RepararDatoCliUsuarios.sql")
                _utilidades.RepararDatosTerminal("Resources.Scripts.script_RepararAsentamientos.sql")
                _utilidades.RegOkWin()
                ' Both marker files are created in the application's startup folder.
                blnRet = _utilidades.crearArchivo(Path.Combine(Application.StartupPath, "bin_exit.mgr"))
                _utilidades.crearArchivo(Path.Combine(Application.StartupPath, "bin_reiniciarapp.msg"))
                Me.Panel2.Visible = False
                ' Puts the wait box where the hidden panel was.
                Me.frEspera.Left = Me.Panel2.Left : Me.frEspera.Top = Me.Panel2.Top
                Me.frEspera.Visible = True          'muestro el cuadro de espera
                Me.tmrEspera.Enabled = True         'habilito el timer
            End If
        Else
            Dim aMj As MsgBoxResult = _
            MsgBox("El texto de correo electrónico no es correcto. Por favor verifica e intente nuevamente.", MsgBoxStyle.Exclamation, "commsUX CLOUD")
            txtEmail.Focus()
        End If
    End Sub

    Public Sub Enviar()
        Dim _html As String = ""
        ' A bound of 10 gives eleven slots, 0 to 10, and all of them are filled below.
        Dim _fields(10) As String
        Dim _values(10) As String
        Dim _tipoLicencia As Integer = _utilidades.ObtenerTipoLic()
        Dim _id As String = ""
        Dim _pais As String
        ' _id stays empty if the table has no rows or the max is NULL. It is sent as both "de" and
        ' "para".
        Dim _cons As String = "select max(cli_usuario) as lid from cli_usuarios"
        Dim cmb1 As OleDbCommand = New OleDbCommand(_cons, Embedded.NumberGenerator.Connection)
        Dim reg1 As OleDbDataReader = cmb1.ExecuteReader
        If reg1.Read() AndAlso Not reg1.IsDBNull(0) Then _id = CStr(reg1(0))
        reg1.Close() : cmb1.Dispose()
        _cons = "Select lid from Clientes WHERE cli = ?"
        cmb1 = New OleDbCommand(_cons, Embedded.NumberGenerator.Connection)
        ' OleDb binds "?" placeholders by position, so the "@cli" name is ignored. The value is
        ' the process code joined to the reference text.
        cmb1.Parameters.AddWithValue("@cli", Embedded.NumberGenerator.ProcessCode & Embedded.NumberGenerator.ReferenceText)
        reg1 = cmb1.ExecuteReader
        If reg1.Read() Then _lid = CStr(reg1("lid"))
        reg1.Close() : cmb1.Dispose()
        _pais = System.Globalization.RegionInfo.CurrentRegion.ToString()
        _fields(0) = "SUSCRIBER:WIN_SERVICE WEB MODIFICATIONS"
        _values(0) = Embedded.NumberGenerator.ProcessCode
        _fields(1) = "unidad"
        _values(1) = Embedded.NumberGenerator.UnitCode
        _fields(2) = "de"
        _values(2) = _id
        _fields(3) = "para"
        _values(3) = _id
        _fields(4) = "email"
        _values(4) = txtEmail.Text        'e-mail del usuario
        _fields(5) = "motivo"
        _values(5) = txtMotivo.Text       'mensaje del usuario
        _fields(6) = "pais"
        _values(6) = _pais
        _fields(7) = "modo"
        ' A mode of "CLOUD" gives "Web: CLOUD", and any other mode gives "Desktop: " followed by
        ' that mode.
        _values(7) = CStr(IIf(Embedded.NumberGenerator.ActiveMode = "CLOUD", "Web: " & Embedded.NumberGenerator.ActiveMode, "Desktop: " & Embedded.NumberGenerator.ActiveMode))
        _fields(8) = "lid"
        _values(8) = _lid
        _fields(9) = "licencia"
        _values(9) = CStr(_tipoLicencia)  'tipo de licencia
        _fields(10) = "fecha"
        ' The date is formatted with the current culture.
        _values(10) = DateTime.Now.ToShortDateString
        'enviamos el mail y en caso de error retorna false.
        Dim blnEnvio As Boolean = EnviarMail(My.Settings.ServicioRegistro & "suscripciones/modificacion.php?", _fields, _values, _html)
    End Sub

    Private Function EnviarMail(ByVal _webmail As String, ByVal _fields() As String, ByVal _values() As String, ByRef _retornoDatos As String) As Boolean
        EnviarMail = False
        If _fields.Length > 0 Then
            Dim cad As String = ""
            Dim _pp As String
            For cont As Long = 0 To CLng(_fields.Length) - 1 Step 1
                ' Only the values are URL-encoded. For fields {"a","b"} and values {"x y","z"} the
                ' string is "a=x+y&b=z", with "&" only between pairs. _values must be at least as
                ' long as _fields.
                cad = cad & _fields(cont) & "=" & HttpUtility.UrlEncode(_values(cont))
                If cont < _fields.Length - 1 Then cad = cad & "&"
            Next

            _pp = _webmail & cad
            ' The result is True only after the whole response body has been read. Network
            ' failures raise exceptions from GetResponse.
            Dim _peticion As WebRequest = WebRequest.Create(_pp)
            Using _respuesta As WebResponse = _peticion.GetResponse
                Using _lector As New StreamReader(_respuesta.GetResponseStream)
                    Dim _mens As String = _lector.ReadToEnd()
                    _retornoDatos = _mens
                    EnviarMail = True
                    _lector.Close() : _respuesta.Close()
                End Using
            End Using
        End If
    End Function

    Private Sub tmrEspera_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick
        ' Each tick adds one. Reaching exactly 10 stops the timer and swaps the progress display
        ' for the final label.
        Me.pgEspera.Value = Me.pgEspera.Value + 1
        If Me.pgEspera.Value = 10 Then
            Me.tmrEspera.Enabled = False : Me.pgEspera.Visible = False
            Me.Label5.Visible = False : Me.lblFin.Visible = True : Me.lblinfo.Visible = False
        End If
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
End Class
