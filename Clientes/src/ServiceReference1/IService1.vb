' Declares the SOAP contract that a WCF client uses to call a remote licensing service; each
' method maps to one request/reply operation, identified by its explicit Action and ReplyAction
' strings rather than by its .NET name. The interface holds no state. A channel or ClientBase
' built over it serializes the arguments, waits for the reply and returns its result, copying any
' ByRef values back. The operations generate, register, check, save, update and delete licenses,
' mostly keyed by a license or registration string plus a program code. Parameter names and order
' are part of the wire format, so they must match the service.
Namespace ServiceReference1

    ''' <summary>
    ''' The ConfigurationName must equal the contract attribute of a client endpoint in the
    ''' application's configuration, otherwise building a client from configuration finds no
    ''' endpoint for this interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReference1.IService1")>  _
    Public Interface IService1

        ''' <summary>
        ''' The ByRef parameters Licencia, fechaCaducidad_anterior, tipoLicencia_anterior and
        ''' descuento are sent in the request and then overwritten with the reply's values. If a
        ''' literal or expression is passed for one of them, VB copies it into a temporary and the
        ''' returned value is discarded.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemo", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoResponse")>  _
        Function ActualizarDemo(ByRef Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String, ByVal SitioDescarga As String, ByRef fechaCaducidad_anterior As Date, ByRef tipoLicencia_anterior As Integer, ByRef descuento As Double) As Boolean

        ''' <summary>
        ''' No arguments are sent, but the call is still request/reply. An unreachable or slow
        ''' service therefore shows up as an exception or timeout, not as False.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>  _
        Function EstaActivo() As Boolean

        ''' <summary>
        ''' programa and Tipolicencia are Integers here, while RegistrarLicencia and
        ''' ComprobarLicencia take programa as a String, so callers must convert the program code to
        ''' match each operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarLicenciaResponse")>  _
        Function GenerarLicencia(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String

        ''' <summary>
        ''' Apart from the Boolean result, DatoTPV is the only value the reply hands back to the
        ''' caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/RegistrarLicencia", ReplyAction:="http://tempuri.org/IService1/RegistrarLicenciaResponse")>  _
        Function RegistrarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByRef DatoTPV As String) As Boolean

        ''' <summary>
        ''' Every argument except DatoTPV goes one way to the service; DatoTPV is both sent and
        ''' replaced by the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ComprobarLicencia", ReplyAction:="http://tempuri.org/IService1/ComprobarLicenciaResponse")>  _
        Function ComprobarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByRef DatoTPV As String) As Boolean

        ''' <summary>
        ''' DatoTPV sits between telefono and Disco, so a positional call must keep this exact
        ''' order. Otherwise strings such as Disco and proc can silently land in the wrong
        ''' parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GrabarLicencia", ReplyAction:="http://tempuri.org/IService1/GrabarLicenciaResponse")>  _
        Function GrabarLicencia(ByVal licencia As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByRef DatoTPV As String, ByVal Disco As String, ByVal proc As String, ByVal version As String, ByVal nroAccesos As Long, ByVal nroVentas As Long, ByVal numLicenciaTemp As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/LicenciaActiva", ReplyAction:="http://tempuri.org/IService1/LicenciaActivaResponse")>  _
        Function LicenciaActiva(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarInfoFacebook", ReplyAction:="http://tempuri.org/IService1/ActualizarInfoFacebookResponse")>  _
        Function ActualizarInfoFacebook(ByVal registro As String, ByVal programa As Integer, ByVal tabla As String, ByVal nick As String, ByVal descuento As Double, ByVal fechaAltaFacebook As Date, ByVal email As String, ByVal nomPrograma As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EliminarLicencia", ReplyAction:="http://tempuri.org/IService1/EliminarLicenciaResponse")>  _
        Function EliminarLicencia(ByVal licencia As String, ByVal programa As Integer) As Boolean

        ''' <summary>
        ''' The service returns an Integer here rather than the Boolean most other operations use.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadas", ReplyAction:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadasResponse")>  _
        Function CambiarEstadoLicenciasCaducadas() As Integer

        ''' <summary>
        ''' The reply carries a whole serialized DataTable in one message. The binding's maximum
        ''' received message size therefore limits how many rows can come back before the call
        ''' fails.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/MostrarLicencias_Amarillo", ReplyAction:="http://tempuri.org/IService1/MostrarLicencias_AmarilloResponse")>  _
        Function MostrarLicencias_Amarillo() As System.Data.DataTable

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/Pruebas", ReplyAction:="http://tempuri.org/IService1/PruebasResponse")>  _
        Function Pruebas() As Boolean

        ''' <summary>
        ''' The ReplyAction is written as two concatenated literals; the joined string must stay
        ''' exactly equal to the service's reply action. As a Sub, this operation returns its
        ''' results only through the ByRef disco and procesador.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_Programa", ReplyAction:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_ProgramaRe"& _
            "sponse")>  _
        Sub ObtenerDiscoYProcesadorXNroLicencia_Programa(ByVal registro As String, ByVal codPrograma As Integer, ByRef disco As String, ByRef procesador As String)

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerVersionNueva", ReplyAction:="http://tempuri.org/IService1/ObtenerVersionNuevaResponse")>  _
        Function ObtenerVersionNueva(ByVal codPrograma As Integer) As String

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporal", ReplyAction:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporalRespons"& _
            "e")>  _
        Function ObtenerLicencia_X_LicenciaTemporal(ByVal licTemporal As String, ByVal codPrograma As Integer) As String

        ''' <summary>
        ''' numLicenciaTemp is sent alongside the new license data.
        ''' ObtenerLicencia_X_LicenciaTemporal takes such a temporary license and returns a license
        ''' string from it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarNuevaLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarNuevaLicenciaResponse")>  _
        Function GenerarNuevaLicencia(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal numLicenciaTemp As String) As Boolean
    End Interface
End Namespace
