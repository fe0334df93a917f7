// Stand-in for the vendor's licence web service (WCF, contract IService1 of http://tempuri.org/). It
// refuses every licence: ComprobarLicencia and LicenciaActiva answer False and grant nothing back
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

        [OperationContract]
        bool LicenciaActiva(string Licencia, string disco, string procesador, long nroAccesos, string ciudad, string pais, int programa, string email, DateTime fechaCaducidad, int tipoLicencia, string version, long nroFacturas, string Nombre, string telefono, string mensaje);
    }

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

        public bool LicenciaActiva(string Licencia, string disco, string procesador, long nroAccesos, string ciudad, string pais, int programa, string email, DateTime fechaCaducidad, int tipoLicencia, string version, long nroFacturas, string Nombre, string telefono, string mensaje)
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
