Namespace Licensing
Partial Module TrialLicense
    ''' <summary>
    ''' Si el servicio de registro del fabricante tiene ya la fecha de registro de este equipo. Ese
    ''' servicio no está en este equipo (stubs/ServicioRegistro rechaza toda petición), así que la
    ''' respuesta es siempre que no.
    ''' </summary>
    Friend Function ComprobarFechaRegistroAZ() As Boolean
        Return False
    End Function
End Module
End Namespace
