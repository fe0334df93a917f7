' Collects a user's name and email, sends a discount activation request to a remote service, and
' logs the request in the local database. The constructors either reuse a caller's connection and
' utility object or open their own, then color and scale the form, and Load fills in the business
' title and expiry date. On accept, the input is checked by nomRef_Ok, the service is asked
' whether it is active, stored referral text is read by IntegrarEmailTwitter and sent with the
' request, and log_WebService records it. A timer slides the chosen discount picture back and
' forth under the print button, and desactivarIUDescuento chooses which picture and value to show.
Imports System.Drawing.Drawing2D
Imports Utilidades
Imports ConexionBD
Imports ImpresionVentas
Imports System.ServiceModel

Public Class frmReActivacion
    ''' <summary>
    ''' Amount sent with the activation request and written to the local log; the constructors set
    ''' it, to 5 when none is given.
    ''' </summary>
    Dim m_MontoCargar As Double
    ''' <summary>
    ''' Direction of the sliding picture: True moves it right and False moves it left; the timer
    ''' flips it at each edge.
    ''' </summary>
    Dim m_MovAumento As Boolean = False
    Dim m_PicMovible As PictureBox = picDescuento50

    Friend Property ActivacionAceptada As Boolean = False
    ''' <summary>
    ''' Discount value handed to the printed voucher; desactivarIUDescuento sets it to the opposite
    ''' of the current discount.
    ''' </summary>
    Friend Property ValorDescuento As Integer = 5

    Dim m_Ut As Utilidades1
    Dim m_Bd As ConexionBD.ConexionBD


    ''' <summary>
    ''' Reuses the caller's utility and connection objects, so no connection is opened here.
    ''' </summary>
    Sub New(ByVal _valDescuento As Integer, ByVal _ut As Utilidades1, ByVal _bd As ConexionBD.ConexionBD)
        InitializeComponent()

        m_MontoCargar = _valDescuento

        m_Ut = _ut
        m_Bd = _bd

        colorForm_Form()
    End Sub
    ''' <summary>
    ''' Opens its own connection first because the utility object is built from that connection and
    ''' the c_BD settings.
    ''' </summary>
    Sub New()
        InitializeComponent()

        m_MontoCargar = 5

        m_Bd = ConexionBD.ConexionBD.AbrirConexion
        m_Ut = New Utilidades1(m_Bd.conexion, c_BD.disco_num, c_BD.proc, c_BD.tienda, Application.StartupPath)
        colorForm_Form()
    End Sub

#Region "Eventos del Formulario"

    ''' <summary>
    ''' Colors the form from database settings, then scales it to the primary screen's working area.
    ''' The discount picture's width is saved before scaling and restored afterwards, so it keeps
    ''' its designed width.
    ''' </summary>
    Private Sub colorForm_Form()
        Dim R As New Redimensionar.Redimensionar
        Dim c As New Redimensionar.Colorear(m_Bd.conexion, m_Ut.disco_num, m_Ut.proc)
        c.ColorearFormulario(Me)
        Dim ancho As Single = picDescuento50.Width
        R.CambiarTamaño(Me, Me.Width, Me.Height, (Screen.PrimaryScreen.WorkingArea.Width), Screen.PrimaryScreen.WorkingArea.Height)
        picDescuento50.Width = ancho

        ' Set after scaling so the picture sits 4 pixels past the label's new right edge.
        PictureBox2.Left = Label4.Left + Label4.Width + 4

        colorForm_Frames_Y_Etiquetas()

    End Sub

    Private Sub frmReActivacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ReseccionarNombreNegocio_Label()

        ' The expiry date is the install date plus FECHA_CADUCIDAD days.
        Dim fechaCaducidad As Date = m_Ut.obtenerF_Instalacion.AddDays(FECHA_CADUCIDAD)
        lblFechaCad.Text = fechaCaducidad

        frFechas.BackColor = Color.White
        frInfoDescuento.BackColor = Color.White
        cmdImprimir.BackColor = Color.LightYellow
        Panel3.BackColor = Color.White
        Panel2.BackColor = Panel1.BackColor
        txt_Email.BackColor = Color.Yellow
        txt_Nombre.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Each tick moves the picture 3 pixels and reverses at the print button's edges. For example,
    ''' with the button at Left 100 and Width 200 and a picture 50 wide, it moves right until its
    ''' Left reaches 250, then left until its Left is 100 or less.
    ''' </summary>
    Private Sub tmrMovDescuento_Tick(sender As Object, e As EventArgs) Handles tmrMovDescuento.Tick
        Dim desplazamiento = 3
        If m_MovAumento Then
            If (m_PicMovible.Left + m_PicMovible.Width) >= (cmdImprimir.Left + cmdImprimir.Width) Then
                m_MovAumento = False
            Else
                m_PicMovible.Left = m_PicMovible.Left + desplazamiento
            End If
        Else
            desplazamiento = -3
            If m_PicMovible.Left <= cmdImprimir.Left Then
                m_MovAumento = True
            Else
                m_PicMovible.Left = m_PicMovible.Left + desplazamiento
            End If
        End If
    End Sub


#End Region

#Region "Métodos del Formulario"

    ''' <summary>
    ''' Selects REFERIDO from TWIT or EMAIL rows for this disk number plus the utility's extra
    ''' filter text, and returns the first row's value. It returns an empty string when there is no
    ''' row or the value is null.
    ''' </summary>
    Friend Function IntegrarEmailTwitter(ByVal incluirTwitter As Boolean) As String
        Dim cadenaAccion As String = ""
        Dim Q As String = "SELECT REFERIDO FROM TICKETS" & _
                 IIf(incluirTwitter, " WHERE TICKET LIKE 'TWIT'", " WHERE TICKET LIKE 'EMAIL'") & _
                 " AND DISCONUMERO=" & m_Ut.disco_num & _
                 m_Ut.procAzure & _
                 vb_Cadena

        Dim dr = m_Bd.ConsultaBD(Q)
        If dr.Read() Then cadenaAccion = IIf(IsDBNull(dr("REFERIDO")), "", dr("REFERIDO"))
        dr.Close()

        Return cadenaAccion
    End Function

    ''' <summary>
    ''' Nothing happens unless nomRef_Ok passes. After that the form closes whether the call
    ''' succeeds, throws or finds the service inactive, because exceptions are caught and ignored.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click


        If (nomRef_Ok() = True) Then
            ' enviar solicitud de descuento
            Try
                Dim Binding = New BasicHttpBinding
                Dim EndPoint = New EndpointAddress(RutaServiciosAzure)
                ' Opens a basic HTTP channel to the configured service address. EstaActivo is
                ' checked first, so nothing is sent or logged while the service reports inactive.
                Dim Connector = New ChannelFactory(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)(Binding, EndPoint)

                Dim Proxy As FacturacionElectronicaPV.ActualizacionesAzure.IService1 = Connector.CreateChannel

                If (Proxy.EstaActivo) Then

                    Dim strMensaje As String = IntegrarEmailTwitter(True)

                    Proxy.ActualizarInfoFacebook( _
                                                    strMensaje,
                                                    m_Ut.cod_tipo_programa,
                                                    "descuento",
                                                     txt_Nombre.Text,
                                                    m_MontoCargar,
                                                    DateTime.Now,
                                                    txt_Email.Text,
                                                    m_Ut.tipo_programa)
                    ' Logged only after the remote call returns; if the call throws, control goes
                    ' to the Catch and both the log and the close are skipped.
                    log_WebService(m_MontoCargar)
                    Dim theClient = CType(Proxy, IClientChannel)
                    theClient.Close()
                End If
            Catch ex As Exception
            End Try
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Deletes earlier msg_Emails rows for this disk number, then inserts one row built from the
    ''' disk number, the filter text, an Activacion marker, the amount and the date.
    ''' </summary>
    Private Sub log_WebService(ByVal monto As Double)
        m_Bd.Delete_BD_Local("TICKETS", "TICKET LIKE 'msg_Emails' AND DISCONUMERO=" & m_Ut.disco_num & m_Ut.procAzure & vb_Cadena)

        m_Bd.Insert_BD_Local("TICKETS", "'eBay'" & m_Ut.disco_num & m_Ut.procAzure & "'Activacion'" & monto & vb_Fecha, "")
    End Sub

    ''' <summary>
    ''' A current DESCUENTO_MAYOR shows the smaller discount and DESCUENTO_MENOR shows the larger
    ''' one. Any other value leaves the moving picture and ValorDescuento unchanged. The chosen
    ''' picture takes picDescuento50's place and size, and the timer starts sliding it.
    ''' </summary>
    Private Sub desactivarIUDescuento(ByVal descuentoActual As Integer, ByVal fechaHasta As String)
        'Si seas el colorGris, hay que invertir el valor del descuento
        picDescuento30.Visible = True
        picDescuento50.Visible = True
        Select Case descuentoActual
            Case DESCUENTO_MAYOR ' Invertir
                m_PicMovible = picDescuento30
                ValorDescuento = DESCUENTO_MENOR
                lblVale.Text = m_Ut.msg_RacoCupoAct30
            Case DESCUENTO_MENOR
                m_PicMovible = picDescuento50
                ValorDescuento = DESCUENTO_MAYOR
                lblVale.Text = m_Ut.msg_RacoCupoAct50
        End Select

        'activamos el frame, colores en visible = true;
        m_PicMovible.Visible = True
        m_PicMovible.Location = picDescuento50.Location
        m_PicMovible.Size = picDescuento50.Size

        frDescuento.Width = frHijo.Width
        lblDesde.Text = DateTime.Now.ToShortDateString
        lblHasta.Text = fechaHasta
        frDescuento.Visible = True
        tmrMovDescuento.Enabled = True
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    ''' <summary>
    ''' Fills the panel with a vertical gradient that runs from frHijo's back color at the top to
    ''' white at the bottom. The brush is disposed after each paint.
    ''' </summary>
    Private Sub frDescuento_Paint(sender As Object, e As PaintEventArgs) Handles frDescuento.Paint
        Dim y As Integer = 0
        Const desfaseY As Integer = 5
        Dim X As Integer = 0
        Dim hijoWidth As Integer = sender.Width
        Dim hijoHeight As Integer = sender.Height
        Dim prim_color = frHijo.BackColor
        Dim sec_color As Color = Color.White
        Dim lgb As New LinearGradientBrush(New Point(X, y), New Point(X, y + hijoHeight), prim_color, sec_color)

        e.Graphics.FillRectangle(lgb, X, y, hijoWidth, hijoHeight)
        lgb.Dispose()

        y += hijoHeight + desfaseY
    End Sub

    Private Sub Label5_Paint(sender As Object, e As PaintEventArgs) Handles Label5.Paint
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs c_BD.SerieProg, adds a client filter when the client id is positive, and adds a store
    ''' filter only inside that case and only when the store is also positive. The title comes from
    ''' LETREROS of the first row.
    ''' </summary>
    Private Sub ReseccionarNombreNegocio_Label()
        Dim qry_NomNegocio As String = c_BD.SerieProg
        If m_Bd.idCliente > 0 Then
            qry_NomNegocio = qry_NomNegocio & " AND " & m_Ut.vb_IdCliente & m_Bd.idCliente
            If m_Bd.tienda > 0 Then qry_NomNegocio = qry_NomNegocio & " AND " & m_Ut.vb_Tienda & m_Bd.tienda
        End If

        Dim dr = m_Bd.ConsultaBD(qry_NomNegocio)
        If dr.Read Then lblTitulo.Text = dr("LETREROS")
        dr.Close()
    End Sub

    ''' <summary>
    ''' Builds a MostrarDescuento from the voucher text, the end date and ValorDescuento; any
    ''' exception is caught and ignored.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        Try
            Dim objFecha As New MostrarDescuento(m_Bd, lblVale.Text, lblHasta.Text, ValorDescuento)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Either box turns yellow on focus, but only the email box turns back to white when it loses
    ''' focus.
    ''' </summary>
    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txt_Nombre.GotFocus, txt_Email.GotFocus
        sender.BackColor = Color.Yellow
        sender.Focus()

    End Sub

    Private Sub txt_Email_LostFocus(sender As Object, e As EventArgs) Handles txt_Email.LostFocus
        sender.BackColor = Color.White
    End Sub

