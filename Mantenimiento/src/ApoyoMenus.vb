Namespace Mantenimiento

    ''' <summary>
    ''' Stand-in for the getter of the texts the maintenance menu hides (cifrar, not in the
    ''' repository): it decodes nothing and returns empty strings.
    ''' </summary>
    Friend NotInheritable Class cifrar
        Friend Shared ReadOnly Property Mantenimiento_S As String
            Get
                Return ""
            End Get
        End Property
        Friend Shared ReadOnly Property False_S As String
            Get
                Return ""
            End Get
        End Property
        Friend Shared ReadOnly Property Si_S As String
            Get
                Return ""
            End Get
        End Property
        Friend Shared ReadOnly Property No_S As String
            Get
                Return ""
            End Get
        End Property
    End Class

    ''' <summary>The licence types the menus compare with: SC, without a licence in force (expired mode).</summary>
    Friend Module Disco
        Friend Const SC As Integer = Utilidades.Utilidades1.Licencias.modoCaducado
    End Module

    Partial Public Class frmPrincipal
        ''' <summary>The standard menu is not the dealership (workshop) edition, which frmPrincipalTalleres is.</summary>
        Private Const Concesionario As Boolean = False

        ''' <summary>The free edition's panel takes the colours of the panel it replaces.</summary>
        Private Sub CambiarColorGrati()
            PanelGrati.BackColor = Panel5.BackColor
            PanelGrati.ForeColor = Panel5.ForeColor
        End Sub
    End Class

    Partial Public Class frmPrincipalSolver
        ''' <summary>Reads the employee's restrictions, which the buttons check before opening a screen.</summary>
        Private Sub InicializarFormulario()
            If empAcceso IsNot Nothing Then empAcceso.ObtenerListaRestricciones(bd)
        End Sub
    End Class

    Partial Public Class frmPrincipalTalleres
        ''' <summary>Reads the employee's restrictions, which the buttons check before opening a screen.</summary>
        Private Sub CompletarInicializacion()
            If permiso IsNot Nothing Then permiso.ObtenerListaRestricciones(conn)
        End Sub
    End Class

End Namespace
