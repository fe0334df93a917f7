' Collects a name, email and authorization text for a registration request, checks them, and sends
' them with licensing details to the registration service as a GET query. The constructor fixes
' the identifier that goes with the request: either the one passed in or one computed from
' TrialValidator's values. When the send button is clicked, ValidarCampos gates the call. Enviar
' then gathers eleven name/value pairs, one of them from the first row of Tit_Costos, and
' EnvarServer turns them into a URL-encoded query string and reads the reply. Afterwards a timer
' advances a progress bar to 100 and swaps the waiting labels for the finished label.
Imports System.IO
Imports Licensing

Namespace Panel1
Public Class frmSolicitar

    ''' <summary>
    ''' Identifier sent as the second Origen value; it is set once in the constructor.
    ''' </summary>
    Dim ID_Generado As String

    Public Sub New(Optional ByVal id As String = "")

        ' An empty id (the default) makes the form compute its own code from TrialValidator's
        ' text, user, key and connection; any non-empty id is used unchanged.
        If id.Length > 0 Then
            ID_Generado = id
        Else
            ID_Generado = TrialValidator.ComputeTrialCode(TrialValidator.PrimaryText, TrialValidator.UserName, TrialValidator.ProductKey, TrialValidator.Connection)
        End If
        ' Llamada necesaria para el Diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim ma As New Redimensionar.Redimensionar
        ' Scales the form from its design size to the primary screen's working area; it runs after
        ' InitializeComponent so the controls already exist.
        ma.CambiarTamaño(Me, Me.Width, Me.Height, _
        System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, _
       System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)
    End Sub

#Region "Botones"
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
#End Region
#Region "Controles"
    ''' <summary>
    ''' Shared by the three text boxes; sender is cast to TextBox, so only TextBox controls can be
    ''' wired to this handler.
    ''' </summary>
    Private Sub txt_gotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.GotFocus, txtAutorizacion.GotFocus, txtNombre.GotFocus
        Dim esteTXT As Windows.Forms.TextBox
        esteTXT = sender
        esteTXT.BackColor = Color.Yellow
        esteTXT.SelectAll()
    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.LostFocus, txtAutorizacion.LostFocus, txtNombre.LostFocus
        ' Late-bound on sender, restoring the white background that replaces the yellow set in
        ' txt_gotFocus.
        sender.BackColor = Color.White
    End Sub

    Private Sub cmdEnvio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnvio.Click
        If Me.ValidarCampos = True Then
            ' The request runs synchronously, so the waiting panel and timer only start after the
            ' server reply has been read.
            Me.SolicitarRegistro()
            frEspera.Visible = True
            frEspera.Location = cmdEnvio.Location
            ' Places the waiting panel at the send button's left edge, 50 pixels above it.
            frEspera.Top = cmdEnvio.Top - 50
            tmrEspera.Enabled = True

        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the name and authorization are filled and the email passes
    ''' EmailValido. Only the email failure shows a message; an empty name or authorization just
    ''' returns False.
    ''' </summary>
    Public Function ValidarCampos() As Boolean
        Dim RET As Boolean = False
        'Validar Nombre
        If txtNombre.Text <> "" Then
            'Validar Email
            If Me.EmailValido(txtEmail.Text) = True Then
                'Validar Autorizacion
                If txtAutorizacion.Text <> "" Then
                    RET = True
                End If
            Else
                MsgBox("ERROR EN DIRECCION DE CORREO ELECTRONICO, INSERTE UN EMAIL VALIDO POR FAVOR", vbCritical, "ERROR DE DATOS")
            End If
        End If
        Return RET
    End Function
    Private Function EmailValido(ByVal myEmail As String) As Boolean
        Dim esValido As Boolean = False
        If myEmail <> "" Then
            If InStr(1, myEmail, "@") > 0 Then
                If InStr(InStr(1, myEmail, "@"), myEmail, ".") > 0 Then
                    'Pasó la evaluacion
                    esValido = True
                End If
            End If
        End If
        Return esValido
    End Function
