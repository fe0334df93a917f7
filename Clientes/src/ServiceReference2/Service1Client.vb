' Wraps the second service reference's contract in a WCF ClientBase proxy, so callers invoke the
' remote licensing operations as ordinary methods. The constructors only choose how the endpoint
' is found: from configuration by name, by name plus an overriding address, or from an explicit
' binding and address. Every operation forwards its arguments unchanged to MyBase.Channel, which
' WCF creates on first use and keeps for the instance's lifetime. Compared with
' ServiceReference1.IService1, several operations here carry extra ByRef outputs, and there are
' additional operations, so code written against one reference does not fit the other. A faulted
' instance rejects further calls and must be aborted and replaced.
Namespace ServiceReference2

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these forwarding bodies, so stepping into a
    ''' call never shows anything useful here.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class Service1Client
        Inherits System.ServiceModel.ClientBase(Of Clientes.ServiceReference2.IService1)
        Implements Clientes.ServiceReference2.IService1

        ''' <summary>
        ''' Uses the single endpoint in configuration whose contract matches; if there is none or
        ''' more than one, construction throws.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Selects the configured endpoint element with this name, taking both its binding and its
        ''' address from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Keeps the named endpoint's binding and behaviors but replaces its configured address
        ''' with remoteAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Needs no configuration at all; the binding and address fully define the connection.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' ActualizarDemo has fourteen ByRef parameters, covering the updated license, previous
        ''' expiry and type, discount, id, message code and the promotion fields. Their reply values
        ''' reach the caller only because each one is passed straight through to the channel call.
        ''' </summary>
        Public Function ActualizarDemo(ByRef Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String, ByVal SitioDescarga As String, ByRef fechaCaducidad_anterior As Date, ByRef tipoLicencia_anterior As Integer, ByRef descuento As Double, ByRef id As Long, ByRef codMensaje As Integer, ByRef codigoPromocion As String, ByRef FechaPromocion As Date, ByRef FechaFinPromocion As Date, ByRef TipoPromocion As String, ByRef DescuentoPromocion As Double, ByRef HorasPromocion As Long, ByRef EstadoPromocion As String, ByRef NumCompradosPromocion As Long) As Boolean Implements Clientes.ServiceReference2.IService1.ActualizarDemo
            ' A transport failure, timeout or service fault is raised as an exception from this
            ' line; it is never turned into a False result.
            Return MyBase.Channel.ActualizarDemo(Licencia, disco, procesador, nroAccesos, direccion, ciudad, pais, programa, email, fechaInstalacion, fechaCaducidad, tipoLicencia, version, nroFacturas, Nombre, telefono, mensaje, SitioDescarga, fechaCaducidad_anterior, tipoLicencia_anterior, descuento, id, codMensaje, codigoPromocion, FechaPromocion, FechaFinPromocion, TipoPromocion, DescuentoPromocion, HorasPromocion, EstadoPromocion, NumCompradosPromocion)
        End Function

        ''' <summary>
        ''' Reading MyBase.Channel opens the channel on first access, so the first operation on a
        ''' new instance also pays the connection cost.
        ''' </summary>
        Public Function EstaActivo() As Boolean Implements Clientes.ServiceReference2.IService1.EstaActivo
            Return MyBase.Channel.EstaActivo
        End Function

        Public Function GenerarLicencia(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String Implements Clientes.ServiceReference2.IService1.GenerarLicencia
            Return MyBase.Channel.GenerarLicencia(nroDias, fechaCaducidad, programa, Tipolicencia)
        End Function

        ''' <summary>
        ''' Takes the same arguments as GenerarLicencia but is a separate operation with its own
        ''' action, returning its own string.
        ''' </summary>
        Public Function GenerarLicencia_SoloNumeros(ByVal nroDias As Integer, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer) As String Implements Clientes.ServiceReference2.IService1.GenerarLicencia_SoloNumeros
            Return MyBase.Channel.GenerarLicencia_SoloNumeros(nroDias, fechaCaducidad, programa, Tipolicencia)
        End Function

        ''' <summary>
        ''' The reply overwrites DatoTPV, codMensaje and id, so the caller must pass variables for
        ''' all three.
        ''' </summary>
        Public Function RegistrarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByRef DatoTPV As String, ByRef codMensaje As Integer, ByRef id As Long) As Boolean Implements Clientes.ServiceReference2.IService1.RegistrarLicencia
            Return MyBase.Channel.RegistrarLicencia(registro, disco, procesador, programa, DatoTPV, codMensaje, id)
        End Function

        ''' <summary>
        ''' Beyond DatoTPV, the reply fills ID, codMensaje and eight promotion fields: code, start
        ''' and end dates, type, discount, hours, status and number bought.
        ''' </summary>
        Public Function ComprobarLicencia(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByRef DatoTPV As String, ByRef ID As Long, ByRef codMensaje As Integer, ByRef codigoPromocion As String, ByRef FechaPromocion As Date, ByRef FechaFinPromocion As Date, ByRef TipoPromocion As String, ByRef DescuentoPromocion As Double, ByRef HorasPromocion As Long, ByRef EstadoPromocion As String, ByRef NumCompradosPromocion As Long) As Boolean Implements Clientes.ServiceReference2.IService1.ComprobarLicencia
            Return MyBase.Channel.ComprobarLicencia(registro, disco, procesador, programa, nroAccesos, direccion, ciudad, pais, email, version, nroFacturas, Nombre, telefono, fechaInstalacion, fechaCaducidad, tipoLicencia, DatoTPV, ID, codMensaje, codigoPromocion, FechaPromocion, FechaFinPromocion, TipoPromocion, DescuentoPromocion, HorasPromocion, EstadoPromocion, NumCompradosPromocion)
        End Function

        ''' <summary>
        ''' codMensaje follows DatoTPV here, which shifts Disco and the later parameters one place
        ''' relative to ServiceReference1's GrabarLicencia. Positional calls written for that
        ''' version therefore do not line up with this one.
        ''' </summary>
        Public Function GrabarLicencia(ByVal licencia As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByRef DatoTPV As String, ByRef codMensaje As Integer, ByVal Disco As String, ByVal proc As String, ByVal version As String, ByVal nroAccesos As Long, ByVal nroVentas As Long, ByVal numLicenciaTemp As String) As Boolean Implements Clientes.ServiceReference2.IService1.GrabarLicencia
            Return MyBase.Channel.GrabarLicencia(licencia, fechaInstalacion, fechaCaducidad, programa, Tipolicencia, ciudad, pais, email, nombre, telefono, DatoTPV, codMensaje, Disco, proc, version, nroAccesos, nroVentas, numLicenciaTemp)
        End Function

        ''' <summary>
        ''' Every parameter is ByVal, so only the Boolean result comes back from the service.
        ''' </summary>
        Public Function LicenciaActiva(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String) As Boolean Implements Clientes.ServiceReference2.IService1.LicenciaActiva
            Return MyBase.Channel.LicenciaActiva(Licencia, disco, procesador, nroAccesos, ciudad, pais, programa, email, fechaCaducidad, tipoLicencia, version, nroFacturas, Nombre, telefono, mensaje)
        End Function

        ''' <summary>
        ''' Passes registro and programa together with nick, descuento, the registration date, email
        ''' and nomPrograma, and returns only the service's Boolean.
        ''' </summary>
        Public Function ActualizarInfoFacebook(ByVal registro As String, ByVal programa As Integer, ByVal tabla As String, ByVal nick As String, ByVal descuento As Double, ByVal fechaAltaFacebook As Date, ByVal email As String, ByVal nomPrograma As String) As Boolean Implements Clientes.ServiceReference2.IService1.ActualizarInfoFacebook
            Return MyBase.Channel.ActualizarInfoFacebook(registro, programa, tabla, nick, descuento, fechaAltaFacebook, email, nomPrograma)
        End Function

        Public Function EliminarLicencia(ByVal licencia As String, ByVal programa As Integer) As Boolean Implements Clientes.ServiceReference2.IService1.EliminarLicencia
            Return MyBase.Channel.EliminarLicencia(licencia, programa)
        End Function

        ''' <summary>
        ''' Sends nothing and returns the Integer the service computes.
        ''' </summary>
        Public Function CambiarEstadoLicenciasCaducadas() As Integer Implements Clientes.ServiceReference2.IService1.CambiarEstadoLicenciasCaducadas
            Return MyBase.Channel.CambiarEstadoLicenciasCaducadas
        End Function

        ''' <summary>
        ''' Returns the DataTable deserialized from the reply, subject to the same message-size
        ''' limit as ServiceReference1.
        ''' </summary>
        Public Function MostrarLicencias_Amarillo() As System.Data.DataTable Implements Clientes.ServiceReference2.IService1.MostrarLicencias_Amarillo
            Return MyBase.Channel.MostrarLicencias_Amarillo
        End Function

        Public Function Pruebas() As Boolean Implements Clientes.ServiceReference2.IService1.Pruebas
            Return MyBase.Channel.Pruebas
        End Function

        ''' <summary>
        ''' Has no return value; the results arrive only in disco and procesador, which replace
        ''' whatever the caller passed in.
        ''' </summary>
        Public Sub ObtenerDiscoYProcesadorXNroLicencia_Programa(ByVal registro As String, ByVal codPrograma As Integer, ByRef disco As String, ByRef procesador As String) Implements Clientes.ServiceReference2.IService1.ObtenerDiscoYProcesadorXNroLicencia_Programa
            MyBase.Channel.ObtenerDiscoYProcesadorXNroLicencia_Programa(registro, codPrograma, disco, procesador)
        End Sub

        Public Function ObtenerVersionNueva(ByVal codPrograma As Integer) As String Implements Clientes.ServiceReference2.IService1.ObtenerVersionNueva
            Return MyBase.Channel.ObtenerVersionNueva(codPrograma)
        End Function

        ''' <summary>
        ''' Both the temporary license and the program code are needed to look up the resulting
        ''' license string.
        ''' </summary>
        Public Function ObtenerLicencia_X_LicenciaTemporal(ByVal licTemporal As String, ByVal codPrograma As Integer) As String Implements Clientes.ServiceReference2.IService1.ObtenerLicencia_X_LicenciaTemporal
            Return MyBase.Channel.ObtenerLicencia_X_LicenciaTemporal(licTemporal, codPrograma)
        End Function

        ''' <summary>
        ''' codMensaje is ByVal in this wrapper, so the caller's variable is never updated by the
        ''' reply, unlike in GrabarLicencia.
        ''' </summary>
        Public Function GenerarNuevaLicencia(ByVal licencia As String, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal numLicenciaTemp As String, ByVal codMensaje As Integer) As Boolean Implements Clientes.ServiceReference2.IService1.GenerarNuevaLicencia
            Return MyBase.Channel.GenerarNuevaLicencia(licencia, fechaCaducidad, programa, Tipolicencia, ciudad, pais, email, nombre, telefono, numLicenciaTemp, codMensaje)
        End Function

        ''' <summary>
        ''' codPromocion is a Long, matching the width of the numeric promotion fields returned by
        ''' ActualizarDemo and ComprobarLicencia.
        ''' </summary>
        Public Function GuardarEstadoPromocion(ByVal estado As String, ByVal serie As String, ByVal codPromocion As Long) As Boolean Implements Clientes.ServiceReference2.IService1.GuardarEstadoPromocion
            Return MyBase.Channel.GuardarEstadoPromocion(estado, serie, codPromocion)
        End Function

        ''' <summary>
        ''' Looks up by the serie string alone and returns the service's string unchanged.
        ''' </summary>
        Public Function ObtenerMensaje(ByVal serie As String) As String Implements Clientes.ServiceReference2.IService1.ObtenerMensaje
            Return MyBase.Channel.ObtenerMensaje(serie)
        End Function
    End Class
End Namespace
