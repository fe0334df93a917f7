Partial Public Class fmVentasAnuales

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _permisos As PermisosEmpleado.PermisosEmpleado)
        m_conBD = _bd
        m_Utilidades = _ut
        m_Permisos = _permisos
        InitializeComponent()
        Dim r As New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        m_Colorear = New Redimensionar.Colorear(m_conBD.conexion, m_Utilidades.disco_num, m_Utilidades.proc)
        m_Colorear.ColorearFormulario(Me)
        m_nombreVentana = Me.Name
        m_TituloPrincipal = lblTitulo.Text
    End Sub

    Private Sub fmVentasAnuales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For a As Integer = Date.Today.Year - 9 To Date.Today.Year
            cbAnyo.Items.Add(a)
        Next
        cbAnyo.SelectedItem = Date.Today.Year
        For m As Integer = 1 To 12
            cbMeses.Items.Add(MonthName(m))
        Next
        cbMeses.SelectedIndex = Date.Today.Month - 1
        CargarAnual()
        CargarMensual()
    End Sub

    'cada tipo de documento: su suma por mes del año elegido y el total
    Friend Sub CargarAnual()
        Dim anyo As Integer = CInt(cbAnyo.SelectedItem)
        For Each par In {Tuple.Create(gridFacturas, TIPO_DOCUMENTO_FACTURA), Tuple.Create(gridAlbaranes, TIPO_DOCUMENTO_ALBARAN), Tuple.Create(gridPresupuestos, TIPO_DOCUMENTO_PRESUPUESTO)}
            Dim sumas() As Double = SumasPeriodo(m_conBD, par.Item2, anyo, 0)
            For i As Integer = 0 To 11
                par.Item1.Columns(i).HeaderText = MonthName(i + 1)
            Next
            par.Item1.Columns(12).HeaderText = "Total " & anyo
            Rellenar(par.Item1, sumas)
        Next
        lblTitulo.Text = m_TituloPrincipal & " " & anyo
    End Sub

    'el mes elegido en los doce años que acaban en el año elegido, y su total
    Friend Sub CargarMensual()
        Dim anyo As Integer = CInt(cbAnyo.SelectedItem), mes As Integer = cbMeses.SelectedIndex + 1
        For Each par In {Tuple.Create(gridFacturasMes, TIPO_DOCUMENTO_FACTURA), Tuple.Create(gridAlbaranesMes, TIPO_DOCUMENTO_ALBARAN), Tuple.Create(gridPresupuestosMes, TIPO_DOCUMENTO_PRESUPUESTO)}
            Dim sumas(11) As Double
            For i As Integer = 0 To 11
                sumas(i) = SumasPeriodo(m_conBD, par.Item2, anyo - 11 + i, mes).Sum()
                par.Item1.Columns(i).HeaderText = CStr(anyo - 11 + i)
            Next
            par.Item1.Columns(12).HeaderText = "Total " & MonthName(mes)
            Rellenar(par.Item1, sumas)
        Next
    End Sub

    Private Sub Rellenar(ByVal grid As DataGridView, ByVal sumas() As Double)
        grid.Rows.Clear()
        Dim fila As New List(Of Object)
        For Each s As Double In sumas
            fila.Add(Format(s, "#,##0.00"))
        Next
        fila.Add(Format(sumas.Sum(), "#,##0.00"))
        grid.Rows.Add(fila.ToArray)
    End Sub

    Private Sub cmdActualizarAño_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdActualizarAño.Click
        CargarAnual()
    End Sub

    Private Sub cmdActualizarMensual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdActualizarMensual.Click
        CargarMensual()
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

End Class
