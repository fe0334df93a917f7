' Lists remittances whose date falls in a chosen range, joined to their order headers in state 4,
' and prints one when its row is clicked. Through the shared Instance property only one form is
' handed out: it is created on first request and reactivated after that. FormClosing clears the
' shared field so the next request builds a new form. Load and the refresh button both run the
' same query with the current date pickers.
Imports OrderDispatch

Public Class frmHistoricoRemesas
    Private cAyuda_FrHistoricoRemesas As String = "frh_Historico_Remesas.htm#inicioTop"
    ''' <summary>
    ''' Connection used by the query and passed on to the remittance printer.
    ''' </summary>
    Private cBD_Conexion As ConexionBD.ConexionBD

    ''' <summary>
    ''' Constructor used by Instance; it resizes to the primary screen's working area and colors the
    ''' form only when a Colorizer exists.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD)
        cBD_Conexion = _bd

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width,
                             Screen.PrimaryScreen.WorkingArea.Height)

        If IsNothing(ColorearModule.Colorizer) = False Then ColorearModule.Colorizer.ColorearFormulario(Me)

    End Sub

    ''' <summary>
    ''' Opens its own connection and, unlike the other constructor, never colors the form.
    ''' </summary>
    Public Sub New()
        cBD_Conexion = ConexionBD.ConexionBD.AbrirConexion()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width,
                             Screen.PrimaryScreen.WorkingArea.Height)
        If LCase$(cBD_Conexion.conexion.ConnectionString).Contains("pedidos_tpv") = True _
        Or LCase$(cBD_Conexion.conexion.ConnectionString).Contains("pedidos_prruebas") = True Then
            cAyuda_FrHistoricoRemesas = "frh_Historico_Remesas.htm#inicioTop"
        End If
    End Sub

    ''' <summary>
    ''' Form handed out by Instance; Nothing means none is open.
    ''' </summary>
    Private Shared cF_instancia As frmHistoricoRemesas
    ''' <summary>
    ''' The argument only matters on creation, so an existing form keeps its first connection.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD) As frmHistoricoRemesas
        Get
            If cF_instancia Is Nothing Then
                cF_instancia = New frmHistoricoRemesas(_bd)
            Else
                cF_instancia.Activate()
            End If
            Instance = cF_instancia
        End Get
    End Property

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmHistoricoRemesas_FormClosing(ByVal sender As Object,
                                                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                                Handles Me.FormClosing
        ' Without this reset, Instance would keep returning the closed form.
        cF_instancia = Nothing
    End Sub

    Private Sub frmHistoricoRemesas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The default range starts a month back, so 15 March gives 15 February.
        dtpDesde.Value = Date.Now.AddMonths(-1)
        obtenerHistorico()
        Panel1.Top = fr_cabecera.Height + 2
        fr_botones.Top = Panel1.Height + fr_cabecera.Height + 2
    End Sub

    Private Sub obtenerHistorico()
        ' Dates go between # signs as month-day-two-digit-year, so 5 March 2024 becomes
        ' #03-05-24#. BETWEEN includes both ends, and the newest dates come first. The aliases
        ' name the grid columns that the click handler reads.
        Dim ConsultaRemesas As String = "SELECT cabeceraPedido.totalPedido AS ImporteRemesa, remesa.fecha AS FechaRemesa, remesa.num_remesa FROM (cabeceraPedido INNER JOIN remesa ON (cabeceraPedido.pedidoAlbaran = remesa.Num_Pedido) AND (cabeceraPedido.cajaAlbaran = remesa.Num_Caja) AND (cabeceraPedido.terminalAlbaran = remesa.Num_Terminal) AND (cabeceraPedido.TipoAlbaran = remesa.Tipo_Pedido)) WHERE remesa.fecha BETWEEN #" & Format(dtpDesde.Value, "MM-dd-yy") & "# AND #" & Format(dtpHasta.Value, "MM-dd-yy") & "# AND cabeceraPedido.estado=4 ORDER BY remesa.fecha desc;"

        Dim _dt As DataTable = cBD_Conexion.ConsultaBD_DataTable(ConsultaRemesas)

        ' Binding a new table replaces the previous rows.
        gridHistorico.DataSource = _dt

    End Sub

    Private Sub gridHistorico_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridHistorico.CellClick
        ' RowIndex -1 is the header row, so header clicks print nothing.
        If e.RowIndex > -1 Then
            Dim _point As Point
            ' Half the gap between outer and client width is taken as one side border, so a width
            ' of 816 with a client width of 800 gives 8.
            Dim vantanaBorde As Integer = (Me.Width - Me.ClientSize.Width) / 2
            _point.X = Me.Left + vantanaBorde
            ' Adds the title bar and borders to the button frame's top to place the report at that
            ' frame's screen position.
            _point.Y = Me.Top + vantanaBorde + (Me.Height - Me.ClientSize.Height) + fr_botones.Top

            Dim monstar_report_A4 As New MostrarReport(_point, fr_botones.Size)

            ' CurrentRow is the clicked row here, and its number and date identify the remittance
            ' to print.
            Call monstar_report_A4.ImprimirRemesa(cBD_Conexion, CType(gridHistorico.CurrentRow.Cells("num_Remesa").Value, Long), CType(gridHistorico.CurrentRow.Cells("FechaRemesa").Value, Date))

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        obtenerHistorico()
    End Sub

    Private Sub cmd_Ayuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click

        ' The help file name is the lowercased title with its spaces removed, so "Historico
        ' Remesas" becomes historicoremesas.pdf in the startup folder.
        If System.IO.File.Exists(Application.StartupPath & "\" & LCase(Replace(lblTitulo.Text,
                                                                               " ",
                                                                               "")) & ".pdf") = True Then
            Process.Start(
                Application.StartupPath & "\" & LCase(Replace(lblTitulo.Text,
                                 " ",
                                 "")) & ".pdf")

        Else

            Dim MensajeError = String.Concat(
                   "No se encuentra el archivo de ayuda: ",
                   LCase(Replace(lblTitulo.Text, " ", "")),
                   ".pdf" & vbCr & vbCr,
                   Application.StartupPath,
                   vbCr & vbCr & "Compruebe que dicho archivo existe o que en el fichero 'Mantenimiento/Tablas/Configuración' se indica la ruta correcta."
                   )

            ' Shows the expected file name and folder so the user can check where the file should
            ' be.
            MsgBox(MensajeError, MsgBoxStyle.Critical, "ERROR")
        End If
    End Sub
End Class
