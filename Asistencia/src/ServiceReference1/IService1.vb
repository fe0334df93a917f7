' Declares the WCF service contract the client proxy uses. One operation reports whether the
' service is active, and the other submits fourteen text fields; each returns a Boolean.
Option Strict On
Option Explicit On


Namespace ServiceReference1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReference1.IService1")>  _
    Public Interface IService1
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>  _
        Function EstaActivo() As Boolean
        
        ''' <summary>
        ''' Every field, dates included, travels as a string. The parameter order and names shape
        ''' the request message, so they must match the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EnviarAsistencia", ReplyAction:="http://tempuri.org/IService1/EnviarAsistenciaResponse")>  _
        Function EnviarAsistencia(ByVal nombre As String, ByVal tipo As String, ByVal version As String, ByVal NombreEmpresa As String, ByVal Email As String, ByVal telefono As String, ByVal pais As String, ByVal tipo_licencia As String, ByVal disco As String, ByVal error1 As String, ByVal fecha As String, ByVal caducidad As String, ByVal procesador As String, ByVal nomprograma As String) As Boolean
    End Interface
End Namespace
