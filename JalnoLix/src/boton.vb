''' <summary>
''' An empty class with no members, behavior or state of its own.
''' </summary>
Public Class boton

End Class
