''' <summary>How the program is set up to work: kind of application, also for the article management.</summary>
Public Module Opciones
    Public tipoAplicacion As String = ""
    Public tipoAplicacionGesArti As String = ""
End Module
