Namespace My.Resources

    ''' <summary>
    ''' The texts of the part's resource file Recursos (not in the repository): the two marks the
    ''' notice of frmAvisoInfoDestino replaces in its label, and the notice asking for an option.
    ''' </summary>
    Friend NotInheritable Class Recursos
        Friend Shared ReadOnly Property Tabla As String
            Get
                Return "Tabla"
            End Get
        End Property
        Friend Shared ReadOnly Property and_ As String
            Get
                Return "[and]"
            End Get
        End Property
        Friend Shared ReadOnly Property DebeSeleccionarOpcion As String
            Get
                Return "Debe seleccionar una opción"
            End Get
        End Property
        Friend Shared ReadOnly Property Atencion As String
            Get
                Return "Atención"
            End Get
        End Property
    End Class

    ''' <summary>The part's images (not in the repository): blank placeholders.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Imagenes
        Friend ReadOnly Property fondoPerfil As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(1, 1)
            End Get
        End Property
    End Module

End Namespace
