Imports Licensing

Namespace Inicio
''' <summary>
''' Los datos de la instalación con que la solicitud de licencia (frmSolicitar) abre su conexión y
''' nombra el programa: el cliente y el módulo de la licencia son la empresa y el ejercicio del
''' arranque; la aplicación, el código de producto; este programa no es el dedicado (0).
''' </summary>
Friend Module DatosSolicitud
    Friend ReadOnly Property ClienteLc As Long
        Get
            Return StartupModule.CompanyId
        End Get
    End Property

    Friend ReadOnly Property ModuloLc As Integer
        Get
            Return StartupModule.YearId
        End Get
    End Property

    Friend Const PROGRAMADEDICADO As Integer = 0

    Friend ReadOnly Property Aplicacion As String
        Get
            Return AppInfo.ProductCode
        End Get
    End Property
End Module
End Namespace
