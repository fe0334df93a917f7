''' <summary>
''' What the general report menu uses and no file holds: how the main menu opens it (Instance), its
''' constructor and the helpers its report buttons call (permission, wait window, report window).
''' </summary>
Partial Public Class frmPrincipal

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        cn = _bd : objConexion = _bd
        comprobar = _ut : objUtilidades = _ut
        permisos = _empAcceso
        InitializeComponent()
        Dim redimensionar As New Redimensionar.Redimensionar()
        redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Colorear = New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        Colorear.ColorearFormulario(Me)
    End Sub

    ''' <summary>One menu at a time: a second call brings the open one to the front.</summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmPrincipal
        Get
            If instancia Is Nothing Then
                instancia = New frmPrincipal(_bd, _ut, _empAcceso)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If instancia Is Me Then instancia = Nothing
    End Sub

    ''' <summary>
    ''' Allowed unless the employee's restrictions hold this button of this form (a notice is shown
    ''' then); with no employee or no restriction list, every button is allowed.
    ''' </summary>
    Private Function comprobarAutorizacion(ByVal nombreBoton As String) As Boolean
        Return BotonPermitido(permisos, Me.Name, nombreBoton, enPaneles)
    End Function

    Private Sub mostrarCargando(ByVal mostrar As Boolean)
        Espera(ventanaEspera, mostrar)
    End Sub

    ''' <summary>The report window with the last listing's rows, or the no-data notice when it found nothing.</summary>
    Private Sub mostrarReporte(ByVal nombreListado As String, ByVal impresora As String)
        If Not AbrirInforme(listadolistados, nombreListado, impresora) Then
            frNoHayDatos.Visible = True
            tmrNoHayDatos.Enabled = True
        End If
    End Sub

End Class

''' <summary>
''' The general report menu under the name the workshop edition's main menu opens it by (041,
''' frmPrincipalTalmeLin: frmtalleres for multi-workshop installations, this menu otherwise).
''' </summary>
Public Class frmOpciones
    Inherits frmPrincipal

    Private Shared _instancia As frmOpciones

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        MyBase.New(_bd, _ut, _empAcceso)
    End Sub

    Public Shared Shadows ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmOpciones
        Get
            If _instancia Is Nothing Then
                _instancia = New frmOpciones(_bd, _ut, _empAcceso)
            Else
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

    Private Sub frmOpciones_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instancia = Nothing
    End Sub
End Class
