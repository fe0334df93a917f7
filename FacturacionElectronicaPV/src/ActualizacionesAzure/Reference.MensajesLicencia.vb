Option Strict On
Option Explicit On


Namespace ActualizacionesAzure
    
    ''' <summary>
    ''' Wire form of a ComprobarLicencia call. Because IsWrapped is true, the 27 fields below, Order
    ''' 0 to 26, are serialized inside a single ComprobarLicencia element rather than as separate
    ''' body parts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ComprobarLicencia", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ComprobarLicenciaRequest
        
        ''' <summary>
        ''' The attribute gives no Name, so each body element takes its XML name from the field
        ''' name. Renaming this field or any other therefore changes the element that is sent. Order
        ''' 0 places this element first inside the wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public registro As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public disco As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public procesador As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public programa As String
        
        ''' <summary>
        ''' Declared as Long, so under Option Strict On an Integer count widens into it implicitly.
        ''' A Double or Decimal value must be converted with CLng before assignment.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public nroAccesos As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public direccion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public ciudad As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public pais As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public email As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9)>  _
        Public version As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10)>  _
        Public nroFacturas As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=11)>  _
        Public Nombre As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=12)>  _
        Public telefono As String
        
        ''' <summary>
        ''' A Date field can never be Nothing. If the caller does not set it, it keeps the default
        ''' 1/1/0001 00:00:00, and that value is the one serialized.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=13)>  _
        Public fechaInstalacion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=14)>  _
        Public fechaCaducidad As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=15)>  _
        Public tipoLicencia As Integer
        
        ''' <summary>
        ''' DatoTPV, ID, codMensaje and all the promotion fields from Order 16 to 26 appear again in
        ''' ComprobarLicenciaResponse with the same names and types. The service can therefore send
        ''' values back for them, and the response object, not this request, holds what was
        ''' returned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=16)>  _
        Public DatoTPV As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=17)>  _
        Public ID As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=18)>  _
        Public codMensaje As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=19)>  _
        Public codigoPromocion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=20)>  _
        Public FechaPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=21)>  _
        Public FechaFinPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=22)>  _
        Public TipoPromocion As String
        
        ''' <summary>
        ''' DescuentoPromocion is the only Double in this message, so Integer, Long, Single and
        ''' Decimal values all widen into it without an explicit conversion.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=23)>  _
        Public DescuentoPromocion As Double
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=24)>  _
        Public HorasPromocion As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=25)>  _
        Public EstadoPromocion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=26)>  _
        Public NumCompradosPromocion As Long
        
        ''' <summary>
        ''' Leaves every field at its type default: Nothing for the String fields, 0 for the numeric
        ''' fields and 1/1/0001 for the Date fields. The caller must assign every field the
        ''' operation depends on before sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the field of the same name. The parameters shadow the fields,
        ''' which is why each assignment needs Me. The argument order follows Order 0 to 26, so
        ''' positional calls must match that sequence; for example, the Long nroAccesos comes fifth
        ''' and the Double DescuentoPromocion twenty-fourth.
        ''' </summary>
        Public Sub New(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal DatoTPV As String, ByVal ID As Long, ByVal codMensaje As Integer, ByVal codigoPromocion As String, ByVal FechaPromocion As Date, ByVal FechaFinPromocion As Date, ByVal TipoPromocion As String, ByVal DescuentoPromocion As Double, ByVal HorasPromocion As Long, ByVal EstadoPromocion As String, ByVal NumCompradosPromocion As Long)
            MyBase.New
            Me.registro = registro
            Me.disco = disco
            Me.procesador = procesador
            Me.programa = programa
            Me.nroAccesos = nroAccesos
            Me.direccion = direccion
            Me.ciudad = ciudad
            Me.pais = pais
            Me.email = email
            Me.version = version
            Me.nroFacturas = nroFacturas
            Me.Nombre = Nombre
            Me.telefono = telefono
            Me.fechaInstalacion = fechaInstalacion
            Me.fechaCaducidad = fechaCaducidad
            Me.tipoLicencia = tipoLicencia
            Me.DatoTPV = DatoTPV
            Me.ID = ID
            Me.codMensaje = codMensaje
            Me.codigoPromocion = codigoPromocion
            Me.FechaPromocion = FechaPromocion
            Me.FechaFinPromocion = FechaFinPromocion
            Me.TipoPromocion = TipoPromocion
            Me.DescuentoPromocion = DescuentoPromocion
            Me.HorasPromocion = HorasPromocion
            Me.EstadoPromocion = EstadoPromocion
            Me.NumCompradosPromocion = NumCompradosPromocion
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply of ComprobarLicencia, read from a ComprobarLicenciaResponse wrapper element, with each
    ''' field taken from the element of the same name. DebuggerStepThrough makes the debugger step
    ''' over these constructors instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ComprobarLicenciaResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ComprobarLicenciaResponse
        
        ''' <summary>
        ''' The Boolean outcome of the check comes first at Order 0, ahead of the twelve-field tail
        ''' of values that mirror ComprobarLicenciaRequest fields.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public ComprobarLicenciaResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public DatoTPV As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public ID As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public codMensaje As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public codigoPromocion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public FechaPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public FechaFinPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public TipoPromocion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public DescuentoPromocion As Double
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9)>  _
        Public HorasPromocion As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10)>  _
        Public EstadoPromocion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=11)>  _
        Public NumCompradosPromocion As Long
        
        ''' <summary>
        ''' Leaves ComprobarLicenciaResult False and the mirrored fields at their defaults until the
        ''' runtime or a caller assigns them.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameter order matches Order 0 to 11: the Boolean result comes first, then DatoTPV,
        ''' ID and codMensaje, then the eight promotion fields in the same relative order as in
        ''' ComprobarLicenciaRequest.
        ''' </summary>
        Public Sub New(ByVal ComprobarLicenciaResult As Boolean, ByVal DatoTPV As String, ByVal ID As Long, ByVal codMensaje As Integer, ByVal codigoPromocion As String, ByVal FechaPromocion As Date, ByVal FechaFinPromocion As Date, ByVal TipoPromocion As String, ByVal DescuentoPromocion As Double, ByVal HorasPromocion As Long, ByVal EstadoPromocion As String, ByVal NumCompradosPromocion As Long)
            MyBase.New
            Me.ComprobarLicenciaResult = ComprobarLicenciaResult
            Me.DatoTPV = DatoTPV
            Me.ID = ID
            Me.codMensaje = codMensaje
            Me.codigoPromocion = codigoPromocion
            Me.FechaPromocion = FechaPromocion
            Me.FechaFinPromocion = FechaFinPromocion
            Me.TipoPromocion = TipoPromocion
            Me.DescuentoPromocion = DescuentoPromocion
            Me.HorasPromocion = HorasPromocion
            Me.EstadoPromocion = EstadoPromocion
            Me.NumCompradosPromocion = NumCompradosPromocion
        End Sub
    End Class
    
    ''' <summary>
    ''' Wire form of a GrabarLicencia call, with 18 fields inside a GrabarLicencia wrapper. Its
    ''' fields overlap those of ComprobarLicenciaRequest but do not always share names or types.
    ''' Values can therefore not be copied across field by field without checking each pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GrabarLicencia", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GrabarLicenciaRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public licencia As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public fechaInstalacion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public fechaCaducidad As Date
        
        ''' <summary>
        ''' programa is Integer here but String in ComprobarLicenciaRequest. Under Option Strict, a
        ''' value taken from one needs an explicit CInt or CStr before it fits the other.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public programa As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public Tipolicencia As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public ciudad As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public pais As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public email As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public nombre As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9)>  _
        Public telefono As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10)>  _
        Public DatoTPV As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=11)>  _
        Public codMensaje As Integer
        
        ''' <summary>
        ''' Disco, proc and nombre differ in case or spelling from disco, procesador and Nombre in
        ''' ComprobarLicenciaRequest. VB ignores case in source code, but XML element names are
        ''' case-sensitive, so each of these is sent under exactly the spelling written here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=12)>  _
        Public Disco As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=13)>  _
        Public proc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=14)>  _
        Public version As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=15)>  _
        Public nroAccesos As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=16)>  _
        Public nroVentas As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=17)>  _
        Public numLicenciaTemp As String
        
        ''' <summary>
        ''' With this constructor, fechaInstalacion and fechaCaducidad stay at 1/1/0001 and the
        ''' Integer and Long fields stay at 0 unless assigned afterwards, because value-type fields
        ''' have no unset state.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters follow Order 0 to 17. programa and Tipolicencia are adjacent Integers,
        ''' and fechaInstalacion and fechaCaducidad are adjacent Dates, so swapping either pair
        ''' still compiles. Positional calls must therefore be checked against the field order.
        ''' </summary>
        Public Sub New(ByVal licencia As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal programa As Integer, ByVal Tipolicencia As Integer, ByVal ciudad As String, ByVal pais As String, ByVal email As String, ByVal nombre As String, ByVal telefono As String, ByVal DatoTPV As String, ByVal codMensaje As Integer, ByVal Disco As String, ByVal proc As String, ByVal version As String, ByVal nroAccesos As Long, ByVal nroVentas As Long, ByVal numLicenciaTemp As String)
            MyBase.New
            Me.licencia = licencia
            Me.fechaInstalacion = fechaInstalacion
            Me.fechaCaducidad = fechaCaducidad
            Me.programa = programa
            Me.Tipolicencia = Tipolicencia
            Me.ciudad = ciudad
            Me.pais = pais
            Me.email = email
            Me.nombre = nombre
            Me.telefono = telefono
            Me.DatoTPV = DatoTPV
            Me.codMensaje = codMensaje
            Me.Disco = Disco
            Me.proc = proc
            Me.version = version
            Me.nroAccesos = nroAccesos
            Me.nroVentas = nroVentas
            Me.numLicenciaTemp = numLicenciaTemp
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply of GrabarLicencia: a Boolean result plus DatoTPV and codMensaje, the two request
    ''' fields of matching name and type that the reply carries back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GrabarLicenciaResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GrabarLicenciaResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public GrabarLicenciaResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public DatoTPV As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public codMensaje As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the result, DatoTPV and codMensaje in the same sequence as their Order values 0,
        ''' 1 and 2.
        ''' </summary>
        Public Sub New(ByVal GrabarLicenciaResult As Boolean, ByVal DatoTPV As String, ByVal codMensaje As Integer)
            MyBase.New
            Me.GrabarLicenciaResult = GrabarLicenciaResult
            Me.DatoTPV = DatoTPV
            Me.codMensaje = codMensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Wire form of ObtenerDiscoYProcesadorXNroLicencia_Programa. It sends registro and codPrograma
    ''' together with disco and procesador inside one wrapper element. Only disco and procesador
    ''' come back in the response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ObtenerDiscoYProcesadorXNroLicencia_Programa", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public registro As String
        
        ''' <summary>
        ''' codPrograma is Integer, like programa in GrabarLicenciaRequest and unlike the String
        ''' programa in ComprobarLicenciaRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public codPrograma As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public disco As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public procesador As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Positional order is registro, codPrograma, disco, procesador. The Integer sits between
        ''' Strings, so a misplaced String argument fails to compile there, but swapping disco and
        ''' procesador does not.
        ''' </summary>
        Public Sub New(ByVal registro As String, ByVal codPrograma As Integer, ByVal disco As String, ByVal procesador As String)
            MyBase.New
            Me.registro = registro
            Me.codPrograma = codPrograma
            Me.disco = disco
            Me.procesador = procesador
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply that holds only disco and procesador as Strings. Unlike the other two responses, it
    ''' has no Boolean result field, so the caller receives these two values and nothing else.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public disco As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public procesador As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' disco comes before procesador, matching Order 0 and 1. Both are Strings, so swapping the
        ''' arguments compiles and goes unnoticed.
        ''' </summary>
        Public Sub New(ByVal disco As String, ByVal procesador As String)
            MyBase.New
            Me.disco = disco
            Me.procesador = procesador
        End Sub
    End Class
    
End Namespace
