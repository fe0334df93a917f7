' Declares the client-side WCF service contract through which this program talks to a remote
' licensing and update service. It covers price lookups, demo and licence updates for several
' program lines, licence generation, registration, checking and deletion, version queries and a
' few record-keeping calls. Every operation appears twice: a blocking form and a Task-returning
' form ending in Async. Both forms are bound to the same SOAP action, so they are one operation on
' the wire. No state lives here; each call is an independent request-reply exchange over a channel
' created for this interface.
Option Strict On
Option Explicit On


Namespace ActualizacionesAzure
    
    ''' <summary>
    ''' ConfigurationName is the key WCF uses to match this contract to a client endpoint in the
    ''' application configuration, so the endpoint's contract setting must hold exactly this string.
    ''' Renaming the interface or its namespace does not change the lookup, but changing this value
    ''' without updating the configuration leaves the channel unable to find an endpoint when it is
    ''' created. Option Strict above also means callers must convert arguments explicitly to the
    ''' declared types before calling any operation.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ActualizacionesAzure.IService1"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface IService1
        
        ''' <summary>
        ''' Sends five strings and gets a Boolean back. Parameter names and their order become
        ''' element names and sequence inside the SOAP body, so renaming or reordering them here
        ''' breaks the match with what the service reads, even though the code still compiles. A
        ''' service fault or transport failure reaches the caller as an exception rather than as a
        ''' False result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GuardarPreguntas", ReplyAction:="http://tempuri.org/IService1/GuardarPreguntasResponse")>  _
        Function GuardarPreguntas(ByVal serie As String, ByVal pregunta As String, ByVal programa As String, ByVal email As String, ByVal nombre As String) As Boolean
        
        ''' <summary>
        ''' WCF pairs this Task form with GuardarPreguntas by dropping the Async suffix. That is why
        ''' both carry the same Action and ReplyAction, and why their parameters must stay identical
        ''' apart from the return type; a mismatch makes the contract description invalid when the
        ''' channel is built. Awaiting the task yields the same Boolean, and faults surface at the
        ''' await.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GuardarPreguntas", ReplyAction:="http://tempuri.org/IService1/GuardarPreguntasResponse")>  _
        Function GuardarPreguntasAsync(ByVal serie As String, ByVal pregunta As String, ByVal programa As String, ByVal email As String, ByVal nombre As String) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Prices come back as Double, carried as an xs:double, so figures such as 0.1 may not be
        ''' exact; round them before showing or adding amounts. Only codPrograma is sent, and the
        ''' three price operations below take the same single Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerPrecioBasico", ReplyAction:="http://tempuri.org/IService1/ObtenerPrecioBasicoResponse")>  _
        Function ObtenerPrecioBasico(ByVal codPrograma As Integer) As Double
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerPrecioBasico", ReplyAction:="http://tempuri.org/IService1/ObtenerPrecioBasicoResponse")>  _
        Function ObtenerPrecioBasicoAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of Double)
        
        ''' <summary>
        ''' This has exactly the same signature as ObtenerPrecioBasico. Only the action string tells
        ''' the service which price to return, so an action copied from a neighbouring operation
        ''' would compile and silently fetch the other price.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerPrecioCompleto", ReplyAction:="http://tempuri.org/IService1/ObtenerPrecioCompletoResponse")>  _
        Function ObtenerPrecioCompleto(ByVal codPrograma As Integer) As Double
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerPrecioCompleto", ReplyAction:="http://tempuri.org/IService1/ObtenerPrecioCompletoResponse")>  _
        Function ObtenerPrecioCompletoAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of Double)
        
        ''' <summary>
        ''' Same shape again: one Integer program code in, one Double out. Only the action string
        ''' separates it from the two price operations above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerPrecioVerifactu", ReplyAction:="http://tempuri.org/IService1/ObtenerPrecioVerifactuResponse")>  _
        Function ObtenerPrecioVerifactu(ByVal codPrograma As Integer) As Double
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerPrecioVerifactu", ReplyAction:="http://tempuri.org/IService1/ObtenerPrecioVerifactuResponse")>  _
        Function ObtenerPrecioVerifactuAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of Double)
        
        ''' <summary>
        ''' This is the first of several operations sharing one eight-parameter shape. The shape is
        ''' Licencia, disco, procesador, programa, DatoTPV, id, codMensaje and fechaCaducidad,
        ''' returning a String, and the later pairs on the same shape differ only in their action.
        ''' fechaCaducidad is a Date sent as xs:dateTime, and its Kind decides whether an offset is
        ''' written. A value from Date.Now and one built from a date-only field can therefore arrive
        ''' differently on the service side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoVF", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoVFResponse")>  _
        Function ActualizarDemoVF(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoVF", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoVFResponse")>  _
        Function ActualizarDemoVFAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Same parameters and return as ActualizarDemoVF; the choice between the demo and licence
        ''' update for this line is made only by the action string. Because Licencia, disco,
        ''' procesador and DatoTPV are adjacent Strings, swapped arguments still compile, so named
        ''' arguments are the safer way to call it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaVF", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaVFResponse")>  _
        Function ActualizarLicenciaVF(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaVF", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaVFResponse")>  _
        Function ActualizarLicenciaVFAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Same eight-parameter shape as the VF pair above, routed to the service by its own
        ''' action. id is a Long and codMensaje an Integer, so values must fit those ranges before
        ''' the call under Option Strict.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoTB", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoTBResponse")>  _
        Function ActualizarDemoTB(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoTB", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoTBResponse")>  _
        Function ActualizarDemoTBAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Licence counterpart of ActualizarDemoTB with an identical parameter list. Keep the sync
        ''' and Async declarations of this pair in step whenever a parameter changes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaTB", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaTBResponse")>  _
        Function ActualizarLicenciaTB(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaTB", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaTBResponse")>  _
        Function ActualizarLicenciaTBAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Visor variant of the same eight-parameter shape. It returns the service's String reply
        ''' unchanged to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoVisor", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoVisorResponse")>  _
        Function ActualizarDemoVisor(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoVisor", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoVisorResponse")>  _
        Function ActualizarDemoVisorAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Licence counterpart of ActualizarDemoVisor. It differs from it only in the action it
        ''' invokes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaVisor", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaVisorResponse")>  _
        Function ActualizarLicenciaVisor(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaVisor", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaVisorResponse")>  _
        Function ActualizarLicenciaVisorAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Unlike the pairs above, this passes one request object and returns one response object
        ''' instead of bare parameters. The data travels in the members of those types, so changing
        ''' what is sent or received means editing ActualizarDemoRequest or ActualizarDemoResponse,
        ''' not this declaration.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemo", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoResponse")>  _
        Function ActualizarDemo(ByVal request As ActualizarDemoRequest) As ActualizarDemoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemo", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoResponse")>  _
        Function ActualizarDemoAsync(ByVal request As ActualizarDemoRequest) As System.Threading.Tasks.Task(Of ActualizarDemoResponse)
        
        ''' <summary>
        ''' Takes nothing and returns a Boolean, making it the cheapest round-trip in the contract.
        ''' An unreachable endpoint throws instead of returning False, so using it as a connectivity
        ''' check needs a surrounding exception handler.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>  _
        Function EstaActivo() As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EstaActivo", ReplyAction:="http://tempuri.org/IService1/EstaActivoResponse")>  _
        Function EstaActivoAsync() As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Sends a day count and an expiry date together with program and licence-type codes, and
        ''' gets a String back. Both Integer codes sit next to each other, so passing programa and
        ''' Tipolicencia in the wrong order compiles and sends the wrong values.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarLicenciaResponse")>  _
        Function GenerarLicencia(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarLicenciaResponse")>  _
        Function GenerarLicenciaAsync(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Same four parameters and String result as GenerarLicencia. Callers choose between the
        ''' two by method name alone, since the action is the only thing that differs on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia_SoloNumeros", ReplyAction:="http://tempuri.org/IService1/GenerarLicencia_SoloNumerosResponse")>  _
        Function GenerarLicencia_SoloNumeros(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarLicencia_SoloNumeros", ReplyAction:="http://tempuri.org/IService1/GenerarLicencia_SoloNumerosResponse")>  _
        Function GenerarLicencia_SoloNumerosAsync(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Uses the wrapped request/response style, like ActualizarDemo. Its inputs and outputs are
        ''' members of RegistrarLicenciaRequest and RegistrarLicenciaResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/RegistrarLicencia", ReplyAction:="http://tempuri.org/IService1/RegistrarLicenciaResponse")>  _
        Function RegistrarLicencia(ByVal request As RegistrarLicenciaRequest) As RegistrarLicenciaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/RegistrarLicencia", ReplyAction:="http://tempuri.org/IService1/RegistrarLicenciaResponse")>  _
        Function RegistrarLicenciaAsync(ByVal request As RegistrarLicenciaRequest) As System.Threading.Tasks.Task(Of RegistrarLicenciaResponse)
        
        ''' <summary>
        ''' Wrapped style again. Any change to what is checked goes into ComprobarLicenciaRequest,
        ''' and any change to the result goes into ComprobarLicenciaResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ComprobarLicencia", ReplyAction:="http://tempuri.org/IService1/ComprobarLicenciaResponse")>  _
        Function ComprobarLicencia(ByVal request As ComprobarLicenciaRequest) As ComprobarLicenciaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ComprobarLicencia", ReplyAction:="http://tempuri.org/IService1/ComprobarLicenciaResponse")>  _
        Function ComprobarLicenciaAsync(ByVal request As ComprobarLicenciaRequest) As System.Threading.Tasks.Task(Of ComprobarLicenciaResponse)
        
        ''' <summary>
        ''' Wrapped style; GrabarLicenciaRequest carries the data to store and
        ''' GrabarLicenciaResponse carries the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GrabarLicencia", ReplyAction:="http://tempuri.org/IService1/GrabarLicenciaResponse")>  _
        Function GrabarLicencia(ByVal request As GrabarLicenciaRequest) As GrabarLicenciaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GrabarLicencia", ReplyAction:="http://tempuri.org/IService1/GrabarLicenciaResponse")>  _
        Function GrabarLicenciaAsync(ByVal request As GrabarLicenciaRequest) As System.Threading.Tasks.Task(Of GrabarLicenciaResponse)
        
        ''' <summary>
        ''' Fifteen positional parameters, several of them adjacent Strings: ciudad and pais, and
        ''' Nombre, telefono and mensaje. A swapped argument compiles and is stored under the wrong
        ''' field, so named arguments are advisable. nroAccesos and nroFacturas are Long, and the
        ''' whole call reports only a Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/LicenciaActiva", ReplyAction:="http://tempuri.org/IService1/LicenciaActivaResponse")>  _
        Function LicenciaActiva(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As Boolean
        
        ''' <summary>
        ''' Async twin of LicenciaActiva. Its fifteen parameters must match that method one for one,
        ''' including the Long and Date types, for WCF to treat the two as a single operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/LicenciaActiva", ReplyAction:="http://tempuri.org/IService1/LicenciaActivaResponse")>  _
        Function LicenciaActivaAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Sends a record identifier, a program code, a table name, a nick, a Double discount, a
        ''' sign-up date, an email and a program name. tabla is passed as plain text, so its value
        ''' must match what the service expects. The Boolean reply is the only result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarInfoFacebook", ReplyAction:="http://tempuri.org/IService1/ActualizarInfoFacebookResponse")>  _
        Function ActualizarInfoFacebook(ByVal registro As String, ByVal programa As Integer, ByVal tabla As String, ByVal nick As String, ByVal descuento As Double, ByVal fechaAltaFacebook As Date, ByVal email As String, ByVal nomPrograma As String) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarInfoFacebook", ReplyAction:="http://tempuri.org/IService1/ActualizarInfoFacebookResponse")>  _
        Function ActualizarInfoFacebookAsync(ByVal registro As String, ByVal programa As Integer, ByVal tabla As String, ByVal nick As String, ByVal descuento As Double, ByVal fechaAltaFacebook As Date, ByVal email As String, ByVal nomPrograma As String) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Needs both the licence string and the program code, so the same licence text under a
        ''' different program code is a different target.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EliminarLicencia", ReplyAction:="http://tempuri.org/IService1/EliminarLicenciaResponse")>  _
        Function EliminarLicencia(ByVal licencia As String, ByVal programa As Integer) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/EliminarLicencia", ReplyAction:="http://tempuri.org/IService1/EliminarLicenciaResponse")>  _
        Function EliminarLicenciaAsync(ByVal licencia As String, ByVal programa As Integer) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Takes no arguments, so whatever records it changes are selected entirely on the service
        ''' side. The caller receives only the Integer the service returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadas", ReplyAction:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadasResponse")>  _
        Function CambiarEstadoLicenciasCaducadas() As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadas", ReplyAction:="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadasResponse")>  _
        Function CambiarEstadoLicenciasCaducadasAsync() As System.Threading.Tasks.Task(Of Integer)
        
        ''' <summary>
        ''' The DataTable is serialised with its schema and rebuilt on the client as a new,
        ''' disconnected table. Edits made to it stay local and are not sent back by any operation
        ''' here. On the service side a table without a TableName cannot be serialised and comes
        ''' back as a fault.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/MostrarLicencias_Amarillo", ReplyAction:="http://tempuri.org/IService1/MostrarLicencias_AmarilloResponse")>  _
        Function MostrarLicencias_Amarillo() As System.Data.DataTable
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/MostrarLicencias_Amarillo", ReplyAction:="http://tempuri.org/IService1/MostrarLicencias_AmarilloResponse")>  _
        Function MostrarLicencias_AmarilloAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable)
        
        ''' <summary>
        ''' Parameterless Boolean call. As with EstaActivo, failure shows up as an exception rather
        ''' than as False.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/Pruebas", ReplyAction:="http://tempuri.org/IService1/PruebasResponse")>  _
        Function Pruebas() As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/Pruebas", ReplyAction:="http://tempuri.org/IService1/PruebasResponse")>  _
        Function PruebasAsync() As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Wrapped style; the licence number and program go in the request type, and the disk and
        ''' processor values come back in the response type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_Programa", ReplyAction:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse")>  _
        Function ObtenerDiscoYProcesadorXNroLicencia_Programa(ByVal request As ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest) As ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_Programa", ReplyAction:="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse")>  _
        Function ObtenerDiscoYProcesadorXNroLicencia_ProgramaAsync(ByVal request As ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest) As System.Threading.Tasks.Task(Of ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse)
        
        ''' <summary>
        ''' Returns the version as a String. Comparing version strings directly sorts "10" before
        ''' "9", so parse them, for example with System.Version, before deciding whether an update
        ''' is newer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerVersionNueva", ReplyAction:="http://tempuri.org/IService1/ObtenerVersionNuevaResponse")>  _
        Function ObtenerVersionNueva(ByVal codPrograma As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerVersionNueva", ReplyAction:="http://tempuri.org/IService1/ObtenerVersionNuevaResponse")>  _
        Function ObtenerVersionNuevaAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Sends a temporary licence string and a program code and returns a String. The two
        ''' parameters differ in type, so the compiler catches a swapped order here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporal", ReplyAction:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporalResponse")>  _
        Function ObtenerLicencia_X_LicenciaTemporal(ByVal licTemporal As String, ByVal codPrograma As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporal", ReplyAction:="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporalResponse")>  _
        Function ObtenerLicencia_X_LicenciaTemporalAsync(ByVal licTemporal As String, ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Eleven parameters, with a long run of adjacent Strings: ciudad, pais, email, nombre,
        ''' telefono and numLicenciaTemp. Arguments must therefore be passed in exactly this order,
        ''' or by name. codMensaje comes last, after the Strings, and the call reports only a
        ''' Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarNuevaLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarNuevaLicenciaResponse")>  _
        Function GenerarNuevaLicencia(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal numLicenciaTemp As String, ByVal codMensaje As Integer) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GenerarNuevaLicencia", ReplyAction:="http://tempuri.org/IService1/GenerarNuevaLicenciaResponse")>  _
        Function GenerarNuevaLicenciaAsync(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal numLicenciaTemp As String, ByVal codMensaje As Integer) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' estado is sent as free text and codPromocion as a Long. Whatever states the service
        ''' accepts are not constrained by this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GuardarEstadoPromocion", ReplyAction:="http://tempuri.org/IService1/GuardarEstadoPromocionResponse")>  _
        Function GuardarEstadoPromocion(ByVal estado As String, ByVal serie As String, ByVal codPromocion As Long) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/GuardarEstadoPromocion", ReplyAction:="http://tempuri.org/IService1/GuardarEstadoPromocionResponse")>  _
        Function GuardarEstadoPromocionAsync(ByVal estado As String, ByVal serie As String, ByVal codPromocion As Long) As System.Threading.Tasks.Task(Of Boolean)
        
        ''' <summary>
        ''' Another operation on the same eight-parameter, String-returning shape as the VF, TB and
        ''' Visor pairs. Only its action string routes it to this program line.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoControlHorario", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoControlHorarioResponse")>  _
        Function ActualizarDemoControlHorario(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarDemoControlHorario", ReplyAction:="http://tempuri.org/IService1/ActualizarDemoControlHorarioResponse")>  _
        Function ActualizarDemoControlHorarioAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Licence counterpart of ActualizarDemoControlHorario with the same parameters. As
        ''' everywhere in this contract, the declaration below it must change together with this
        ''' one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaControlHorario", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaControlHorarioResponse")>  _
        Function ActualizarLicenciaControlHorario(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ActualizarLicenciaControlHorario", ReplyAction:="http://tempuri.org/IService1/ActualizarLicenciaControlHorarioResponse")>  _
        Function ActualizarLicenciaControlHorarioAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String)
    End Interface
    
End Namespace
