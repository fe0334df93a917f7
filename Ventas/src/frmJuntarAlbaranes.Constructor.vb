' Builds and prepares a Windows Forms window, either from a connection, utilities object and
' permissions handed in by the caller or from a connection it opens itself. Both constructors end
' in GestionInicio, which creates the designer controls, scales the form to the primary screen's
' working area, colours it through the database connection, and sets warehouse values on Principal
' from substrings of the connection string. The shared Instance property keeps a single form and
' reactivates it on later calls. Dispose releases designer components before the base class cleans
' up.
Partial Public Class frmJuntarAlbaranes
    Inherits System.Windows.Forms.Form

    Private ut As Utilidades.Utilidades1
    Dim colores As Redimensionar.Colorear
    Private Shared m_FormDefInstance As frmJuntarAlbaranes
    'Requerido por el Diseñador de Windows Forms
    ''' <summary>
    ''' Any nonzero value counts as True.
    ''' </summary>
    Dim consultaModificada As Boolean = If(A.DescifrarNum.cnLng((102764)) = 0, False, True)
    Dim _iva_superreducido As String = A.Descifrar.cnStr((6019))
    Dim _id_cliente_contado As Long = A.DescifrarNum.cnLng((102768))
    Dim _id_Empleado_Logeado As Long = A.DescifrarNum.cnLng((102772))
    Dim _comision_red_estandar As Double = A.DescifrarNum.cnDbl((102776))
    Dim _comision_red_maxima As Double = A.DescifrarNum.cnDbl((102784))
    Dim mensaje As String = ""
    Dim Incluido_En_Factura_txt As New BindingSource
    Dim _aviso_beneficio_minimo As Double = A.DescifrarNum.cnDbl((102792))
    Dim NULO_AFECTADO_POR_RECARGO As String = A.Descifrar.cnStr((5114))
    '-------------------------------------------------------------------------------------------------------
    'Nueva Ventana Campturando La Conexion Que Viene Desde Otra Ventana
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        ' bd and ut must be set before GestionInicio runs, because the colouring step reads
        ' bd.conexion, ut.disco_num and ut.proc.
        bd = _bd
        ut = _ut
        Principal.empAcceso = _empAcceso

        GestionInicio()
    End Sub

    Public Sub New()

        '---- Con Conexion Cerrada
        bd = ConexionBD.ConexionBD.AbrirConexion()
        ' The utilities object is built on the connection just opened, so this form owns both.
        ut = New Utilidades.Utilidades1(bd.conexion, A.Descifrar.cnStr((48017)), A.Descifrar.cnStr((48038)), A.Descifrar.cnStr((48059)), Application.StartupPath)
        GestionInicio()
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmJuntarAlbaranes
        Get
            If m_FormDefInstance Is Nothing Then
                m_FormDefInstance = New frmJuntarAlbaranes(_bd, _ut, _empAcceso)
            Else
                ' When a form already exists, the arguments of this call are ignored and the
                ' existing form is returned as it is.
                m_FormDefInstance.Activate()
            End If
            Return m_FormDefInstance
        End Get
    End Property

    Private Sub GestionInicio()
        InitializeComponent()
        '---- Redimensiona el form al tamaño del escritorio     
        Call cambiaResolucion()

        Dim [redim] As New Redimensionar.Redimensionar
        [redim].CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        '---- Coloreo del formulario
        colores = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)

        ' The branches are checked in order and the first match wins. The first two compare
        ' against the upper-cased connection string, while the last compares against the
        ' lower-cased one.
        If UCase(bd.conexion.ConnectionString).Contains(A.Descifrar.cnStr((14689))) Then
            Principal.gb_LetraAlmacen = A.Descifrar.cnStr((5249))
        ElseIf UCase(bd.conexion.ConnectionString).Contains(A.Descifrar.cnStr((14730))) Then
            Principal.gb_LetraAlmacen = A.Descifrar.cnStr((14777))
        Else
            If LCase(bd.conexion.ConnectionString).Contains(A.Descifrar.cnStr((25857))) Or LCase(bd.conexion.ConnectionString).Contains(A.Descifrar.cnStr((25866))) Or LCase(bd.conexion.ConnectionString).Contains(A.Descifrar.cnStr((25921))) Then
                ' A nonzero decoded value makes ComprobacionEspecial True.
                Principal.ComprobacionEspecial = A.DescifrarNum.cnLng(99208) <> 0
                Principal.almacenEspecial = A.Descifrar.cnStr((36216))
                Principal.gb_Almacen = Principal.almacenEspecial
                Principal.gb_LetraAlmacen = A.Descifrar.cnStr((5249))
            End If
        End If


    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, only the base class cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
