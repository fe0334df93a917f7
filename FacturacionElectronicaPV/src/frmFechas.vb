''' <summary>
''' A dialog for picking a start date and an end date from two calendars, with an optional totals
''' checkbox. Every constructor first calls lanzarPrincipal, which builds the controls and applies
''' colour and screen sizing, so it must run before any control is touched. Load and the calendar
''' handlers copy each calendar's selection start into fechaDesde and fechaHasta and into their
''' labels. Callers read these Friend fields once the dialog closes with OK from Aceptar or Cancel
''' from Salir.
''' </summary>
Public Class frmFechas
    'Declaración de variables
    Dim _tamaño_inicial_ancho_formulario As Double
    Dim _tamaño_inicial_alto_formulario As Double
    Dim _ColorearNet As ColorearNet
    Friend colorBordeBoton As System.Drawing.Color
    Friend colorLetra As System.Drawing.Color
    Dim _conexion As ConexionNet
    ''' <summary>
    ''' These start at construction time, but Load replaces them with the calendars' selections.
    ''' </summary>
    Friend fechaDesde As DateTime = DateTime.Now
    Friend fechaHasta As DateTime = DateTime.Now
    Friend opcionActiva As Boolean
    Friend serieSeleccionada As String = ""
    Friend terminalSeleccionado As String = ""
    Friend indiceSeleccionado As Integer = -1

    Public Sub New(ActivoFacturas As Boolean)
        MyBase.New

        lanzarPrincipal()
    End Sub

    Public Sub New(ActivoFacturas As Boolean, MostrarTipoVenta As Boolean)
        MyBase.New

        lanzarPrincipal()
    End Sub

    Public Sub New(ActivoFacturas As Boolean, MostrarTerminales As String, Optional totalizado As Boolean = False)
        MyBase.New

        lanzarPrincipal()

        If MostrarTerminales = "SI" Then

            Dim TbDatos As DataTableReader
            Dim con As ConexionNet

            ' Opens its own ConexionNet from the shared Principal.con for the series queries.
            con = New ConexionNet(Principal.con)

            TbDatos = con.ConsultaBD_DataTableReader("SELECT count(*) cuenta FROM Serie")

            If TbDatos.Read Then
                ' The default terminal is only looked up when there are at least two series: a
                ' count of 3 continues, a count of 1 or 0 stops here.
                If TbDatos.Item("cuenta") > 1 Then
                    TbDatos = con.ConsultaBD_DataTableReader("SELECT TOP 1 pr.terminalDefecto From Parametros pr")
                    If TbDatos.Read Then
                        ' Runs only when Parametros returned a row.
                        cbSerieTerminal()
                    End If
                End If
            End If


        End If

        ' Only this constructor sets the checkbox's visibility; the default False hides it.
        Me.chkTotalizado.Visible = totalizado

    End Sub


    Public Sub lanzarPrincipal()

        InitializeComponent()

        ' The last argument is the assembly name, a dot, and this form's full type name, which
        ' gives each form its own key for colouring.
        _ColorearNet = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType.ToString())
        _ColorearNet.ColorearFormulario(Me)

        'PONER EL TAMAÑO DE LAS OTRAS RESOLUCIONES
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height, False)

        ' Recorded after CambiarTamaño, so these hold the size already adjusted to the screen.
        _tamaño_inicial_ancho_formulario = Me.Width
        _tamaño_inicial_alto_formulario = Me.Height

        colorLetra = _ColorearNet.Obtenercolorletra
        ' Read after ColorearFormulario, so it holds the coloured border of cmdSalir.
        colorBordeBoton = Me.cmdSalir.FlatAppearance.BorderColor

    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Setting DialogResult before Close is what makes ShowDialog return OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub mcDesde_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcDesde.DateChanged
        ' Only SelectionStart is kept, so a multi-day selection stores just its first day.
        fechaDesde = Me.mcDesde.SelectionStart
        Me.lblDesde.Text = fechaDesde.ToShortDateString
    End Sub

    Private Sub mcHasta_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcHasta.DateChanged
        fechaHasta = Me.mcHasta.SelectionStart
        Me.lblHasta.Text = fechaHasta.ToShortDateString
    End Sub

    Private Sub frmFechas_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmFechas_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmFechas_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
    End Sub

    Private Sub frmFechas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fechaDesde = Me.mcDesde.SelectionStart
        Me.lblDesde.Text = fechaDesde.ToShortDateString
        fechaHasta = Me.mcHasta.SelectionStart
        Me.lblHasta.Text = fechaHasta.ToShortDateString
    End Sub

    Private Sub crearDatGrid(sender As Object, e As EventArgs)
    End Sub

    Private Sub cbSerieTerminal()

    End Sub

    Private Sub cbSerieTerminal_Cambio(sender As Object, e As Object)
    End Sub

    Private Sub frmFechas_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub chkTotalizado_CheckedChanged(sender As Object, e As EventArgs) Handles chkTotalizado.CheckedChanged

    End Sub
End Class
