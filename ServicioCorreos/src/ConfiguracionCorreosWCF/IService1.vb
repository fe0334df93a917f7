' Declares the WCF service contract that clients use to ask for a license string by numeric id and
' to check whether the service is active.
Imports System.ServiceModel
Namespace ConfiguracionCorreosWCF
    <ServiceContract(ConfigurationName:="ConfiguracionCorreosWCF.IService1"),
     System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")>
    Public Interface IService1


        ''' <summary>
        ''' Action values must match the server's contract exactly or calls fail.
        ''' </summary>
        <OperationContract(Action:="http://tempuri.org/IService1/ObtenerLicencia", ReplyAction:="http://tempuri.org/IService1/ObtenerLicenciaResponse")>
        Function ObtenerLicencia(id As Long) As String

        <OperationContract(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>
        Function EstaActivo() As Boolean


    End Interface


End Namespace
