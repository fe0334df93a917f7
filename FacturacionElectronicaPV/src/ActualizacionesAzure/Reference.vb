Option Strict On
Option Explicit On


Namespace ActualizacionesAzure
    
    ''' <summary>
    ''' Message contract for the ActualizarDemo operation. With IsWrapped, every body member is sent
    ''' inside one ActualizarDemo element in the tempuri.org namespace. WrapperName and
    ''' WrapperNamespace must match the service's operation or the message is not dispatched.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ActualizarDemo", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ActualizarDemoRequest
        
        ''' <summary>
        ''' Order fixes each member's position in the body, from 0 to 30 here. Member names become
        ''' element names, mixed capitalisation included. Renumbering, renaming or retyping a member
        ''' changes the message the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Licencia As String
        
        ''' <summary>
        ''' Sent at Order 1 here, and also at Order 1 of RegistrarLicenciaRequest under the same
        ''' element name and type, so one String value can fill both messages.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public disco As String
        
        ''' <summary>
        ''' Like disco, this String appears in RegistrarLicenciaRequest too, at Order 2 in both
        ''' contracts.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public procesador As String
        
        ''' <summary>
        ''' Long is a 64-bit integer, so this count is not limited to the Integer range used by
        ''' programa and tipoLicencia. An unassigned count goes out as 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public nroAccesos As Long
        
        ''' <summary>
        ''' The contract classes never check whether a string is Nothing or empty, so each String
        ''' member holds whatever the caller assigned, including nothing at all.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public direccion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public ciudad As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public pais As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public programa As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public email As String
        
        ''' <summary>
        ''' Date is a value type, so an unassigned date is sent as 1 January 0001 rather than left
        ''' out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9)>  _
        Public fechaInstalacion As Date
        
        ''' <summary>
        ''' Order 10, followed by tipoLicencia at 11. The pair fechaCaducidad_anterior and
        ''' tipoLicencia_anterior at Orders 18 and 19 repeats the same Date-then-Integer pattern.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10)>  _
        Public fechaCaducidad As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=11)>  _
        Public tipoLicencia As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=12)>  _
        Public version As String
        
        ''' <summary>
        ''' Another Long counter, like nroAccesos, so a value beyond the Integer range still fits
        ''' with no conversion.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=13)>  _
        Public nroFacturas As Long
        
        ''' <summary>
        ''' The element keeps this capital N. XML names are case-sensitive, so renaming the member
        ''' to nombre produces a different element, even though Visual Basic treats both spellings
        ''' as the same identifier.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=14)>  _
        Public Nombre As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=15)>  _
        Public telefono As String
        
        ''' <summary>
        ''' Free text travels as a String, separate from the Integer codMensaje at Order 22.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=16)>  _
        Public mensaje As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=17)>  _
        Public SitioDescarga As String
        
        ''' <summary>
        ''' fechaCaducidad_anterior and tipoLicencia_anterior are sent here and come back in
        ''' ActualizarDemoResponse under the same names.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=18)>  _
        Public fechaCaducidad_anterior As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=19)>  _
        Public tipoLicencia_anterior As Integer
        
        ''' <summary>
        ''' Returned in ActualizarDemoResponse at Order 4, still as Double.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=20)>  _
        Public descuento As Double
        
        ''' <summary>
        ''' Sent at Order 21 and read back at Order 5 of ActualizarDemoResponse, Long on both sides.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=21)>  _
        Public id As Long
        
        ''' <summary>
        ''' Integer, the same type as the codMensaje members of RegistrarLicenciaRequest and both
        ''' response classes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=22)>  _
        Public codMensaje As Integer
        
        ''' <summary>
        ''' Orders 23 to 30 form a block of eight promotion members. ActualizarDemoResponse echoes
        ''' all of them at Orders 7 to 14, in the same sequence.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=23)>  _
        Public codigoPromocion As String
        
        ''' <summary>
        ''' Nothing here compares this date with FechaFinPromocion, so any pair is sent as given,
        ''' even an end date earlier than the start.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=24)>  _
        Public FechaPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=25)>  _
        Public FechaFinPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=26)>  _
        Public TipoPromocion As String
        
        ''' <summary>
        ''' A Double like descuento at Order 20, yet the two are separate elements and come back as
        ''' separate response members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=27)>  _
        Public DescuentoPromocion As Double
        
        ''' <summary>
        ''' HorasPromocion and NumCompradosPromocion are Long, while the promotion members at Orders
        ''' 26 and 29 travel as String.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=28)>  _
        Public HorasPromocion As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=29)>  _
        Public EstadoPromocion As String
        
        ''' <summary>
        ''' This is the last member, at Order 30. A member added after it needs Order 31 or higher
        ''' so that the existing positions stay unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=30)>  _
        Public NumCompradosPromocion As Long
        
        ''' <summary>
        ''' Leaves every member at its type default: Nothing for strings, 0 for numbers, 1 January
        ''' 0001 for dates.
        ''' </summary>
        Public Sub New()
            ' Calls only the Object constructor, so a caller using this overload must assign every
            ' field it needs before the request is sent.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the Order sequence one to one. Many neighbouring parameters share a
        ''' type, such as the String and Date runs, so swapping two of them still compiles but fills
        ''' the wrong elements.
        ''' </summary>
        Public Sub New(ByVal Licencia As String, ByVal disco As String, ByVal procesador As String, ByVal nroAccesos As Long, ByVal direccion As String, ByVal ciudad As String, ByVal pais As String, ByVal programa As Integer, ByVal email As String, ByVal fechaInstalacion As Date, ByVal fechaCaducidad As Date, ByVal tipoLicencia As Integer, ByVal version As String, ByVal nroFacturas As Long, ByVal Nombre As String, ByVal telefono As String, ByVal mensaje As String, ByVal SitioDescarga As String, ByVal fechaCaducidad_anterior As Date, ByVal tipoLicencia_anterior As Integer, ByVal descuento As Double, ByVal id As Long, ByVal codMensaje As Integer, ByVal codigoPromocion As String, ByVal FechaPromocion As Date, ByVal FechaFinPromocion As Date, ByVal TipoPromocion As String, ByVal DescuentoPromocion As Double, ByVal HorasPromocion As Long, ByVal EstadoPromocion As String, ByVal NumCompradosPromocion As Long)
            ' The base constructor runs first. The 31 assignments that follow copy each parameter
            ' into the field of the same name, one for each Order from 0 to 30.
            MyBase.New
            ' Me. is required on every line. Each parameter shares its field's name, and Visual
            ' Basic binds the bare name to the parameter, so Licencia = Licencia would leave the
            ' field at Nothing.
            Me.Licencia = Licencia
            Me.disco = disco
            Me.procesador = procesador
            Me.nroAccesos = nroAccesos
            Me.direccion = direccion
            Me.ciudad = ciudad
            Me.pais = pais
            Me.programa = programa
            Me.email = email
            ' Date is a structure, so the field receives its own copy of the value passed in.
            Me.fechaInstalacion = fechaInstalacion
            Me.fechaCaducidad = fechaCaducidad
            Me.tipoLicencia = tipoLicencia
            Me.version = version
            Me.nroFacturas = nroFacturas
            Me.Nombre = Nombre
            Me.telefono = telefono
            Me.mensaje = mensaje
            Me.SitioDescarga = SitioDescarga
            ' The two _anterior values are stored like any other. The constructor does not compare
            ' them with fechaCaducidad or tipoLicencia.
            Me.fechaCaducidad_anterior = fechaCaducidad_anterior
            Me.tipoLicencia_anterior = tipoLicencia_anterior
            Me.descuento = descuento
            Me.id = id
            Me.codMensaje = codMensaje
            ' The last eight assignments fill the promotion block in the same sequence as Orders
            ' 23 to 30.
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
    ''' Response wrapper for ActualizarDemo. ActualizarDemoResult is at Order 0, followed by 14
    ''' members named after request members, Licencia through NumCompradosPromocion. Their Order
    ''' values differ from those in the request, so values must be matched by name, not by position.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ActualizarDemoResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ActualizarDemoResponse
        
        ''' <summary>
        ''' Sits at Order 0, ahead of every member echoed from the request. As a Boolean, it is
        ''' False after the parameterless constructor.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public ActualizarDemoResult As Boolean
        
        ''' <summary>
        ''' Licencia moves from Order 0 in the request to Order 1 here. It is the only echoed member
        ''' that is not shifted by 16.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public Licencia As String
        
        ''' <summary>
        ''' From here on, each Order equals the request Order minus 16. For example,
        ''' fechaCaducidad_anterior goes from 18 to 2, descuento from 20 to 4, and
        ''' NumCompradosPromocion from 30 to 14.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public fechaCaducidad_anterior As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public tipoLicencia_anterior As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public descuento As Double
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public id As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public codMensaje As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public codigoPromocion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public FechaPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9)>  _
        Public FechaFinPromocion As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10)>  _
        Public TipoPromocion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=11)>  _
        Public DescuentoPromocion As Double
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=12)>  _
        Public HorasPromocion As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=13)>  _
        Public EstadoPromocion As String
        
        ''' <summary>
        ''' This is the last member, at Order 14. The response has no counterpart for request Orders
        ''' 1 to 17, disco through SitioDescarga.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=14)>  _
        Public NumCompradosPromocion As Long
        
        ''' <summary>
        ''' Leaves ActualizarDemoResult False and every other member at its type default until the
        ''' caller or the serializer sets it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow Order 0 to 14 of the members above.
        ''' </summary>
        Public Sub New(ByVal ActualizarDemoResult As Boolean, ByVal Licencia As String, ByVal fechaCaducidad_anterior As Date, ByVal tipoLicencia_anterior As Integer, ByVal descuento As Double, ByVal id As Long, ByVal codMensaje As Integer, ByVal codigoPromocion As String, ByVal FechaPromocion As Date, ByVal FechaFinPromocion As Date, ByVal TipoPromocion As String, ByVal DescuentoPromocion As Double, ByVal HorasPromocion As Long, ByVal EstadoPromocion As String, ByVal NumCompradosPromocion As Long)
            ' Follows the same pattern as the request constructor: each Me. assignment targets the
            ' field, not the parameter with the same name.
            MyBase.New
            Me.ActualizarDemoResult = ActualizarDemoResult
            Me.Licencia = Licencia
            Me.fechaCaducidad_anterior = fechaCaducidad_anterior
            Me.tipoLicencia_anterior = tipoLicencia_anterior
            Me.descuento = descuento
            Me.id = id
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
    ''' Request wrapper for RegistrarLicencia. Its members also go inside one wrapper element in the
    ''' tempuri.org namespace, ordered 0 to 6.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarLicencia", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RegistrarLicenciaRequest
        
        ''' <summary>
        ''' registro takes Order 0, the position Licencia holds in ActualizarDemoRequest, but it is
        ''' a different element name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public registro As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public disco As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public procesador As String
        
        ''' <summary>
        ''' programa is a String here but an Integer in ActualizarDemoRequest, so the same program
        ''' code has to be converted before it is sent in this message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public programa As String
        
        ''' <summary>
        ''' DatoTPV is the only String member that both goes out in this request and comes back in
        ''' RegistrarLicenciaResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public DatoTPV As String
        
        ''' <summary>
        ''' Integer, matching codMensaje in both ActualizarDemo messages.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public codMensaje As Integer
        
        ''' <summary>
        ''' Long, as in the ActualizarDemo contracts. It is the last member, at Order 6.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public id As Long
        
        ''' <summary>
        ''' Leaves the five String members at Nothing and codMensaje and id at 0 until they are
        ''' assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow Order 0 to 6 of the members above.
        ''' </summary>
        Public Sub New(ByVal registro As String, ByVal disco As String, ByVal procesador As String, ByVal programa As String, ByVal DatoTPV As String, ByVal codMensaje As Integer, ByVal id As Long)
            ' Each of the seven assignments uses Me. to reach the field, because every parameter
            ' shadows its same-named field.
            MyBase.New
            Me.registro = registro
            Me.disco = disco
            Me.procesador = procesador
            Me.programa = programa
            Me.DatoTPV = DatoTPV
            Me.codMensaje = codMensaje
            Me.id = id
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper for RegistrarLicencia. RegistrarLicenciaResult is at Order 0. DatoTPV,
    ''' codMensaje and id come back under the request's names but at Order 1 to 3 instead of 4 to 6.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarLicenciaResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RegistrarLicenciaResponse
        
        ''' <summary>
        ''' Boolean outcome at Order 0, False after the parameterless constructor.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public RegistrarLicenciaResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public DatoTPV As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public codMensaje As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public id As Long
        
        ''' <summary>
        ''' For filling the four members one at a time instead of through the overload below.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow Order 0 to 3 of the members above.
        ''' </summary>
        Public Sub New(ByVal RegistrarLicenciaResult As Boolean, ByVal DatoTPV As String, ByVal codMensaje As Integer, ByVal id As Long)
            ' The four assignments match Orders 0 to 3. Me. keeps each field distinct from its
            ' parameter.
            MyBase.New
            Me.RegistrarLicenciaResult = RegistrarLicenciaResult
            Me.DatoTPV = DatoTPV
            Me.codMensaje = codMensaje
            Me.id = id
        End Sub
    End Class
    
End Namespace
