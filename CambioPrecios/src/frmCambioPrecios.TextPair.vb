' Declares label and button fields with WithEvents so the form can attach event handlers to them,
' and nests a private, unchangeable pair holding an identifier string with its description string.
Partial Class frmCambioPrecios
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button

    ''' <summary>
    ''' Only this form can use the pair, and its values are fixed once it is built.
    ''' </summary>
    Private Class TextPair
        Private _id As String
        Private _descripcion As String

        ''' <summary>
        ''' Stores both arguments exactly as given, including Nothing or empty strings.
        ''' </summary>
        Public Sub New(newId As String, newDescripcion As String)
            _id = newId
            _descripcion = newDescripcion
        End Sub

        Public ReadOnly Property Id As String
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Descripcion As String
            Get
                Return _descripcion
            End Get
        End Property
    End Class
End Class
