''' <summary>
''' What the general stock/log/time-control report menu uses and no file holds: its constructor and
''' the helpers its report buttons call. Its pieces name the connection and utilities differently;
''' the constructor hands the same objects to every name.
''' </summary>
Partial Public Class frmListadosGenerales

    Private _empAcceso As PermisosEmpleado.PermisosEmpleado
    Private _frmEspera As Global.Utilidades.frmEspera
    Private ReadOnly _ayuda As New ToolTip()

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        _ConexionBD = _bd : conexion = _bd : conagenda = _bd
        _Utilidades = _ut : util = _ut
        Me._empAcceso = _empAcceso
        InitializeComponent()
        Dim redimensionar As New Redimensionar.Redimensionar()
        redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        _Colores = New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        _Colores.ColorearFormulario(Me)
        CargarFoto()
    End Sub

    ''' <summary>Allowed unless the employee's restrictions hold this button of this form (a notice is shown then).</summary>
    Private Function ObtenerCodigoTabla(ByVal nombreBoton As String) As Boolean
        Return BotonPermitido(_empAcceso, Me.Name, nombreBoton, _AcsesoTotal)
    End Function
    Private Function TienePermiso(ByVal nombreBoton As String) As Boolean
        Return ObtenerCodigoTabla(nombreBoton)
    End Function

    Private Sub BarraProgreso(ByVal mostrar As Boolean)
        Espera(_frmEspera, mostrar)
    End Sub
    Private Sub MostrarEsperando(ByVal mostrar As Boolean)
        BarraProgreso(mostrar)
    End Sub

    ''' <summary>Sets the tooltip of the form's control of that name (an empty text clears it).</summary>
    Private Sub CambiarTooltip(ByVal nombreControl As String, ByVal texto As String)
        For Each control As Control In Me.Controls.Find(nombreControl, True)
            _ayuda.SetToolTip(control, texto)
        Next
    End Sub

    ''' <summary>The report window with the last listing's rows, or the no-data notice when it found nothing.</summary>
    Private Sub MostrarListado(ByVal nombreListado As String, ByVal impresora As String)
        If Not AbrirInforme(lstdo, nombreListado, impresora) Then
            frNoHayDatos.Visible = True
            tmrNoHayDatos.Enabled = True
        End If
    End Sub

End Class
