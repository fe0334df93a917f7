Namespace Inicio
''' <summary>
''' Los tipos de licencia que distingue la pantalla de inicio de la edición Solver. Las versiones por
''' tiempo y de alquiler son los tipos de Utilidades1 que ObtenerTipoLic devuelve; las de demostración,
''' de vídeo-academia y de cliente de despliegue no están entre ellos y toman los números siguientes.
''' </summary>
Friend Enum tipo_licencia
    versionTemporal = Utilidades.Utilidades1.eTipoLicencia.LimitadaPorTiempo
    versionAlquiler = Utilidades.Utilidades1.eTipoLicencia.LimitadaPorAlquiler
    versionDemostrativa = 7
    versionVideoAcademy = 8
    ClienteDeploy = 9
End Enum
End Namespace
