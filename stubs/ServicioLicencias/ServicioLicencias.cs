// Stand-in for the vendor's licence web service (WCF, contract IService1 of http://tempuri.org/). It
// refuses every licence: ComprobarLicencia and GenerarNuevaLicencia answer False,
// GenerarLicencia makes no number, a discount request (ActualizarInfoFacebook) is not taken, and nothing
// is granted back
// (EstaActivo answers True: the service is up). The clients reach it
// through their endpoint setting, pointed at this machine. Only the operations the program calls.
using System;
using System.ServiceModel;

namespace ServicioLicencias
{
    [ServiceContract(Name = "IService1", Namespace = "http://tempuri.org/")]
    public interface IService1
    {
        [OperationContract]
        bool ComprobarLicencia(string registro, string disco, string procesador, string programa, long nroAccesos, string direccion, string ciudad, string pais, string email, string version, long nroFacturas, string Nombre, string telefono, ref string DatoTPV);

        [OperationContract]
        bool EstaActivo();

        // RegistrarLicencia, GrabarLicencia and GenerarNuevaLicencia as the clients send them
        // (FacturacionElectronicaPV.ActualizacionesAzure's contract: 028's registration, 034, 021).
        [OperationContract]
        bool RegistrarLicencia(string registro, string disco, string procesador, string programa, ref string DatoTPV, ref int codMensaje, ref long id);

        [OperationContract]
        bool GrabarLicencia(string licencia, DateTime fechaInstalacion, DateTime fechaCaducidad, int programa, int Tipolicencia, string ciudad, string pais, string email, string nombre, string telefono, ref string DatoTPV, ref int codMensaje, string Disco, string proc, string version, long nroAccesos, long nroVentas, string numLicenciaTemp);

        // The vendor's back-office (021 RegistroAzure, frmClientesDistribucion).
        [OperationContract]
        string GenerarLicencia(int nroDias, DateTime fechaCaducidad, int programa, int Tipolicencia);

        [OperationContract]
        bool GenerarNuevaLicencia(string licencia, DateTime fechaCaducidad, int programa, int Tipolicencia, string ciudad, string pais, string email, string nombre, string telefono, string numLicenciaTemp, int codMensaje);

        [OperationContract]
        int CambiarEstadoLicenciasCaducadas();

        // 032's re-activation offer: a discount request.
        [OperationContract]
        bool ActualizarInfoFacebook(string registro, int programa, string tabla, string nick, double descuento, DateTime fechaAltaFacebook, string email, string nomPrograma);
    }

    // Requests are served on the host's own threads, not posted to the window thread that opened it.
    [ServiceBehavior(UseSynchronizationContext = false)]
    public class Servicio : IService1
    {
        public bool ComprobarLicencia(string registro, string disco, string procesador, string programa, long nroAccesos, string direccion, string ciudad, string pais, string email, string version, long nroFacturas, string Nombre, string telefono, ref string DatoTPV)
        {
            DatoTPV = "";
            return false;
        }

        public bool EstaActivo()
        {
            return true;
        }

        public bool RegistrarLicencia(string registro, string disco, string procesador, string programa, ref string DatoTPV, ref int codMensaje, ref long id)
        {
            DatoTPV = "";
            return false;
        }

        public bool GrabarLicencia(string licencia, DateTime fechaInstalacion, DateTime fechaCaducidad, int programa, int Tipolicencia, string ciudad, string pais, string email, string nombre, string telefono, ref string DatoTPV, ref int codMensaje, string Disco, string proc, string version, long nroAccesos, long nroVentas, string numLicenciaTemp)
        {
            DatoTPV = "";
            return false;
        }

        // No licence is made: no number, nothing stored, no licence changed.
        public string GenerarLicencia(int nroDias, DateTime fechaCaducidad, int programa, int Tipolicencia)
        {
            return "";
        }

        public bool GenerarNuevaLicencia(string licencia, DateTime fechaCaducidad, int programa, int Tipolicencia, string ciudad, string pais, string email, string nombre, string telefono, string numLicenciaTemp, int codMensaje)
        {
            return false;
        }

        public int CambiarEstadoLicenciasCaducadas()
        {
            return 0;
        }

        public bool ActualizarInfoFacebook(string registro, int programa, string tabla, string nick, double descuento, DateTime fechaAltaFacebook, string email, string nomPrograma)
        {
            return false;
        }

        /// <summary>Starts the service at the given address (http://localhost:…).</summary>
        public static ServiceHost Iniciar(string direccion)
        {
            var host = new ServiceHost(typeof(Servicio), new Uri(direccion));
            host.AddServiceEndpoint(typeof(IService1), new BasicHttpBinding(), "");
            host.Open();
            return host;
        }

        public static void Main(string[] args)
        {
            using (Iniciar(args.Length > 0 ? args[0] : "http://localhost:8740/Service1.svc"))
            {
                Console.WriteLine("Servicio de licencias (stand-in) escuchando; Intro para terminar.");
                Console.ReadLine();
            }
        }
    }
}
