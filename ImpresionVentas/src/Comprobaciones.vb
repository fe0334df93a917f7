' The shared input checks (Comprobaciones.Comprobaciones), reached under the name the screens of
' this part use: inside namespace ImpresionVentas the bare name would otherwise bind to the namespace.
Friend Class Comprobaciones
    Inherits Global.Comprobaciones.Comprobaciones
End Class
