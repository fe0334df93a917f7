
''' <summary>
''' Declares the service contract for a remote licensing service and a client class that calls it
''' over a configured endpoint. The interface lists each operation with the SOAP action and reply
''' action that the messages carry, and the client implements each one by passing its arguments
''' unchanged to the channel that its base class builds. Parameters marked ByRef take values the
''' service sends back, so the caller's own variables are overwritten when the reply arrives.
''' Callers create the client, call operations and then close it; the contract uses the
''' configuration name set here to find its endpoint settings.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ActualizacionesAzure.IService1")>  _
Public Interface IService1
    
    ''' <summary>
    ''' Licencia, fechaCaducidad_anterior and tipoLicencia_anterior are ByRef, so after the call
    ''' they hold what the service sent back rather than what the caller passed in.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemo", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoResponse")>  _
    Function ActualizarDemo(ByRef Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String, ByRef fechaCaducidad_anterior As Date, ByRef tipoLicencia_anterior As Integer) As Boolean
    
    ''' <summary>
    ''' Takes no arguments, so a call sends only the action header and reads back one Boolean.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>  _
    Function EstaActivo() As Boolean
    
    ''' <summary>
    ''' The result comes back as a string rather than a status flag, unlike most operations in this
    ''' contract.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarLicenciaResponse")>  _
    Function GenerarLicencia(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String
    
    ''' <summary>
    ''' DatoTPV is ByRef, so any value the caller puts in it is replaced by the service's reply.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/RegistrarLicencia", ReplyAction:="http://tempuri.org/IService1/RegistrarLicenciaResponse")>  _
    Function RegistrarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByRef DatoTPV As String) As Boolean
    
    ''' <summary>
    ''' Has the same ByRef DatoTPV output as RegistrarLicencia, with further machine and contact
    ''' fields sent alongside it.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ComprobarLicencia", ReplyAction:="http://tempuri.org/IService1/ComprobarLicenciaResponse")>  _
    Function ComprobarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByRef DatoTPV As String) As Boolean
    
    ''' <summary>
    ''' Every argument is ByVal, so the Boolean result is the only data that comes back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GrabarLicencia", ReplyAction:="http://tempuri.org/IService1/GrabarLicenciaResponse")>  _
    Function GrabarLicencia(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String) As Boolean
    
    ''' <summary>
    ''' Takes much the same fields as ActualizarDemo but has no direccion and no ByRef parameters,
    ''' so nothing is written back to the caller.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/LicenciaActiva", ReplyAction:="http://tempuri.org/IService1/LicenciaActivaResponse")>  _
    Function LicenciaActiva(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As Boolean
    
    ''' <summary>
    ''' Sends only two values, and the Boolean reply is the only outcome the caller receives.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EliminarLicencia", ReplyAction:="http://tempuri.org/IService1/EliminarLicenciaResponse")>  _
    Function EliminarLicencia(ByVal licencia As String, ByVal programa As Integer) As Boolean
    
    ''' <summary>
    ''' Has no parameters and returns an Integer instead of a Boolean.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadas", ReplyAction:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadasResponse")>  _
    Function CambiarEstadoLicenciasCaducadas() As Integer
    
    ''' <summary>
    ''' The table is serialized by the service and rebuilt on the client, so its columns and rows
    ''' are whatever the service sends.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/MostrarLicencias_Amarillo", ReplyAction:="http://tempuri.org/IService1/MostrarLicencias_AmarilloResponse")>  _
    Function MostrarLicencias_Amarillo() As System.Data.DataTable
End Interface

''' <summary>
''' DebuggerStepThrough makes the debugger step over these forwarding members, so stepping goes
''' straight from the caller to the channel call.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class Service1Client
    Inherits System.ServiceModel.ClientBase(Of ActualizacionesAzure.IService1)
    Implements ActualizacionesAzure.IService1
    
    ''' <summary>
    ''' Finds its endpoint by the contract's configuration name, so the application configuration
    ''' must define an endpoint for that contract.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Selects a named endpoint from configuration, which is needed when more than one endpoint
    ''' exists for this contract.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub
    
    ''' <summary>
    ''' Takes its binding from the named configuration entry, while the address string replaces the
    ''' configured address.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Same as the string overload, but takes an already built EndpointAddress.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Needs no configuration entry, because the binding and the address both come from code.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' The three ByRef arguments are passed straight on to the channel, so the values the service
    ''' sends back reach the caller's variables through this one call.
    ''' </summary>
    Public Function ActualizarDemo(ByRef Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String, ByRef fechaCaducidad_anterior As Date, ByRef tipoLicencia_anterior As Integer) As Boolean Implements ActualizacionesAzure.IService1.ActualizarDemo
        Return MyBase.Channel.ActualizarDemo(Licencia, disco, procesador, nroAccesos, direccion, ciudad, pais, programa, email, fechaCaducidad, tipoLicencia, version, nroFacturas, Nombre, telefono, mensaje, fechaCaducidad_anterior, tipoLicencia_anterior)
    End Function
    
    ''' <summary>
    ''' A failed call surfaces as an exception from the channel rather than a False result, and a
    ''' channel left faulted must be replaced by a new client.
    ''' </summary>
    Public Function EstaActivo() As Boolean Implements ActualizacionesAzure.IService1.EstaActivo
        Return MyBase.Channel.EstaActivo
    End Function
    
    ''' <summary>
    ''' The service's string result is returned to the caller unchanged.
    ''' </summary>
    Public Function GenerarLicencia(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String Implements ActualizacionesAzure.IService1.GenerarLicencia
        Return MyBase.Channel.GenerarLicencia(nroDias, fechaCaducidad, programa, Tipolicencia)
    End Function
    
    ''' <summary>
    ''' DatoTPV is passed on ByRef, so the reply's value reaches the caller's variable.
    ''' </summary>
    Public Function RegistrarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByRef DatoTPV As String) As Boolean Implements ActualizacionesAzure.IService1.RegistrarLicencia
        Return MyBase.Channel.RegistrarLicencia(registro, disco, procesador, programa, DatoTPV)
    End Function
    
    ''' <summary>
    ''' The argument order is the same as in the interface declaration; DatoTPV, the last one, is
    ''' the only one whose value comes back.
    ''' </summary>
    Public Function ComprobarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByRef DatoTPV As String) As Boolean Implements ActualizacionesAzure.IService1.ComprobarLicencia
        Return MyBase.Channel.ComprobarLicencia(registro, disco, procesador, programa, nroAccesos, direccion, ciudad, pais, email, version, nroFacturas, Nombre, telefono, DatoTPV)
    End Function
    
    ''' <summary>
    ''' Each value is sent as given, and the Boolean reply is returned unchanged.
    ''' </summary>
    Public Function GrabarLicencia(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String) As Boolean Implements ActualizacionesAzure.IService1.GrabarLicencia
        Return MyBase.Channel.GrabarLicencia(licencia, fechaCaducidad, programa, Tipolicencia, ciudad, pais, email, nombre, telefono)
    End Function
    
    ''' <summary>
    ''' Here nothing is passed ByRef, so only the returned Boolean tells the caller anything.
    ''' </summary>
    Public Function LicenciaActiva(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As Boolean Implements ActualizacionesAzure.IService1.LicenciaActiva
        Return MyBase.Channel.LicenciaActiva(Licencia, disco, procesador, nroAccesos, ciudad, pais, programa, email, fechaCaducidad, tipoLicencia, version, nroFacturas, Nombre, telefono, mensaje)
    End Function
    
    ''' <summary>
    ''' The service's Boolean reply is returned to the caller unchanged.
    ''' </summary>
    Public Function EliminarLicencia(ByVal licencia As String, ByVal programa As Integer) As Boolean Implements ActualizacionesAzure.IService1.EliminarLicencia
        Return MyBase.Channel.EliminarLicencia(licencia, programa)
    End Function
    
    ''' <summary>
    ''' The Integer is returned as the service sends it; nothing here interprets it.
    ''' </summary>
    Public Function CambiarEstadoLicenciasCaducadas() As Integer Implements ActualizacionesAzure.IService1.CambiarEstadoLicenciasCaducadas
        Return MyBase.Channel.CambiarEstadoLicenciasCaducadas
    End Function
    
    ''' <summary>
    ''' The DataTable built from the reply goes to the caller as received, with no further
    ''' processing here.
    ''' </summary>
    Public Function MostrarLicencias_Amarillo() As System.Data.DataTable Implements ActualizacionesAzure.IService1.MostrarLicencias_Amarillo
        Return MyBase.Channel.MostrarLicencias_Amarillo
    End Function
End Class
