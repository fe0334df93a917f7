' Shows a date-range dialog whose two month calendars write into the public fields fechaDesde and
' fechaHasta, so a caller can read them once the dialog returns. The accept button closes with
' DialogResult.OK and the exit button with Cancel. Both constructors size and color the form, set
' Cliente from the connection string and load a flag image for the current client and store.
Imports Utilidades
Imports Redimensionar
Imports ConexionBD
Public Class FrmFechas
    Dim redimensionar As Redimensionar.Redimensionar
    Dim Colorear As Redimensionar.Colorear
    Dim ut As Utilidades.Utilidades1
    Private Shared m_vb6FormDefInstance As FrmFechas

    Dim bd As ConexionBD.ConexionBD
    Dim Cliente As String = "VALVAVIA"
    ''' <summary>
    ''' Keeps one shared form: a new one is built only when none exists or the last was disposed;
    ''' otherwise the live form is activated and the passed arguments are not used.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As FrmFechas
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New FrmFechas(_bd, _ut)
            Else
                m_vb6FormDefInstance.Activate()
            End If
            Return m_vb6FormDefInstance
        End Get
    End Property
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        MyBase.New()
        bd = _bd
        ut = _ut

        ' This call is required by the designer.
        InitializeComponent()
        ' Runs after InitializeComponent so the designer width and height exist before scaling to
        ' the primary screen's working area.
        Dim redimensionarForm As New Redimensionar.Redimensionar
        redimensionarForm.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)


        Dim colorearForm As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colorearForm.ColorearFormulario(Me)
        ' UCase makes the match case-insensitive, so "Initial Catalog=Inventarios_Fendevia" yields
        ' FENDEVIA; with neither name present Cliente stays VALVAVIA.
        If UCase(bd.conexion.ConnectionString).Contains("INVENTARIOS_FENDEVIA") Then
            Cliente = "FENDEVIA"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("INVENTARIOS_VALVAVIA_TESTING") Then
            Cliente = "VALVAVIA_TESTING"
        End If
        CargarImagen()
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds Utilidades1 with "SIN" for three text arguments, then
    ''' repeats the same setup as the other constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        bd = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades.Utilidades1(bd.conexion, "SIN", "SIN", "SIN", Application.StartupPath)

        ' This call is required by the designer.
        InitializeComponent()
        Dim redimensionarForm As New Redimensionar.Redimensionar
        redimensionarForm.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)


        Dim colorearForm As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colorearForm.ColorearFormulario(Me)
        If UCase(bd.conexion.ConnectionString).Contains("INVENTARIOS_FENDEVIA") Then
            Cliente = "FENDEVIA"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("INVENTARIOS_VALVAVIA_TESTING") Then
            Cliente = "VALVAVIA_TESTING"
        End If
        CargarImagen()
    End Sub
    Private Sub CargarImagen()
        ' Any error in the query or image load is skipped, so the flag simply stays hidden.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim sql As String = "SELECT FICTEC FROM IDIOEM"
        ' A client filter is added only when idCliente is above -1, and a store filter only inside
        ' it; idCliente 3 and tienda 7 give "SELECT FICTEC FROM IDIOEM WHERE IDCLIE = 3 AND IDTDA
        ' = 7".
        If bd.idCliente > -1 Then
            sql &= " WHERE IDCLIE = " & bd.idCliente
            If bd.tienda > -1 Then
                sql &= " AND IDTDA = " & bd.tienda
            End If
        End If
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        ' Only the first returned row is used; FICTEC names a file under Archivos\Drapeaux.
        If dtr.Read Then
            If IO.File.Exists(Application.StartupPath & "\Archivos\Drapeaux\" & dtr("FICTEC")) Then
                Bandera.Load(Application.StartupPath & "\Archivos\Drapeaux\" & dtr("FICTEC"))
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If
        End If
        On Error GoTo 0
    End Sub
    Public Sub PantallaInicial()

    End Sub

    ''' <summary>
    ''' These start as the current moment but are replaced on Load with the calendars' selection
    ''' start.
    ''' </summary>
    Public fechaDesde As Date = Date.Now
    Public fechaHasta As Date = Date.Now


    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub mcDesde_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcDesde.DateChanged
        ' SelectionEnd is read, which matches the start when a single day is picked.
        fechaDesde = mcDesde.SelectionEnd
        lblDesde.Text = fechaDesde.ToShortDateString
    End Sub

    Private Sub mcHasta_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcHasta.DateChanged
        fechaHasta = mcHasta.SelectionEnd
        lblHasta.Text = fechaHasta.ToShortDateString
    End Sub

    Private Sub FrmFechas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PantallaInicial()
        ' Seeds both dates and labels on Load so they hold values even if the user never touches a
        ' calendar.
        fechaDesde = mcDesde.SelectionStart
        lblDesde.Text = fechaDesde.ToShortDateString
        fechaHasta = mcHasta.SelectionStart
        lblHasta.Text = fechaHasta.ToShortDateString
    End Sub
End Class
