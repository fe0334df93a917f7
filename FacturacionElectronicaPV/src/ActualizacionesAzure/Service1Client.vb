Option Strict On
Option Explicit On


Namespace ActualizacionesAzure
    
    ''' <summary>
    ''' WCF client for IService1: every member forwards to the ClientBase channel, which opens on
    ''' the first call. Communication errors reach the caller as exceptions, never as False or empty
    ''' results. After one, the instance is faulted and a new client is needed for further calls.
    ''' Synchronous and Async members share the same channel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class Service1Client
        Inherits System.ServiceModel.ClientBase(Of FacturacionElectronicaPV.ActualizacionesAzure.IService1)
        Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1
        
        ''' <summary>
        ''' Reads the one endpoint configured for IService1 in the application config. It throws
        ''' InvalidOperationException when the config declares none or more than one for this
        ''' contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name must match an endpoint element declared for IService1 in the config.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' Pick this constructor when the config declares several endpoints for IService1,
            ' where the parameterless one could not choose between them.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The address string replaces the one in the named endpoint, while binding and behaviours
        ''' still come from the config. A malformed URI fails here, before any call is made.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' Lets one config entry serve several servers that share a binding, with the URI
            ' chosen in code at construction.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but takes a ready EndpointAddress, which can also carry
        ''' identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' No config is read. Timeouts and message size limits are whatever the supplied binding
        ''' object holds.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Both arguments are required here, since neither can be filled in from config for
            ' this instance.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' False here is the service's own answer; transport failures throw instead.
        ''' </summary>
        Public Function GuardarPreguntas(ByVal serie As String, ByVal pregunta As String, ByVal programa As String, ByVal email As String, ByVal nombre As String) As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GuardarPreguntas
            ' The five strings are forwarded by position, with serie first and email before
            ' nombre, so swapping two of them still compiles but sends each value under the
            ' other's name.
            Return MyBase.Channel.GuardarPreguntas(serie, pregunta, programa, email, nombre)
        End Function
        
        ''' <summary>
        ''' Each Async member returns a task that completes on the service reply. Faults surface
        ''' when the task is awaited, not at the call, and awaiting keeps the UI thread free.
        ''' </summary>
        Public Function GuardarPreguntasAsync(ByVal serie As String, ByVal pregunta As String, ByVal programa As String, ByVal email As String, ByVal nombre As String) As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GuardarPreguntasAsync
            Return MyBase.Channel.GuardarPreguntasAsync(serie, pregunta, programa, email, nombre)
        End Function
        
        ''' <summary>
        ''' The three price calls take the same program code and return Double, so totals built from
        ''' them carry binary rounding. Round before printing or comparing amounts.
        ''' </summary>
        Public Function ObtenerPrecioBasico(ByVal codPrograma As Integer) As Double Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerPrecioBasico
            ' codPrograma is passed on unchecked, so an unknown code gets whatever Double the
            ' service replies with.
            Return MyBase.Channel.ObtenerPrecioBasico(codPrograma)
        End Function
        
        ''' <summary>
        ''' Awaiting gives the same Double the synchronous form returns. A task that is never
        ''' awaited leaves any fault unobserved.
        ''' </summary>
        Public Function ObtenerPrecioBasicoAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of Double) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerPrecioBasicoAsync
            Return MyBase.Channel.ObtenerPrecioBasicoAsync(codPrograma)
        End Function
        
        ''' <summary>
        ''' Takes the same single Integer input as ObtenerPrecioBasico. The price members differ
        ''' only in the service operation they reach.
        ''' </summary>
        Public Function ObtenerPrecioCompleto(ByVal codPrograma As Integer) As Double Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerPrecioCompleto
            Return MyBase.Channel.ObtenerPrecioCompleto(codPrograma)
        End Function
        
        Public Function ObtenerPrecioCompletoAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of Double) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerPrecioCompletoAsync
            Return MyBase.Channel.ObtenerPrecioCompletoAsync(codPrograma)
        End Function
        
        ''' <summary>
        ''' A total built by adding this to the other prices inherits the binary rounding of each.
        ''' For example, 0.1 plus 0.2 gives 0.30000000000000004 until it is rounded.
        ''' </summary>
        Public Function ObtenerPrecioVerifactu(ByVal codPrograma As Integer) As Double Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerPrecioVerifactu
            Return MyBase.Channel.ObtenerPrecioVerifactu(codPrograma)
        End Function
        
        Public Function ObtenerPrecioVerifactuAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of Double) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerPrecioVerifactuAsync
            Return MyBase.Channel.ObtenerPrecioVerifactuAsync(codPrograma)
        End Function
        
        ''' <summary>
        ''' This and the following VF, TB, Visor and ControlHorario members share one eight-argument
        ''' shape. Every argument is ByVal, so DatoTPV, id and codMensaje are only sent. Whatever
        ''' the server decides comes back solely in the returned string.
        ''' </summary>
        Public Function ActualizarDemoVF(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoVF
            ' Licencia, disco and procesador are adjacent Strings forwarded by position, so a
            ' swapped pair compiles and goes out silently. id is a Long, so an Integer key widens
            ' into it without a cast, while the reverse would need an explicit conversion under
            ' Option Strict.
            Return MyBase.Channel.ActualizarDemoVF(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        ''' <summary>
        ''' Awaiting yields the same String the synchronous ActualizarDemoVF returns. The arguments
        ''' are copied at the call, so reassigning the caller's variables afterwards does not change
        ''' the request.
        ''' </summary>
        Public Function ActualizarDemoVFAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoVFAsync
            Return MyBase.Channel.ActualizarDemoVFAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        ''' <summary>
        ''' Licence counterpart of ActualizarDemoVF with the identical argument list. Only the
        ''' service operation differs.
        ''' </summary>
        Public Function ActualizarLicenciaVF(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaVF
            Return MyBase.Channel.ActualizarLicenciaVF(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarLicenciaVFAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaVFAsync
            Return MyBase.Channel.ActualizarLicenciaVFAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        ''' <summary>
        ''' The TB pair takes the same eight arguments as the VF pair. A call can therefore be moved
        ''' between families by changing the name alone, and the compiler will not catch a call made
        ''' to the wrong family.
        ''' </summary>
        Public Function ActualizarDemoTB(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoTB
            Return MyBase.Channel.ActualizarDemoTB(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarDemoTBAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoTBAsync
            Return MyBase.Channel.ActualizarDemoTBAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarLicenciaTB(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaTB
            Return MyBase.Channel.ActualizarLicenciaTB(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarLicenciaTBAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaTBAsync
            Return MyBase.Channel.ActualizarLicenciaTBAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        ''' <summary>
        ''' The Visor pair repeats the shape again. fechaCaducidad is a Date, which cannot be
        ''' Nothing, so an unassigned variable is sent as the type's default value.
        ''' </summary>
        Public Function ActualizarDemoVisor(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoVisor
            Return MyBase.Channel.ActualizarDemoVisor(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarDemoVisorAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoVisorAsync
            Return MyBase.Channel.ActualizarDemoVisorAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        ''' <summary>
        ''' Like the other Licencia members, this returns only the server's String. None of the
        ''' arguments is updated, whatever the reply says.
        ''' </summary>
        Public Function ActualizarLicenciaVisor(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaVisor
            Return MyBase.Channel.ActualizarLicenciaVisor(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarLicenciaVisorAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaVisorAsync
            Return MyBase.Channel.ActualizarLicenciaVisorAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        ''' <summary>
        ''' Message-contract form used by the convenience overload below and by the Async member; it
        ''' is marked as an advanced member for IntelliSense. Request fields left unset keep their
        ''' type defaults.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Overloads Function ActualizarDemo(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.ActualizarDemoRequest) As FacturacionElectronicaPV.ActualizacionesAzure.ActualizarDemoResponse Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemo
            ' The request is sent exactly as given. Reusing one request object across calls
            ' resends every field it still holds from the previous call.
            Return MyBase.Channel.ActualizarDemo(request)
        End Function
        
        ''' <summary>
        ''' Every ByRef argument is both sent and overwritten with the server's value, while the
        ''' ByVal ones are input only. Pass variables, not literals or expressions, for the ByRef
        ''' values you need to read back. The Boolean is the service's verdict.
        ''' </summary>
        Public Overloads Function ActualizarDemo( _
                    ByRef Licencia As String,  _
                    ByVal disco As String,  _
                    ByVal procesador As String,  _
                    ByVal nroAccesos As Long,  _
                    ByVal direccion As String,  _
                    ByVal ciudad As String,  _
                    ByVal pais As String,  _
                    ByVal programa As Integer,  _
                    ByVal email As String,  _
                    ByVal fechaInstalacion As Date,  _
                    ByVal fechaCaducidad As Date,  _
                    ByVal tipoLicencia As Integer,  _
                    ByVal version As String,  _
                    ByVal nroFacturas As Long,  _
                    ByVal Nombre As String,  _
                    ByVal telefono As String,  _
                    ByVal mensaje As String,  _
                    ByVal SitioDescarga As String,  _
                    ByRef fechaCaducidad_anterior As Date,  _
                    ByRef tipoLicencia_anterior As Integer,  _
                    ByRef descuento As Double,  _
                    ByRef id As Long,  _
                    ByRef codMensaje As Integer,  _
                    ByRef codigoPromocion As String,  _
                    ByRef FechaPromocion As Date,  _
                    ByRef FechaFinPromocion As Date,  _
                    ByRef TipoPromocion As String,  _
                    ByRef DescuentoPromocion As Double,  _
                    ByRef HorasPromocion As Long,  _
                    ByRef EstadoPromocion As String,  _
                    ByRef NumCompradosPromocion As Long) As Boolean
            ' All arguments, the ByRef ones included, go into the request. An unassigned Date
            ' variable goes out as Date.MinValue.
            Dim inValue As FacturacionElectronicaPV.ActualizacionesAzure.ActualizarDemoRequest = New FacturacionElectronicaPV.ActualizacionesAzure.ActualizarDemoRequest()
            inValue.Licencia = Licencia
            inValue.disco = disco
            inValue.procesador = procesador
            ' nroAccesos and nroFacturas are Long fields, so Integer counters widen into them
            ' without a cast.
            inValue.nroAccesos = nroAccesos
            inValue.direccion = direccion
            inValue.ciudad = ciudad
            inValue.pais = pais
            inValue.programa = programa
            inValue.email = email
            ' Both dates go out as the caller's Date values with no range or order check. A
            ' fechaInstalacion later than fechaCaducidad is passed on unchanged.
            inValue.fechaInstalacion = fechaInstalacion
            inValue.fechaCaducidad = fechaCaducidad
            inValue.tipoLicencia = tipoLicencia
            inValue.version = version
            inValue.nroFacturas = nroFacturas
            inValue.Nombre = Nombre
            inValue.telefono = telefono
            inValue.mensaje = mensaje
            inValue.SitioDescarga = SitioDescarga
            ' From here on, every field comes from a ByRef parameter, so values left over from an
            ' earlier call are sent again unless the caller resets them. For example, a descuento
            ' of 10 kept from the last reply goes out as 10.
            inValue.fechaCaducidad_anterior = fechaCaducidad_anterior
            inValue.tipoLicencia_anterior = tipoLicencia_anterior
            inValue.descuento = descuento
            inValue.id = id
            inValue.codMensaje = codMensaje
            inValue.codigoPromocion = codigoPromocion
            inValue.FechaPromocion = FechaPromocion
            inValue.FechaFinPromocion = FechaFinPromocion
            inValue.TipoPromocion = TipoPromocion
            inValue.DescuentoPromocion = DescuentoPromocion
            inValue.HorasPromocion = HorasPromocion
            inValue.EstadoPromocion = EstadoPromocion
            inValue.NumCompradosPromocion = NumCompradosPromocion
            ' Calling through the interface selects the request/response member, so this overload
            ' does not call itself despite sharing the name.
            Dim retVal As FacturacionElectronicaPV.ActualizacionesAzure.ActualizarDemoResponse = CType(Me,FacturacionElectronicaPV.ActualizacionesAzure.IService1).ActualizarDemo(inValue)
            ' Outputs are copied only after the reply arrives. If the call throws, every ByRef
            ' variable keeps the value the caller passed in.
            Licencia = retVal.Licencia
            ' Together with Licencia, these thirteen assignments make up the full set of fourteen
            ' outputs. The ByVal inputs are never touched.
            fechaCaducidad_anterior = retVal.fechaCaducidad_anterior
            tipoLicencia_anterior = retVal.tipoLicencia_anterior
            descuento = retVal.descuento
            id = retVal.id
            ' codMensaje comes back as an Integer next to the Boolean result. The proxy gives it
            ' no meaning and never turns it into an exception.
            codMensaje = retVal.codMensaje
            codigoPromocion = retVal.codigoPromocion
            FechaPromocion = retVal.FechaPromocion
            FechaFinPromocion = retVal.FechaFinPromocion
            TipoPromocion = retVal.TipoPromocion
            DescuentoPromocion = retVal.DescuentoPromocion
            HorasPromocion = retVal.HorasPromocion
            EstadoPromocion = retVal.EstadoPromocion
            NumCompradosPromocion = retVal.NumCompradosPromocion
            ' The ByRef outputs above are assigned whatever this Boolean is, so a False reply
            ' still overwrites the caller's variables.
            Return retVal.ActualizarDemoResult
        End Function
        
        ''' <summary>
        ''' No ByRef overload exists for the Async form. Callers fill the request object themselves
        ''' and read every output from the returned response.
        ''' </summary>
        Public Function ActualizarDemoAsync(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.ActualizarDemoRequest) As System.Threading.Tasks.Task(Of FacturacionElectronicaPV.ActualizacionesAzure.ActualizarDemoResponse) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoAsync
            ' Fill every field of the request yourself, since nothing is copied from variables
            ' here. For example, leaving id unset sends 0.
            Return MyBase.Channel.ActualizarDemoAsync(request)
        End Function
        
        ''' <summary>
        ''' An unreachable service throws here rather than returning False.
        ''' </summary>
        Public Function EstaActivo() As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.EstaActivo
            ' Takes no arguments, but the first call on a new client also opens the channel, so
            ' that call includes the connection set-up time.
            Return MyBase.Channel.EstaActivo
        End Function
        
        Public Function EstaActivoAsync() As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.EstaActivoAsync
            Return MyBase.Channel.EstaActivoAsync
        End Function
        
        ''' <summary>
        ''' The licence string is produced by the server; this proxy stores nothing locally.
        ''' </summary>
        Public Function GenerarLicencia(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GenerarLicencia
            ' nroDias and fechaCaducidad are both sent, and the proxy does not check that they
            ' agree. Thirty days with an already past date goes out unchanged.
            Return MyBase.Channel.GenerarLicencia(nroDias, fechaCaducidad, programa, Tipolicencia)
        End Function
        
        Public Function GenerarLicenciaAsync(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GenerarLicenciaAsync
            Return MyBase.Channel.GenerarLicenciaAsync(nroDias, fechaCaducidad, programa, Tipolicencia)
        End Function
        
        ''' <summary>
        ''' Same four arguments, in the same order, as GenerarLicencia. The String reply is returned
        ''' without checking that it really holds only digits.
        ''' </summary>
        Public Function GenerarLicencia_SoloNumeros(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GenerarLicencia_SoloNumeros
            Return MyBase.Channel.GenerarLicencia_SoloNumeros(nroDias, fechaCaducidad, programa, Tipolicencia)
        End Function
        
        Public Function GenerarLicencia_SoloNumerosAsync(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GenerarLicencia_SoloNumerosAsync
            Return MyBase.Channel.GenerarLicencia_SoloNumerosAsync(nroDias, fechaCaducidad, programa, Tipolicencia)
        End Function
        
        ''' <summary>
        ''' Advanced can hide this member from IntelliSense, but it stays callable. The convenience
        ''' overload below reaches it through IService1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Overloads Function RegistrarLicencia(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.RegistrarLicenciaRequest) As FacturacionElectronicaPV.ActualizacionesAzure.RegistrarLicenciaResponse Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.RegistrarLicencia
            Return MyBase.Channel.RegistrarLicencia(request)
        End Function
        
        ''' <summary>
        ''' Only DatoTPV, codMensaje and id come back from the server. registro, disco, procesador
        ''' and programa are input only.
        ''' </summary>
        Public Overloads Function RegistrarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByRef DatoTPV As String, ByRef codMensaje As Integer, ByRef id As Long) As Boolean
            ' A fresh request is built on every call, so nothing carries over between calls except
            ' what the caller's ByRef variables hold.
            Dim inValue As FacturacionElectronicaPV.ActualizacionesAzure.RegistrarLicenciaRequest = New FacturacionElectronicaPV.ActualizacionesAzure.RegistrarLicenciaRequest()
            inValue.registro = registro
            inValue.disco = disco
            inValue.procesador = procesador
            ' programa is a String in this operation and in ComprobarLicencia, but an Integer in
            ' most others, so the program code is converted before calling.
            inValue.programa = programa
            ' DatoTPV, codMensaje and id are sent with the caller's current values before the
            ' reply replaces them, so those inputs reach the service too.
            inValue.DatoTPV = DatoTPV
            inValue.codMensaje = codMensaje
            inValue.id = id
            ' Interface dispatch reaches the request overload here as well, rather than recursing.
            Dim retVal As FacturacionElectronicaPV.ActualizacionesAzure.RegistrarLicenciaResponse = CType(Me,FacturacionElectronicaPV.ActualizacionesAzure.IService1).RegistrarLicencia(inValue)
            ' Overwritten only after a successful reply; a thrown exception leaves the caller's
            ' variables as they were.
            DatoTPV = retVal.DatoTPV
            codMensaje = retVal.codMensaje
            id = retVal.id
            ' As with ActualizarDemo, the three outputs are overwritten whatever this Boolean is.
            Return retVal.RegistrarLicenciaResult
        End Function
        
        ''' <summary>
        ''' Read DatoTPV, codMensaje and id from the awaited response, in place of the ByRef
        ''' copy-back the overload above performs.
        ''' </summary>
        Public Function RegistrarLicenciaAsync(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.RegistrarLicenciaRequest) As System.Threading.Tasks.Task(Of FacturacionElectronicaPV.ActualizacionesAzure.RegistrarLicenciaResponse) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.RegistrarLicenciaAsync
            Return MyBase.Channel.RegistrarLicenciaAsync(request)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Overloads Function ComprobarLicencia(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.ComprobarLicenciaRequest) As FacturacionElectronicaPV.ActualizacionesAzure.ComprobarLicenciaResponse Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ComprobarLicencia
            Return MyBase.Channel.ComprobarLicencia(request)
        End Function
        
        ''' <summary>
        ''' Installation data goes out by value. DatoTPV, ID, codMensaje and all promotion fields
        ''' are sent and then replaced by the server's values, so read them only after the call
        ''' returns.
        ''' </summary>
        Public Overloads Function ComprobarLicencia( _
                    ByVal registro As String,  _
                    ByVal disco As String,  _
                    ByVal procesador As String,  _
                    ByVal programa As String,  _
                    ByVal nroAccesos As Long,  _
                    ByVal direccion As String,  _
                    ByVal ciudad As String,  _
                    ByVal pais As String,  _
                    ByVal email As String,  _
                    ByVal version As String,  _
                    ByVal nroFacturas As Long,  _
                    ByVal Nombre As String,  _
                    ByVal telefono As String,  _
                    ByVal fechaInstalacion As Date,  _
                    ByVal fechaCaducidad As Date,  _
                    ByVal tipoLicencia As Integer,  _
                    ByRef DatoTPV As String,  _
                    ByRef ID As Long,  _
                    ByRef codMensaje As Integer,  _
                    ByRef codigoPromocion As String,  _
                    ByRef FechaPromocion As Date,  _
                    ByRef FechaFinPromocion As Date,  _
                    ByRef TipoPromocion As String,  _
                    ByRef DescuentoPromocion As Double,  _
                    ByRef HorasPromocion As Long,  _
                    ByRef EstadoPromocion As String,  _
                    ByRef NumCompradosPromocion As Long) As Boolean
            ' The argument order differs from ActualizarDemo. Identification comes first as
            ' registro, and fechaInstalacion, fechaCaducidad and tipoLicencia follow telefono, so
            ' code moved between the two calls must be reordered.
            Dim inValue As FacturacionElectronicaPV.ActualizacionesAzure.ComprobarLicenciaRequest = New FacturacionElectronicaPV.ActualizacionesAzure.ComprobarLicenciaRequest()
            inValue.registro = registro
            inValue.disco = disco
            inValue.procesador = procesador
            inValue.programa = programa
            inValue.nroAccesos = nroAccesos
            inValue.direccion = direccion
            inValue.ciudad = ciudad
            inValue.pais = pais
            inValue.email = email
            inValue.version = version
            inValue.nroFacturas = nroFacturas
            inValue.Nombre = Nombre
            inValue.telefono = telefono
            inValue.fechaInstalacion = fechaInstalacion
            inValue.fechaCaducidad = fechaCaducidad
            inValue.tipoLicencia = tipoLicencia
            ' DatoTPV is the first ByRef value. Every field from here on is copied from a ByRef
            ' parameter and overwritten after the reply.
            inValue.DatoTPV = DatoTPV
            ' This request spells the field ID, while the other requests use id.
            inValue.ID = ID
            inValue.codMensaje = codMensaje
            inValue.codigoPromocion = codigoPromocion
            inValue.FechaPromocion = FechaPromocion
            inValue.FechaFinPromocion = FechaFinPromocion
            inValue.TipoPromocion = TipoPromocion
            inValue.DescuentoPromocion = DescuentoPromocion
            inValue.HorasPromocion = HorasPromocion
            inValue.EstadoPromocion = EstadoPromocion
            inValue.NumCompradosPromocion = NumCompradosPromocion
            ' Going through IService1 routes this call through the request member above, so logic
            ' added there also runs for this overload.
            Dim retVal As FacturacionElectronicaPV.ActualizacionesAzure.ComprobarLicenciaResponse = CType(Me,FacturacionElectronicaPV.ActualizacionesAzure.IService1).ComprobarLicencia(inValue)
            ' Same rule as above: these outputs change only once the reply arrives, never when the
            ' call throws.
            DatoTPV = retVal.DatoTPV
            ID = retVal.ID
            codMensaje = retVal.codMensaje
            codigoPromocion = retVal.codigoPromocion
            FechaPromocion = retVal.FechaPromocion
            FechaFinPromocion = retVal.FechaFinPromocion
            TipoPromocion = retVal.TipoPromocion
            DescuentoPromocion = retVal.DescuentoPromocion
            HorasPromocion = retVal.HorasPromocion
            EstadoPromocion = retVal.EstadoPromocion
            NumCompradosPromocion = retVal.NumCompradosPromocion
            ' The outputs are assigned before this Boolean is returned, even when it is False.
            Return retVal.ComprobarLicenciaResult
        End Function
        
        ''' <summary>
        ''' The response carries DatoTPV, ID, codMensaje and the promotion fields. With no ByRef
        ''' overload for this form, the caller copies them out itself.
        ''' </summary>
        Public Function ComprobarLicenciaAsync(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.ComprobarLicenciaRequest) As System.Threading.Tasks.Task(Of FacturacionElectronicaPV.ActualizacionesAzure.ComprobarLicenciaResponse) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ComprobarLicenciaAsync
            Return MyBase.Channel.ComprobarLicenciaAsync(request)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Overloads Function GrabarLicencia(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.GrabarLicenciaRequest) As FacturacionElectronicaPV.ActualizacionesAzure.GrabarLicenciaResponse Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GrabarLicencia
            Return MyBase.Channel.GrabarLicencia(request)
        End Function
        
        ''' <summary>
        ''' Of the eighteen arguments only DatoTPV and codMensaje are ByRef and return values. They
        ''' sit between ByVal ones, so named arguments make call sites easier to check.
        ''' </summary>
        Public Overloads Function GrabarLicencia(ByVal licencia As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByRef DatoTPV As String, ByRef codMensaje As Integer, ByVal Disco As String, ByVal proc As String, ByVal version As String, ByVal nroAccesos As Long, ByVal nroVentas As Long, ByVal numLicenciaTemp As String) As Boolean
            ' Naming differs from the other licence calls: proc instead of procesador, Disco
            ' capitalised, and nroVentas where the others take nroFacturas. Each value is still
            ' copied to the field of the same name.
            Dim inValue As FacturacionElectronicaPV.ActualizacionesAzure.GrabarLicenciaRequest = New FacturacionElectronicaPV.ActualizacionesAzure.GrabarLicenciaRequest()
            inValue.licencia = licencia
            inValue.fechaInstalacion = fechaInstalacion
            inValue.fechaCaducidad = fechaCaducidad
            inValue.programa = programa
            inValue.Tipolicencia = Tipolicencia
            inValue.ciudad = ciudad
            inValue.pais = pais
            inValue.email = email
            inValue.nombre = nombre
            inValue.telefono = telefono
            ' Both ByRef values are sent with what the caller holds, so reset them before a call
            ' to avoid resending a previous reply.
            inValue.DatoTPV = DatoTPV
            inValue.codMensaje = codMensaje
            inValue.Disco = Disco
            inValue.proc = proc
            inValue.version = version
            inValue.nroAccesos = nroAccesos
            inValue.nroVentas = nroVentas
            ' numLicenciaTemp comes last here, but in GenerarNuevaLicencia it is tenth, ahead of
            ' codMensaje.
            inValue.numLicenciaTemp = numLicenciaTemp
            ' This is also routed through the request member above via IService1.
            Dim retVal As FacturacionElectronicaPV.ActualizacionesAzure.GrabarLicenciaResponse = CType(Me,FacturacionElectronicaPV.ActualizacionesAzure.IService1).GrabarLicencia(inValue)
            ' Assigned only after the reply; on an exception both keep the caller's values.
            DatoTPV = retVal.DatoTPV
            codMensaje = retVal.codMensaje
            Return retVal.GrabarLicenciaResult
        End Function
        
        ''' <summary>
        ''' Use response.DatoTPV and response.codMensaje in place of the ByRef copies of the
        ''' overload above.
        ''' </summary>
        Public Function GrabarLicenciaAsync(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.GrabarLicenciaRequest) As System.Threading.Tasks.Task(Of FacturacionElectronicaPV.ActualizacionesAzure.GrabarLicenciaResponse) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GrabarLicenciaAsync
            Return MyBase.Channel.GrabarLicenciaAsync(request)
        End Function
        
        ''' <summary>
        ''' All fifteen inputs are ByVal; the only thing returned is the Boolean.
        ''' </summary>
        Public Function LicenciaActiva(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.LicenciaActiva
            ' The fifteen arguments are positional, with adjacent Strings such as ciudad and pais,
            ' or Nombre, telefono and mensaje, so a swap compiles and is sent silently. Unlike
            ' ActualizarDemo, this call takes no direccion, fechaInstalacion or SitioDescarga.
            Return MyBase.Channel.LicenciaActiva(Licencia, disco, procesador, nroAccesos, ciudad, pais, programa, email, fechaCaducidad, tipoLicencia, version, nroFacturas, Nombre, telefono, mensaje)
        End Function
        
        Public Function LicenciaActivaAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.LicenciaActivaAsync
            Return MyBase.Channel.LicenciaActivaAsync(Licencia, disco, procesador, nroAccesos, ciudad, pais, programa, email, fechaCaducidad, tipoLicencia, version, nroFacturas, Nombre, telefono, mensaje)
        End Function
        
        ''' <summary>
        ''' descuento is sent, not returned; the Boolean is the only output.
        ''' </summary>
        Public Function ActualizarInfoFacebook(ByVal registro As String, ByVal programa As Integer, ByVal tabla As String, ByVal nick As String, ByVal descuento As Double, ByVal fechaAltaFacebook As Date, ByVal email As String, ByVal nomPrograma As String) As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarInfoFacebook
            ' programa is an Integer here, while RegistrarLicencia, which also starts with
            ' registro, takes it as a String.
            Return MyBase.Channel.ActualizarInfoFacebook(registro, programa, tabla, nick, descuento, fechaAltaFacebook, email, nomPrograma)
        End Function
        
        Public Function ActualizarInfoFacebookAsync(ByVal registro As String, ByVal programa As Integer, ByVal tabla As String, ByVal nick As String, ByVal descuento As Double, ByVal fechaAltaFacebook As Date, ByVal email As String, ByVal nomPrograma As String) As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarInfoFacebookAsync
            Return MyBase.Channel.ActualizarInfoFacebookAsync(registro, programa, tabla, nick, descuento, fechaAltaFacebook, email, nomPrograma)
        End Function
        
        ''' <summary>
        ''' The licence is identified by both the licence string and the program code.
        ''' </summary>
        Public Function EliminarLicencia(ByVal licencia As String, ByVal programa As Integer) As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.EliminarLicencia
            Return MyBase.Channel.EliminarLicencia(licencia, programa)
        End Function
        
        Public Function EliminarLicenciaAsync(ByVal licencia As String, ByVal programa As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.EliminarLicenciaAsync
            Return MyBase.Channel.EliminarLicenciaAsync(licencia, programa)
        End Function
        
        ''' <summary>
        ''' Takes no arguments. The Integer is returned exactly as the service sends it, and the
        ''' proxy keeps no count of its own.
        ''' </summary>
        Public Function CambiarEstadoLicenciasCaducadas() As Integer Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.CambiarEstadoLicenciasCaducadas
            Return MyBase.Channel.CambiarEstadoLicenciasCaducadas
        End Function
        
        Public Function CambiarEstadoLicenciasCaducadasAsync() As System.Threading.Tasks.Task(Of Integer) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.CambiarEstadoLicenciasCaducadasAsync
            Return MyBase.Channel.CambiarEstadoLicenciasCaducadasAsync
        End Function
        
        ''' <summary>
        ''' The DataTable is rebuilt on the client from the reply, so changes to its rows stay local
        ''' and are never sent back by this proxy.
        ''' </summary>
        Public Function MostrarLicencias_Amarillo() As System.Data.DataTable Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.MostrarLicencias_Amarillo
            Return MyBase.Channel.MostrarLicencias_Amarillo
        End Function
        
        Public Function MostrarLicencias_AmarilloAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.MostrarLicencias_AmarilloAsync
            Return MyBase.Channel.MostrarLicencias_AmarilloAsync
        End Function
        
        Public Function Pruebas() As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.Pruebas
            Return MyBase.Channel.Pruebas
        End Function
        
        Public Function PruebasAsync() As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.PruebasAsync
            Return MyBase.Channel.PruebasAsync
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Overloads Function ObtenerDiscoYProcesadorXNroLicencia_Programa(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest) As FacturacionElectronicaPV.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerDiscoYProcesadorXNroLicencia_Programa
            Return MyBase.Channel.ObtenerDiscoYProcesadorXNroLicencia_Programa(request)
        End Function
        
        ''' <summary>
        ''' This returns nothing itself. disco and procesador are sent with the caller's values and
        ''' replaced by the server's, so they must be passed as variables to be read back.
        ''' </summary>
        Public Overloads Sub ObtenerDiscoYProcesadorXNroLicencia_Programa(ByVal registro As String, ByVal codPrograma As Integer, ByRef disco As String, ByRef procesador As String)
            Dim inValue As FacturacionElectronicaPV.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest = New FacturacionElectronicaPV.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest()
            inValue.registro = registro
            inValue.codPrograma = codPrograma
            ' The caller's disco and procesador are sent along with registro and codPrograma, even
            ' though the reply replaces both.
            inValue.disco = disco
            inValue.procesador = procesador
            ' Routed through the request member above by interface dispatch, as in the other ByRef
            ' overloads.
            Dim retVal As FacturacionElectronicaPV.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse = CType(Me,FacturacionElectronicaPV.ActualizacionesAzure.IService1).ObtenerDiscoYProcesadorXNroLicencia_Programa(inValue)
            ' Both values are assigned from the reply without any check. Whatever the service
            ' returns, Nothing included, replaces the caller's value.
            disco = retVal.disco
            procesador = retVal.procesador
        End Sub
        
        ''' <summary>
        ''' The response holds the disco and procesador that the overload above hands back through
        ''' ByRef.
        ''' </summary>
        Public Function ObtenerDiscoYProcesadorXNroLicencia_ProgramaAsync(ByVal request As FacturacionElectronicaPV.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest) As System.Threading.Tasks.Task(Of FacturacionElectronicaPV.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerDiscoYProcesadorXNroLicencia_ProgramaAsync
            Return MyBase.Channel.ObtenerDiscoYProcesadorXNroLicencia_ProgramaAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the version string the server holds for this program code. Comparing it with the
        ''' running version is left to the caller.
        ''' </summary>
        Public Function ObtenerVersionNueva(ByVal codPrograma As Integer) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerVersionNueva
            Return MyBase.Channel.ObtenerVersionNueva(codPrograma)
        End Function
        
        Public Function ObtenerVersionNuevaAsync(ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerVersionNuevaAsync
            Return MyBase.Channel.ObtenerVersionNuevaAsync(codPrograma)
        End Function
        
        ''' <summary>
        ''' The two inputs come in the same licence-then-program order as EliminarLicencia. The
        ''' String reply is returned unchecked.
        ''' </summary>
        Public Function ObtenerLicencia_X_LicenciaTemporal(ByVal licTemporal As String, ByVal codPrograma As Integer) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerLicencia_X_LicenciaTemporal
            Return MyBase.Channel.ObtenerLicencia_X_LicenciaTemporal(licTemporal, codPrograma)
        End Function
        
        Public Function ObtenerLicencia_X_LicenciaTemporalAsync(ByVal licTemporal As String, ByVal codPrograma As Integer) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ObtenerLicencia_X_LicenciaTemporalAsync
            Return MyBase.Channel.ObtenerLicencia_X_LicenciaTemporalAsync(licTemporal, codPrograma)
        End Function
        
        ''' <summary>
        ''' Unlike in GrabarLicencia, codMensaje is ByVal here, so no message code comes back, only
        ''' the Boolean.
        ''' </summary>
        Public Function GenerarNuevaLicencia(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal numLicenciaTemp As String, ByVal codMensaje As Integer) As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GenerarNuevaLicencia
            ' numLicenciaTemp sits just before codMensaje here, rather than at the end as in
            ' GrabarLicencia, so code moved between the two calls must be reordered.
            Return MyBase.Channel.GenerarNuevaLicencia(licencia, fechaCaducidad, programa, Tipolicencia, ciudad, pais, email, nombre, telefono, numLicenciaTemp, codMensaje)
        End Function
        
        Public Function GenerarNuevaLicenciaAsync(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal numLicenciaTemp As String, ByVal codMensaje As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GenerarNuevaLicenciaAsync
            Return MyBase.Channel.GenerarNuevaLicenciaAsync(licencia, fechaCaducidad, programa, Tipolicencia, ciudad, pais, email, nombre, telefono, numLicenciaTemp, codMensaje)
        End Function
        
        ''' <summary>
        ''' Both values are sent unchecked by this proxy.
        ''' </summary>
        Public Function GuardarEstadoPromocion(ByVal estado As String, ByVal serie As String, ByVal codPromocion As Long) As Boolean Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GuardarEstadoPromocion
            ' estado comes before serie, and both are Strings, so reversing them compiles.
            ' codPromocion is a Long.
            Return MyBase.Channel.GuardarEstadoPromocion(estado, serie, codPromocion)
        End Function
        
        Public Function GuardarEstadoPromocionAsync(ByVal estado As String, ByVal serie As String, ByVal codPromocion As Long) As System.Threading.Tasks.Task(Of Boolean) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.GuardarEstadoPromocionAsync
            Return MyBase.Channel.GuardarEstadoPromocionAsync(estado, serie, codPromocion)
        End Function
        
        ''' <summary>
        ''' Same eight-argument, all-ByVal shape as the VF, TB and Visor members.
        ''' </summary>
        Public Function ActualizarDemoControlHorario(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoControlHorario
            ' The ControlHorario pair is the last of the four families sharing the eight-argument
            ' shape. Like the others, it returns the server's decision only as a String.
            Return MyBase.Channel.ActualizarDemoControlHorario(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarDemoControlHorarioAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarDemoControlHorarioAsync
            Return MyBase.Channel.ActualizarDemoControlHorarioAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarLicenciaControlHorario(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As String Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaControlHorario
            ' Licence counterpart of ActualizarDemoControlHorario with identical arguments. The
            ' Demo and Licencia variants can be swapped by name without any compiler check.
            Return MyBase.Channel.ActualizarLicenciaControlHorario(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
        
        Public Function ActualizarLicenciaControlHorarioAsync(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal programa As Integer, ByVal DatoTPV As String, ByVal id As Long, ByVal codMensaje As Integer, ByVal fechaCaducidad As Date) As System.Threading.Tasks.Task(Of String) Implements FacturacionElectronicaPV.ActualizacionesAzure.IService1.ActualizarLicenciaControlHorarioAsync
            Return MyBase.Channel.ActualizarLicenciaControlHorarioAsync(Licencia, disco, procesador, programa, DatoTPV, id, codMensaje, fechaCaducidad)
        End Function
    End Class
End Namespace
