''' <summary>How the Solver sales menu is opened (041's menu calls Instance).</summary>
Partial Public Class frmPrincipalSolver

    ' The employee working, which the menu hands to the screens it opens.
    Private empleadoAcceso As PermisosEmpleado.PermisosEmpleado

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado)
        InitializeComponent()
        CONN = bd : conexion = bd
        U = ut : utilidades = ut
        empleadoAcceso = empleado
        Principal.EmpleadoActual = empleado
    End Sub

    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1, ByVal empleado As PermisosEmpleado.PermisosEmpleado) As frmPrincipalSolver
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmPrincipalSolver(bd, ut, empleado)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    ''' <summary>The employee's permission for the option (see Principal.PermisoOpcion).</summary>
    Private Function GestionPermisos(ByVal opcion As Object) As Boolean
        Return Principal.PermisoOpcion(Me, opcion)
    End Function

    ''' <summary>The sales history's check of a customer's TicketBAI data (frmHistorico.ClienteIncompletoTicketbai).</summary>
    Private Function ClienteIncompletoTicketbai(ByVal codigo As Long) As Boolean
        Using historico As New frmHistorico(CONN, U, "", empleadoAcceso, False, False)
            Return historico.ClienteIncompletoTicketbai(codigo)
        End Using
    End Function

    ''' <summary>The sales history's check of a customer's VERI*FACTU data (frmHistorico.ClienteIncompletoVeriFactu).</summary>
    Private Function ClienteIncompletoVeriFactu(ByVal codigo As Long) As Boolean
        Using historico As New frmHistorico(CONN, U, "", empleadoAcceso, False, False)
            Return historico.ClienteIncompletoVeriFactu(codigo)
        End Using
    End Function

    ''' <summary>
    ''' Before an invoice, with TicketBAI on: the company's data that the invoice carries
    ''' (Principal.ComprobarDatosEmpresa) must be complete, or the employee is told.
    ''' </summary>
    Private Sub DatosIncompletosTicketbai()
        If TicketbaiActivado AndAlso Not Principal.ComprobarDatosEmpresa(CONN) Then
            MessageBox.Show("Faltan datos de la empresa (razón social, CIF, dirección, código postal, población o email) para TicketBAI.", "TicketBAI")
        End If
    End Sub

    ''' <summary>As DatosIncompletosTicketbai, with VERI*FACTU on.</summary>
    Private Sub DatosIncompletosVeriFactu()
        If VeriFactuActivado AndAlso Not Principal.ComprobarDatosEmpresa(CONN) Then
            MessageBox.Show("Faltan datos de la empresa (razón social, CIF, dirección, código postal, población o email) para VERI*FACTU.", "VERI*FACTU")
        End If
    End Sub

End Class