#End Region

    Private Sub SolicitarRegistro()
        Enviar()
    End Sub

    Public Sub Enviar()
        Dim datReturn As String = ""
        Dim MyData(10) As String
        Dim MyDataValue(10) As String

        Dim nTL As New Utilidades.Utilidades1(TrialValidator.Connection, TrialValidator.UserName, TrialValidator.ProductKey, TrialValidator.PrimaryText, Application.StartupPath)
        Dim cTL As Integer = nTL.ObtenerTipoLic
        Dim IP_equipo As String = ""
        Dim Pais As String
        ' Only the first row's desc_informacion is used; with no rows, the Correo value stays
        ' empty. The connection must already be open, as ExecuteReader does not open it.
        Dim strSQL As String = "SELECT desc_informacion FROM Tit_Costos"
        Dim cmdINfo As New OleDb.OleDbCommand(strSQL, TrialValidator.Connection)
        Dim RD_Res As OleDb.OleDbDataReader = cmdINfo.ExecuteReader
        If RD_Res.Read Then
            IP_equipo = RD_Res.Item(0)
        End If
        RD_Res.Close()
        cmdINfo.Dispose()

        Pais = System.Globalization.RegionInfo.CurrentRegion.ToString

        MyData(0) = "Usuario"
        MyDataValue(0) = TrialValidator.UserName
        MyData(1) = "Aplicacion"
        MyDataValue(1) = TrialValidator.ProductKey

        MyData(2) = "Correo"
        MyDataValue(2) = IP_equipo

        MyData(3) = "Nombre"
        MyDataValue(3) = txtNombre.Text

        MyData(4) = "Email"
        MyDataValue(4) = txtEmail.Text
        MyData(5) = "Autorizacion"
        MyDataValue(5) = txtAutorizacion.Text

        MyData(6) = "PAIS"
        MyDataValue(6) = Pais

        ' Indices 7 and 8 share the name Origen, so the query carries that name twice, first with
        ' PrimaryText and then with ID_Generado.
        MyData(7) = "Origen"
        MyDataValue(7) = TrialValidator.PrimaryText
        MyData(8) = "Origen"
        MyDataValue(8) = ID_Generado

        MyData(9) = "Tipo_Lic"
        ' The integer license type and the culture-formatted short date are stored as strings in
        ' the value array.
        MyDataValue(9) = cTL

        MyData(10) = "Fecha"
        MyDataValue(10) = Date.Now.ToShortDateString

        'Genera una respuesta sobre el envio de datos
        Dim stt As Boolean = EnvarServer(My.Settings.ServicioRegistro & "solicitud.aspx?", MyData, MyDataValue, datReturn)

    End Sub

    Private Function EnvarServer(ByVal DireccionWeb As String, ByVal obj() As String, ByVal objVal() As String, ByRef RES As String) As Boolean
        'Esta funcion recibe un objeto con parametros, para
        'hacer una cadena separada por & y poder concatenarse a  la direccion web
        'regresa un valor de verdadero o falso si subio los datos corectamente
        Dim STT As Boolean = False
        If obj.Length > 0 Then
            Dim strParametros As String = ""
            Dim I As Long = obj.Length - 1
            For NI As Long = 0 To I Step 1
                strParametros &= obj(NI) & "=" & Web.HttpUtility.UrlEncode(objVal(NI))
                If NI < obj.Length - 1 Then
                    strParametros &= "&"
                End If
            Next
            Dim envio As String = DireccionWeb & strParametros

            ' Se crea una instancia WebRequest.
            Dim wrGETURL As System.Net.WebRequest

            ' GetResponse throws on failure, so STT becomes True only after the whole reply is
            ' read into RES. An empty obj returns False and leaves RES unchanged.
            wrGETURL = System.Net.WebRequest.Create(envio)

            'Asigna la respuesta del servidor (WebResponse)
            Dim ObjWRes As System.Net.WebResponse = wrGETURL.GetResponse
            Dim objSR As System.IO.StreamReader
            objSR = New System.IO.StreamReader(ObjWRes.GetResponseStream())
            RES = objSR.ReadToEnd
            STT = True
            objSR.Close()
            ObjWRes.Close()
        End If
        Return STT
    End Function

    Private Sub tmrEspera_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick
        ' Adds 1 per tick; at exactly 100 the timer stops and the finished label replaces the bar
        ' and the waiting labels.
        pgEspera.Value = pgEspera.Value + 1
        If pgEspera.Value = 100 Then
            tmrEspera.Enabled = False
            pgEspera.Visible = False
            Label5.Visible = False
            lblFin.Visible = True
            lblinfo.Visible = False
        End If
    End Sub
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim w As Integer = sender.width
        Dim h As Integer = sender.height

        ' sombreado vertical
        Dim cFrom As Color = Color.White
        Dim cTo As Color = frHijo.BackColor

        ' Vertical gradient from white at the top to frHijo's background at the bottom, covering
        ' the panel's full size on each repaint.
        Dim lgb As New Drawing2D.LinearGradientBrush(New Point(x, y), New Point(x, y + h), cFrom, cTo)
        e.Graphics.FillRectangle(lgb, x, y, w, h)
        lgb.Dispose()

        y += h + 1
    End Sub

    Private Sub Label4_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label4.Paint, Label3.Paint, Label2.Paint, Label1.Paint
        ' Runs on every paint of the four labels, setting them back to a transparent background
        ' over the gradient with black text.
        sender.BackColor = Color.Transparent
        sender.forecolor = Color.Black
    End Sub

    Private Sub frmDirectorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace
