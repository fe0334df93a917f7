Namespace Registro
''' <summary>Comprobación del registro de este equipo: válido con una licencia completa guardada.</summary>
Public Class Comprobacion
    Public ReadOnly Property RegistroValido As Boolean
        Get
            Dim util As New Utilidades.Utilidades1(Licensing.StartupModule.Connection, Licensing.StartupModule.ProductCode, Licensing.StartupModule.ProcessorId, "", Licensing.AppInfo.StartupDirectory)
            Return util.licCompleta
        End Get
    End Property
End Class
End Namespace
