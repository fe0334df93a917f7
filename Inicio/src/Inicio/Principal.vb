' Entry class whose Abrir hands control straight to the licensing startup routine.
Namespace Inicio
Public Class Principal

    Public Sub Abrir()
        Licensing.StartupModule.StartApplication()
    End Sub

End Class
End Namespace
