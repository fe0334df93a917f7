Namespace ServiceReference2

    ''' <summary>
    ''' The licence service's contract as Service1Client calls it (the service's own URIs under
    ''' tempuri.org). ServiceReference1.IService1 is an older form of the same service.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReference2.IService1")>
    Public Interface IService1

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemo", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoResponse")>
        Function ActualizarDemo(ByRef Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String, ByVal SitioDescarga As String, ByRef fechaCaducidad_anterior As Date, ByRef tipoLicencia_anterior As Integer, ByRef descuento As Double, ByRef id As Long, ByRef codMensaje As Integer, ByRef codigoPromocion As String, ByRef FechaPromocion As Date, ByRef FechaFinPromocion As Date, ByRef TipoPromocion As String, ByRef DescuentoPromocion As Double, ByRef HorasPromocion As Long, ByRef EstadoPromocion As String, ByRef NumCompradosPromocion As Long) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>
        Function EstaActivo() As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarLicenciaResponse")>
        Function GenerarLicencia(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia_SoloNumeros", ReplyAction:="http://tempuri.org/IService1/GenerarLicencia_SoloNumerosResponse")>
        Function GenerarLicencia_SoloNumeros(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/RegistrarLicencia", ReplyAction:="http://tempuri.org/IService1/RegistrarLicenciaResponse")>
        Function RegistrarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByRef DatoTPV As String, ByRef codMensaje As Integer, ByRef id As Long) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ComprobarLicencia", ReplyAction:="http://tempuri.org/IService1/ComprobarLicenciaResponse")>
        Function ComprobarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByRef DatoTPV As String, ByRef ID As Long, ByRef codMensaje As Integer, ByRef codigoPromocion As String, ByRef FechaPromocion As Date, ByRef FechaFinPromocion As Date, ByRef TipoPromocion As String, ByRef DescuentoPromocion As Double, ByRef HorasPromocion As Long, ByRef EstadoPromocion As String, ByRef NumCompradosPromocion As Long) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GrabarLicencia", ReplyAction:="http://tempuri.org/IService1/GrabarLicenciaResponse")>
        Function GrabarLicencia(ByVal licencia As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByRef DatoTPV As String, ByRef codMensaje As Integer, ByVal Disco As String, ByVal proc As String, ByVal version As String, ByVal nroAccesos As Long, ByVal nroVentas As Long, ByVal numLicenciaTemp As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/LicenciaActiva", ReplyAction:="http://tempuri.org/IService1/LicenciaActivaResponse")>
        Function LicenciaActiva(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarInfoFacebook", ReplyAction:="http://tempuri.org/IService1/ActualizarInfoFacebookResponse")>
        Function ActualizarInfoFacebook(ByVal registro As String, ByVal programa As Integer, ByVal tabla As String, ByVal nick As String, ByVal descuento As Double, ByVal fechaAltaFacebook As Date, ByVal email As String, ByVal nomPrograma As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EliminarLicencia", ReplyAction:="http://tempuri.org/IService1/EliminarLicenciaResponse")>
        Function EliminarLicencia(ByVal licencia As String, ByVal programa As Integer) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadas", ReplyAction:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadasResponse")>
        Function CambiarEstadoLicenciasCaducadas() As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/MostrarLicencias_Amarillo", ReplyAction:="http://tempuri.org/IService1/MostrarLicencias_AmarilloResponse")>
        Function MostrarLicencias_Amarillo() As System.Data.DataTable

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/Pruebas", ReplyAction:="http://tempuri.org/IService1/PruebasResponse")>
        Function Pruebas() As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_Programa", ReplyAction:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse")>
        Sub ObtenerDiscoYProcesadorXNroLicencia_Programa(ByVal registro As String, ByVal codPrograma As Integer, ByRef disco As String, ByRef procesador As String)

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerVersionNueva", ReplyAction:="http://tempuri.org/IService1/ObtenerVersionNuevaResponse")>
        Function ObtenerVersionNueva(ByVal codPrograma As Integer) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporal", ReplyAction:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporalResponse")>
        Function ObtenerLicencia_X_LicenciaTemporal(ByVal licTemporal As String, ByVal codPrograma As Integer) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarNuevaLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarNuevaLicenciaResponse")>
        Function GenerarNuevaLicencia(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal numLicenciaTemp As String, ByVal codMensaje As Integer) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GuardarEstadoPromocion", ReplyAction:="http://tempuri.org/IService1/GuardarEstadoPromocionResponse")>
        Function GuardarEstadoPromocion(ByVal estado As String, ByVal serie As String, ByVal codPromocion As Long) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerMensaje", ReplyAction:="http://tempuri.org/IService1/ObtenerMensajeResponse")>
        Function ObtenerMensaje(ByVal serie As String) As String
    End Interface
End Namespace
