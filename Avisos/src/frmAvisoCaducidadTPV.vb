''' <summary>
''' Shows the program's expiry and renewal notice as a form that slides up into view and slides back
''' down to close. A constructor gets the expiry date, either by reading it through Utilidades1 or
''' as an argument, and puts it into lblInfoCad's text. The parameterised constructor also resizes,
''' colours and positions the form, and shows the renewal panels only when that date is not in the
''' future. Load saves the full height and top in altura and Ypos and then collapses the form. The
''' timers tmrAbrir and tmrCerrar animate it from there, and the paint handlers draw vertical
''' gradients and force the labels to a transparent background.
''' </summary>
Public Class frmAvisoCaducidadTPV
    Private miConexion As System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' Fixed from a constant; obtenerTextoPrograma maps it to the display title.
    ''' </summary>
    Private tipoPrograma As String = Utilidades.Constantes.TIPOPROGRAMA
    Private msDisco As String
    Private msProc As String
    ''' <summary>
    ''' Full height and top saved in Load; tmrAbrir restores them at the end of the opening
    ''' animation.
    ''' </summary>
    Private altura As Integer
    Private Ypos As Integer

    Public Sub New()

        InitializeComponent()

        msDisco = ""
        msProc = ""

        '*************** BD ***************
        Dim db As ConexionBD.ConexionBD = ConexionBD.ConexionBD.AbrirConexion()
        ' The same connection is handed to Utilidades1 to read the expiry date.
        miConexion = db.conexion
        '************************************

        Me.Top = Utilidades.Constantes.TOP_DEFECTO
        Me.Left = Utilidades.Constantes.LEFT_DEFECTO

        Dim util As New Utilidades.Utilidades1(miConexion, msDisco, msProc, tipoPrograma, Application.StartupPath)

        Dim fechaCaducidad As Date = util.ObtenerFechaCaducidad
        lblInfoCad.Text = lblInfoCad.Text.Replace(Utilidades.Constantes.DIAS_RESTANTES, fechaCaducidad.ToShortDateString)


    End Sub




    ''' <summary>
    ''' The caller supplies the connection, position, size and expiry date, so no database read is
    ''' needed here.
    ''' </summary>
    Public Sub New(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal posicion As System.Drawing.Point, ByVal tamaño As System.Drawing.Size, ByVal fechaCad As Date)

        InitializeComponent()

        miConexion = conexion
        msDisco = disco
        msProc = proc

        '---- REDIMENSIONAR ----
        Dim miRedimension As New Redimensionar.Redimensionar
        ' Scales the controls from the designer size to the requested size.
        miRedimension.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        '----- COLOREAR ----
        Dim Colores As New Redimensionar.Colorear(conexion, disco, proc)
        Colores.ColorearFormulario(Me)

        Me.Location = posicion
        ' Load runs later and replaces this text with the title from obtenerTextoPrograma.
        lblTipoPrograma.Text = tipoPrograma

        lblInfoCad.Text = lblInfoCad.Text.Replace(Utilidades.Constantes.DIAS_RESTANTES, fechaCad.ToShortDateString)

        'centramos los paneles....
        Panel1.Location = frAvisoRenovacion.Location
        frAvisoRenovacion.Visible = True
        Panel1.Visible = True
        ' The comparison includes the time of day. An expiry of today at midnight is earlier than
        ' Date.Now, so the panels stay visible; a date of tomorrow hides them.
        If (fechaCad > Date.Now) Then
            frAvisoRenovacion.Visible = False
            Panel1.Visible = False
        End If
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""

        ' Takes the data source's file name, splits it on the PUNTO constant and keeps the PRIMERO
        ' element.
        nombreBD = Split(System.IO.Path.GetFileName(miConexion.DataSource), Utilidades.Constantes.PUNTO)(Utilidades.Constantes.PRIMERO)

        'Transformamos a mayúsculas
        obtenerNombreBD = UCase(nombreBD)
    End Function

    Private Sub frmAvisoCaducidad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTipoPrograma.Text = obtenerTextoPrograma()

        ' Example: top 300 and height 200 become top 500 and height 0, so the bottom edge stays
        ' where it was.
        Ypos = Me.Top
        altura = Me.Height

        Me.Height = Utilidades.Constantes.CERO
        Me.Top = Me.Top + altura

        ' Panel2's gradient starts from the button's colour.
        Panel2.BackColor = cmdComprar.BackColor
    End Sub

    Friend Function obtenerTextoPrograma() As String
        Dim text As String = tipoPrograma

        ' Obtenemos el programa 
        Select Case text
            Case Utilidades.Constantes.TPV
                text = Utilidades.Constantes.TITULO_TPV
                Exit Select
            Case Utilidades.Constantes.TR
                text = Utilidades.Constantes.TITULO_TR
                Exit Select
            Case Utilidades.Constantes.RESERVAS
                text = Utilidades.Constantes.TITULO_RESERVAS
                Exit Select
        End Select

        Return text
    End Function

    '----------------------------------------- COMPRAR ------------------------------------------
    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        '' Salir 
        tmrCerrar.Enabled = True
    End Sub
    Private Sub cmdComprar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComprar.Click
        '' Comprar

        Dim pag As String = Utilidades.Constantes.WEB

        ' Process.Start passes the WEB constant to the shell to open.
        Process.Start(pag)

    End Sub

    Private Sub tmrEspera_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick
        ' Closes the form automatically through the same path as cmdSalir; the null EventArgs is
        ' never read there.
        cmdSalir_Click(sender, Nothing)
    End Sub


    '----------------------------------------- APARECER Y DESAPARECER ------------------------------------------
    Private Sub tmrAbrir_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAbrir.Tick
        ' Each tick grows the form by one step and moves it up by the same amount, keeping the
        ' bottom edge fixed. The final step can overshoot, so the height and top are clamped to
        ' the saved values.
        Me.Height = Me.Height + Utilidades.Constantes.POSCION_BARRA
        Me.Top = Me.Top - Utilidades.Constantes.POSCION_BARRA
        If (Me.Height >= altura) Then
            tmrAbrir.Enabled = False
            Me.Height = altura
            Me.Top = Ypos
        End If
    End Sub

    Private Sub tmrCerrar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCerrar.Tick
        ' This is the reverse of tmrAbrir, and the form closes once its height reaches CERO or
        ' less.
        Me.Height = Me.Height - Utilidades.Constantes.POSCION_BARRA
        Me.Top = Me.Top + Utilidades.Constantes.POSCION_BARRA
        If (Me.Height <= Utilidades.Constantes.CERO) Then
            tmrCerrar.Enabled = False
            Me.Close()
        End If
    End Sub

    '------------------------------------- COLOREAR FRAME AVISO RENOVACION--------------------------
    Private Sub frAvisoRenovacion_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frAvisoRenovacion.Paint, Panel2.Paint
        Dim x As Integer
        Dim y As Integer
        y = Utilidades.Constantes.CERO
        x = Utilidades.Constantes.CERO
        ' sender is an Object, so Width and Height are resolved at run time. The handler serves
        ' both frAvisoRenovacion and Panel2 and therefore reads the size from whichever one is
        ' painting.
        Dim ancho As Integer = sender.Width
        Dim alto As Integer = sender.Height
        Dim InicioColor As Color
        Dim FinColor As Color

        ' Both panels start from Panel2's colour, which Load copied from cmdComprar.
        InicioColor = Panel2.BackColor
        FinColor = Color.White
        Dim myBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
            New Point(x, y), New Point(x, y + alto), InicioColor, FinColor)

        e.Graphics.FillRectangle(myBrush, x, y, ancho, alto)
        ' GDI+ brushes hold native resources, so the brush is disposed on every paint.
        myBrush.Dispose()
        y = y + (alto + Utilidades.Constantes.CERO)
    End Sub

    Private Sub lblInfoCad_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblInfoCad.Paint, lblRenovacion.Paint, Label3.Paint, Label1.Paint, Label2.Paint, Label4.Paint
        ' Reapplied on every paint so the gradient behind these labels shows through.
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim x As Integer
        Dim y As Integer
        y = Utilidades.Constantes.CERO
        x = Utilidades.Constantes.CERO
        Dim ancho As Integer = sender.Width
        Dim alto As Integer = sender.Height
        Dim InicioColor As Color
        Dim FinColor As Color

        ' Same gradient as above, but starting from Panel1's own background colour.
        InicioColor = Panel1.BackColor
        FinColor = Color.White
        Dim myBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
            New Point(x, y), New Point(x, y + alto), InicioColor, FinColor)

        e.Graphics.FillRectangle(myBrush, x, y, ancho, alto)
        myBrush.Dispose()
        y = y + (alto + Utilidades.Constantes.CERO)
    End Sub
End Class
