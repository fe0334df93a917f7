' Defines a WCF service contract whose four request/reply operations are routed by the Action and
' ReplyAction strings on each method.
Option Strict On
Option Explicit On


Namespace ServicioCorreosWCF
    
    ''' <summary>
    ''' Endpoint entries in configuration find this contract by the ConfigurationName string, so
    ''' changing that string breaks them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServicioCorreosWCF.IService1")>  _
    Public Interface IService1
        
        ''' <summary>
        ''' The Action must equal the one the service expects, or the call fails instead of reaching
        ''' this operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarCreditos", ReplyAction:="http://tempuri.org/IService1/ActualizarCreditosResponse")>  _
        Function ActualizarCreditos(ByVal Licencia As String, ByVal cantidad As Integer) As Integer
        
        ''' <summary>
        ''' Parameters are serialized by name, so renaming one changes the message the service
        ''' receives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/AltaCliente", ReplyAction:="http://tempuri.org/IService1/AltaClienteResponse")>  _
        Function AltaCliente(ByVal Licencia As String, ByVal Disco As String, ByVal Procesador As String, ByVal Programa As Integer, ByVal Email As String, ByVal Nombre As String, ByVal Telefono As String, ByVal Pais As String, ByVal Ciudad As String, ByVal Direccion As String) As Boolean
        
        ''' <summary>
        ''' Each reply Action is the request Action plus a Response suffix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/CorreosDisponibles", ReplyAction:="http://tempuri.org/IService1/CorreosDisponiblesResponse")>  _
        Function CorreosDisponibles(ByVal Licencia As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>  _
        Function EstaActivo() As Boolean
        
    End Interface
    
End Namespace
