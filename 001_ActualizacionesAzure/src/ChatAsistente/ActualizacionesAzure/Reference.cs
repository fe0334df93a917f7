// The message contracts that IService1 names for its operations with ref/out values (wrapped SOAP
// messages of the licence service); members as the service's other client (004) holds them.
namespace ChatAsistente.ActualizacionesAzure
{
    using System.ServiceModel;

    [MessageContract(WrapperName = "ActualizarDemo", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class ActualizarDemoRequest
    {
        [MessageBodyMember(Order = 0)] public string Licencia;
        [MessageBodyMember(Order = 1)] public string disco;
        [MessageBodyMember(Order = 2)] public string procesador;
        [MessageBodyMember(Order = 3)] public long nroAccesos;
        [MessageBodyMember(Order = 4)] public string direccion;
        [MessageBodyMember(Order = 5)] public string ciudad;
        [MessageBodyMember(Order = 6)] public string pais;
        [MessageBodyMember(Order = 7)] public int programa;
        [MessageBodyMember(Order = 8)] public string email;
        [MessageBodyMember(Order = 9)] public System.DateTime fechaInstalacion;
        [MessageBodyMember(Order = 10)] public System.DateTime fechaCaducidad;
        [MessageBodyMember(Order = 11)] public int tipoLicencia;
        [MessageBodyMember(Order = 12)] public string version;
        [MessageBodyMember(Order = 13)] public long nroFacturas;
        [MessageBodyMember(Order = 14)] public string Nombre;
        [MessageBodyMember(Order = 15)] public string telefono;
        [MessageBodyMember(Order = 16)] public string mensaje;
        [MessageBodyMember(Order = 17)] public string SitioDescarga;
        [MessageBodyMember(Order = 18)] public System.DateTime fechaCaducidad_anterior;
        [MessageBodyMember(Order = 19)] public int tipoLicencia_anterior;
        [MessageBodyMember(Order = 20)] public double descuento;
        [MessageBodyMember(Order = 21)] public long id;
        [MessageBodyMember(Order = 22)] public int codMensaje;
        [MessageBodyMember(Order = 23)] public string codigoPromocion;
        [MessageBodyMember(Order = 24)] public System.DateTime FechaPromocion;
        [MessageBodyMember(Order = 25)] public System.DateTime FechaFinPromocion;
        [MessageBodyMember(Order = 26)] public string TipoPromocion;
        [MessageBodyMember(Order = 27)] public double DescuentoPromocion;
        [MessageBodyMember(Order = 28)] public long HorasPromocion;
        [MessageBodyMember(Order = 29)] public string EstadoPromocion;
        [MessageBodyMember(Order = 30)] public long NumCompradosPromocion;
    }

    [MessageContract(WrapperName = "ActualizarDemoResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class ActualizarDemoResponse
    {
        [MessageBodyMember(Order = 0)] public bool ActualizarDemoResult;
        [MessageBodyMember(Order = 1)] public string Licencia;
        [MessageBodyMember(Order = 2)] public System.DateTime fechaCaducidad_anterior;
        [MessageBodyMember(Order = 3)] public int tipoLicencia_anterior;
        [MessageBodyMember(Order = 4)] public double descuento;
        [MessageBodyMember(Order = 5)] public long id;
        [MessageBodyMember(Order = 6)] public int codMensaje;
        [MessageBodyMember(Order = 7)] public string codigoPromocion;
        [MessageBodyMember(Order = 8)] public System.DateTime FechaPromocion;
        [MessageBodyMember(Order = 9)] public System.DateTime FechaFinPromocion;
        [MessageBodyMember(Order = 10)] public string TipoPromocion;
        [MessageBodyMember(Order = 11)] public double DescuentoPromocion;
        [MessageBodyMember(Order = 12)] public long HorasPromocion;
        [MessageBodyMember(Order = 13)] public string EstadoPromocion;
        [MessageBodyMember(Order = 14)] public long NumCompradosPromocion;
    }

    [MessageContract(WrapperName = "RegistrarLicencia", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class RegistrarLicenciaRequest
    {
        [MessageBodyMember(Order = 0)] public string registro;
        [MessageBodyMember(Order = 1)] public string disco;
        [MessageBodyMember(Order = 2)] public string procesador;
        [MessageBodyMember(Order = 3)] public string programa;
        [MessageBodyMember(Order = 4)] public string DatoTPV;
        [MessageBodyMember(Order = 5)] public int codMensaje;
        [MessageBodyMember(Order = 6)] public long id;
    }

    [MessageContract(WrapperName = "RegistrarLicenciaResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class RegistrarLicenciaResponse
    {
        [MessageBodyMember(Order = 0)] public bool RegistrarLicenciaResult;
        [MessageBodyMember(Order = 1)] public string DatoTPV;
        [MessageBodyMember(Order = 2)] public int codMensaje;
        [MessageBodyMember(Order = 3)] public long id;
    }

    [MessageContract(WrapperName = "ComprobarLicencia", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class ComprobarLicenciaRequest
    {
        [MessageBodyMember(Order = 0)] public string registro;
        [MessageBodyMember(Order = 1)] public string disco;
        [MessageBodyMember(Order = 2)] public string procesador;
        [MessageBodyMember(Order = 3)] public string programa;
        [MessageBodyMember(Order = 4)] public long nroAccesos;
        [MessageBodyMember(Order = 5)] public string direccion;
        [MessageBodyMember(Order = 6)] public string ciudad;
        [MessageBodyMember(Order = 7)] public string pais;
        [MessageBodyMember(Order = 8)] public string email;
        [MessageBodyMember(Order = 9)] public string version;
        [MessageBodyMember(Order = 10)] public long nroFacturas;
        [MessageBodyMember(Order = 11)] public string Nombre;
        [MessageBodyMember(Order = 12)] public string telefono;
        [MessageBodyMember(Order = 13)] public System.DateTime fechaInstalacion;
        [MessageBodyMember(Order = 14)] public System.DateTime fechaCaducidad;
        [MessageBodyMember(Order = 15)] public int tipoLicencia;
        [MessageBodyMember(Order = 16)] public string DatoTPV;
        [MessageBodyMember(Order = 17)] public long ID;
        [MessageBodyMember(Order = 18)] public int codMensaje;
        [MessageBodyMember(Order = 19)] public string codigoPromocion;
        [MessageBodyMember(Order = 20)] public System.DateTime FechaPromocion;
        [MessageBodyMember(Order = 21)] public System.DateTime FechaFinPromocion;
        [MessageBodyMember(Order = 22)] public string TipoPromocion;
        [MessageBodyMember(Order = 23)] public double DescuentoPromocion;
        [MessageBodyMember(Order = 24)] public long HorasPromocion;
        [MessageBodyMember(Order = 25)] public string EstadoPromocion;
        [MessageBodyMember(Order = 26)] public long NumCompradosPromocion;
    }

    [MessageContract(WrapperName = "ComprobarLicenciaResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class ComprobarLicenciaResponse
    {
        [MessageBodyMember(Order = 0)] public bool ComprobarLicenciaResult;
        [MessageBodyMember(Order = 1)] public string DatoTPV;
        [MessageBodyMember(Order = 2)] public long ID;
        [MessageBodyMember(Order = 3)] public int codMensaje;
        [MessageBodyMember(Order = 4)] public string codigoPromocion;
        [MessageBodyMember(Order = 5)] public System.DateTime FechaPromocion;
        [MessageBodyMember(Order = 6)] public System.DateTime FechaFinPromocion;
        [MessageBodyMember(Order = 7)] public string TipoPromocion;
        [MessageBodyMember(Order = 8)] public double DescuentoPromocion;
        [MessageBodyMember(Order = 9)] public long HorasPromocion;
        [MessageBodyMember(Order = 10)] public string EstadoPromocion;
        [MessageBodyMember(Order = 11)] public long NumCompradosPromocion;
    }

    [MessageContract(WrapperName = "GrabarLicencia", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class GrabarLicenciaRequest
    {
        [MessageBodyMember(Order = 0)] public string licencia;
        [MessageBodyMember(Order = 1)] public System.DateTime fechaInstalacion;
        [MessageBodyMember(Order = 2)] public System.DateTime fechaCaducidad;
        [MessageBodyMember(Order = 3)] public int programa;
        [MessageBodyMember(Order = 4)] public int Tipolicencia;
        [MessageBodyMember(Order = 5)] public string ciudad;
        [MessageBodyMember(Order = 6)] public string pais;
        [MessageBodyMember(Order = 7)] public string email;
        [MessageBodyMember(Order = 8)] public string nombre;
        [MessageBodyMember(Order = 9)] public string telefono;
        [MessageBodyMember(Order = 10)] public string DatoTPV;
        [MessageBodyMember(Order = 11)] public int codMensaje;
        [MessageBodyMember(Order = 12)] public string Disco;
        [MessageBodyMember(Order = 13)] public string proc;
        [MessageBodyMember(Order = 14)] public string version;
        [MessageBodyMember(Order = 15)] public long nroAccesos;
        [MessageBodyMember(Order = 16)] public long nroVentas;
        [MessageBodyMember(Order = 17)] public string numLicenciaTemp;
    }

    [MessageContract(WrapperName = "GrabarLicenciaResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class GrabarLicenciaResponse
    {
        [MessageBodyMember(Order = 0)] public bool GrabarLicenciaResult;
        [MessageBodyMember(Order = 1)] public string DatoTPV;
        [MessageBodyMember(Order = 2)] public int codMensaje;
    }

    [MessageContract(WrapperName = "ObtenerDiscoYProcesadorXNroLicencia_Programa", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest
    {
        [MessageBodyMember(Order = 0)] public string registro;
        [MessageBodyMember(Order = 1)] public int codPrograma;
        [MessageBodyMember(Order = 2)] public string disco;
        [MessageBodyMember(Order = 3)] public string procesador;
    }

    [MessageContract(WrapperName = "ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse", WrapperNamespace = "http://tempuri.org/", IsWrapped = true)]
    public class ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse
    {
        [MessageBodyMember(Order = 0)] public string disco;
        [MessageBodyMember(Order = 1)] public string procesador;
    }
}
