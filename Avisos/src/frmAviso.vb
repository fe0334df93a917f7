' Shows a license notice window that slides up into place, fills the expiry date into the renewal
' text and shows the panel that matches the notice type. Both constructors store a connection plus
' disk and processor values, then call mostrarAvisoEnForm, which also creates the Colorear object
' that Form1_Load reads for the header colour. The open timer grows the form back to its saved
' height and top. The exit button or the wait timer starts the close timer, which shrinks the form
' until it closes, while buying opens a store page and closes at once.
Imports System.Data.OleDb
Partial Public Class frmAviso


    Private conexionOleDb As OleDbConnection
    Private programa As String = Utilidades.ProgramaJALSANIA
    ''' <summary>
    ''' mostrarAvisoEnForm compares the notice type against these three values, and any other value
    ''' shows neither notice panel.
    ''' </summary>
    Public Const aviso_anual As String = "AvisoAnual"


    Public Const aviso_cadMto As String = "CadMantenimiento"

    Public Const aviso_actualizacion_indebida As String = "ActualizacionIndebida"

    Public disco_num As String
    Public procesador As String
    Private _colorear As Redimensionar.Colorear
    ''' <summary>
    ''' Form1_Load saves the full height and the top position before collapsing the form, and the
    ''' open timer restores them exactly.
    ''' </summary>
    Private altoMaximo As Integer
    Private topOriginal As Integer


	Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
		disco_num = "DISCO2"
		Me.procesador = "PROCESADOR2"
		' This constructor opens its own connection and always shows the improper-update notice
		' with the expiry date from Utilidades1.
		Dim conexion As ConexionBD.ConexionBD = ConexionBD.ConexionBD.AbrirConexion
		Me.conexionOleDb = conexion.conexion
		Me.Top = 50
		Me.Left = 0

		Dim util As New Utilidades.Utilidades1(Me.conexionOleDb, disco_num, Me.procesador, programa, Application.StartupPath)
		Dim fechacaducidad As Date = util.ObtenerFechaCaducidad()
		Dim tipoAviso As String = aviso_actualizacion_indebida

		Call mostrarAvisoEnForm(fechacaducidad, tipoAviso)

	End Sub
	Public Sub New(conexion As OleDbConnection, disco As String, proc As String, posicion As Point, tamaño As Size, fechaCad As Date, tipoAviso As String)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
		Me.conexionOleDb = conexion
		Me.disco_num = disco
		Me.procesador = proc


		Me.Top = posicion.Y
		Me.Left = posicion.X
		Me.lblTipoPrograma.Text = programa


		mostrarAvisoEnForm(fechacaducidad:=fechaCad, tipoAviso:=tipoAviso)

		Dim [redim] As New Redimensionar.Redimensionar()
		' Resizing runs after mostrarAvisoEnForm, so the positions that method copied between
		' controls are still at designer size at that point.
		[redim].CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

	End Sub

	Public Function obtenerNombreBD() As String
		Dim nombre As String = ""

		' For a DataSource of C:\datos\Clientes.mdb, the file name Clientes.mdb is split on the
		' dot and returns CLIENTES. A name such as a.b.mdb keeps only the text before the first
		' dot, giving A.
		nombre = Split(IO.Path.GetFileName(Me.conexionOleDb.DataSource), ".")(0)

		Return UCase(nombre)

	End Function


    Private Sub mostrarAvisoEnForm(fechacaducidad As Date, tipoAviso As String)

		'RENOVACION
        lblInfoCad.Text = lblInfoCad.Text.Replace("XX/XX/XXXX", fechacaducidad.ToShortDateString)

        ' The maintenance frame takes the renewal frame's place and size, so whichever one is
        ' shown appears in the same spot.
        frAvisoCaducidadMantenimiento.Location = frAvisoRenovacion.Location
        frAvisoCaducidadMantenimiento.Size = frAvisoRenovacion.Size

        Select Case tipoAviso
            Case aviso_anual
                frAvisoRenovacion.Visible = True
            Case aviso_cadMto
                frAvisoCaducidadMantenimiento.Visible = True
            Case aviso_actualizacion_indebida
                frAvisoCaducidadMantenimiento.Visible = True
                lblTipoPrograma.Visible = True

                lblActualizacionIndebida.Size = lblTipoPrograma.Size
                lblActualizacionIndebida.Location = lblTipoPrograma.Location
                lblActualizacionIndebida.Visible = True

                Panel3.BackColor = Color.DarkRed
                lblActualizacionIndebida.ForeColor = Color.WhiteSmoke
        End Select


		' _colorear must be set here, before Load runs, because Form1_Load reads
		' ObtenerColor_Barras from it.
		_colorear = New Redimensionar.Colorear(Me.conexionOleDb, Me.disco_num, Me.procesador)
		_colorear.ColorearFormulario(Me)
    End Sub

    Private Sub cmdSalir_Click(sender As System.Object, e As System.EventArgs) Handles cmdSalir.Click
        tmrCerrar.Enabled = True
    End Sub

    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        topOriginal = Me.Top

        altoMaximo = Me.Height

        ' With top 50 and height 300, the form becomes top 350 and height 0. Each open tick adds 2
        ' to the height and subtracts 2 from the top, so the bottom edge stays at 350.
        Me.Height = 0

        Me.Top = Me.Top + altoMaximo

        Me.Panel2.BackColor = Me.cmdComprar.BackColor
        Me.frCabecera.BackColor = _colorear.ObtenerColor_Barras

    End Sub

    Private Sub tmrAbrir_Tick(sender As System.Object, e As System.EventArgs) Handles tmrAbrir.Tick

        Me.Height = Me.Height + 2
        Me.Top = Me.Top - 2

        ' This snap covers odd heights: with a full height of 301, the height reaches 302, is set
        ' back to 301 and the top returns to its saved value.
        If Me.Height >= altoMaximo Then
            Me.tmrAbrir.Enabled = False
            Me.Height = altoMaximo
            Me.Top = topOriginal
        End If

    End Sub


    Private Sub frAvisoRenovacion_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles frAvisoRenovacion.Paint, frAvisoCaducidadMantenimiento.Paint

    End Sub

    Private Sub Panel3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles lblInfoCad.Paint, lblRenovacion.Paint, lblMantenimientoCaducado.Paint, Label3.Paint, Label4.Paint, Label2.Paint
        ' The sender is late-bound, and each listed label gets a transparent background and black
        ' text every time it paints.
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub


    Public Sub AbrirTiendaWeb()

        Dim url As String
        If programa = Utilidades.ProgramaJALSANIA Then
            url = "http://www.tienda-programas.example"
        Else
            url = "http://www.tienda-software.example"
        End If

        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub cmdComprar_Click(sender As System.Object, e As System.EventArgs) Handles cmdComprar.Click

        AbrirTiendaWeb()

        ' The form closes at once here and skips the sliding close animation.
        Me.Close()

    End Sub

    Private Sub panel2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint


        Dim intAlto As Integer = 0
        Dim intAnchoIzq As Integer = 0
        Dim intAncho As Integer = sender.Width
        Dim intDistAlto As Integer = sender.Height
        Dim colorSup As Color = Panel2.BackColor
		Dim colorInf As Color = Color.White

		' The gradient runs vertically from the panel colour at the top, which Load set to the buy
		' button's colour, to white at the bottom.
		Dim degradado As New Drawing2D.LinearGradientBrush(New Point(intAnchoIzq, intAlto), _
        New Point(intAnchoIzq, intAlto + intDistAlto), colorSup, colorInf)

		e.Graphics.FillRectangle(degradado, intAnchoIzq, intAlto, intAncho, intDistAlto)
		degradado.Dispose()

		intAlto = intAlto + intDistAlto + 1


    End Sub

    Private Sub tmrCerrar_Tick(sender As System.Object, e As System.EventArgs) Handles tmrCerrar.Tick

        Dim altoAnterior As Integer = Me.Height
        Me.Height = Me.Height - 2
        Me.Top = Me.Top + 2

        ' The timer also stops if the height did not shrink, for example when the window refuses a
        ' smaller size, so it cannot tick forever.
        If Me.Height <= 0 OrElse Me.Height >= altoAnterior Then
            Me.tmrCerrar.Enabled = False
            Me.Close()
        End If

    End Sub

    Private Sub tmrEspera_Tick(sender As System.Object, e As System.EventArgs) Handles tmrEspera.Tick
        ' The wait timer reuses the exit handler, so it starts the same closing animation.
        cmdSalir_Click(sender, New EventArgs())
    End Sub
End Class