#End Region

#Region "Funciones del Formulario"

    ''' <summary>
    ''' Validamos que el Nombre y Referido estan informados
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function nomRef_Ok() As Boolean
        Dim okDatos = False
        If (txt_Nombre.Text.Length > 1) Then
            If (txt_Email.TextLength > 4) Then
                If (txt_Email.Text.Contains("@") And txt_Email.Text.Contains(".")) Then
                    okDatos = True
                Else
                    MsgBox("El email no es correo no contiene @, ni .", MsgBoxStyle.OkOnly, "Email")
                    txt_Email.Focus()
                End If
            Else
                MsgBox("El Email es incorrecto ó no lo has introducido", MsgBoxStyle.OkOnly, "Email")
                txt_Email.Focus()
            End If
        Else
            MsgBox("Inserte su nombre ó apodo", MsgBoxStyle.OkOnly, "Nombre")
            txt_Nombre.Focus()
        End If

        Return okDatos
    End Function


#Region "EVENTOS DE PAGINA WEB Y REDES SOCIALES"

    ''' <summary>
    ''' Opens the page in the default browser through Process.Start; PictureBox2 and picFacebook
    ''' both lead to the same page.
    ''' </summary>
    Private Sub picFacebook_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click, picFacebook.Click
        Process.Start("http://www.facebook.com/ejemplo")
    End Sub

    Private Sub picLinkedin_Click(sender As Object, e As EventArgs) Handles picLinkedin.Click
        Dim dummyObjetc = Process.Start("https://www.linkedin.com/company/ejemplo?trk=top_nav_home")
    End Sub

    Private Sub picGoogleMas_Click(sender As Object, e As EventArgs) Handles picGoogleMas.Click
        Process.Start("https://plus.google.com/u/0/share?hl=es-419")
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim dummyObjetc = Process.Start("http://www.empresa.example/es/")
    End Sub

    Private Sub AbrirFacebook_Click(sender As Object, e As EventArgs)
        Dim dummyObjetc = Process.Start("http://www.facebook.com/ejemplo")
    End Sub


#End Region

#End Region


End Class
