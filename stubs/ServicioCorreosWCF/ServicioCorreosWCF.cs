// Stand-in for the WCF mail-credit service of ServicioCorreos (contract ServicioCorreosWCF.IService1,
// BasicHttpBinding), hosted on this machine. It keeps the clients registered with AltaCliente and the mail
// credits of each licence. Credits are paid for, so a licence starts with none: only a test's own call
// (AsignarCreditos) gives it some.
using System;
using System.Collections.Generic;
using System.ServiceModel;
using System.Threading;

namespace ServicioCorreosWCF
{
    [ServiceContract(Namespace = "http://tempuri.org/", Name = "IService1")]
    public interface IService1
    {
        [OperationContract(Action = "http://tempuri.org/IService1/ActualizarCreditos", ReplyAction = "http://tempuri.org/IService1/ActualizarCreditosResponse")]
        int ActualizarCreditos(string Licencia, int cantidad);

        [OperationContract(Action = "http://tempuri.org/IService1/AltaCliente", ReplyAction = "http://tempuri.org/IService1/AltaClienteResponse")]
        bool AltaCliente(string Licencia, string Disco, string Procesador, int Programa, string Email, string Nombre, string Telefono, string Pais, string Ciudad, string Direccion);

        [OperationContract(Action = "http://tempuri.org/IService1/CorreosDisponibles", ReplyAction = "http://tempuri.org/IService1/CorreosDisponiblesResponse")]
        int CorreosDisponibles(string Licencia);

        [OperationContract(Action = "http://tempuri.org/IService1/EstaActivo", ReplyAction = "http://tempuri.org/IService1/EstaActivoResponse")]
        bool EstaActivo();
    }

    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Multiple, UseSynchronizationContext = false)]
    public sealed class ServicioCorreos : IService1, IDisposable
    {
        public const string DireccionPorDefecto = "http://localhost:8093/ServicioCorreosWCF/Service1.svc";
        private readonly ServiceHost host;
        private readonly Dictionary<string, int> creditos = new Dictionary<string, int>();

        /// <summary>The e-mail addresses registered with AltaCliente.</summary>
        public readonly List<string> Clientes = new List<string>();

        public ServicioCorreos(string direccion = DireccionPorDefecto)
        {
            host = new ServiceHost(this, new Uri(direccion));
            host.AddServiceEndpoint(typeof(IService1), new BasicHttpBinding(), "");
            EnOtroHilo(host.Open);
        }

        /// <summary>Gives a licence mail credits, as a purchase would. Only tests call it.</summary>
        public void AsignarCreditos(string licencia, int cantidad)
        {
            lock (creditos) creditos[licencia ?? ""] = cantidad;
        }

        public bool AltaCliente(string Licencia, string Disco, string Procesador, int Programa, string Email, string Nombre, string Telefono, string Pais, string Ciudad, string Direccion)
        {
            if (string.IsNullOrEmpty(Email) || !Email.Contains("@")) return false;
            lock (Clientes) Clientes.Add(Email);
            return true;
        }

        public int CorreosDisponibles(string Licencia)
        {
            int n;
            lock (creditos) return creditos.TryGetValue(Licencia ?? "", out n) ? n : 0;
        }

        /// <summary>Takes cantidad credits of the licence (never below 0) and returns those left.</summary>
        public int ActualizarCreditos(string Licencia, int cantidad)
        {
            lock (creditos)
            {
                int n = Math.Max(0, CorreosDisponibles(Licencia) - cantidad);
                creditos[Licencia ?? ""] = n;
                return n;
            }
        }

        public bool EstaActivo()
        {
            return true;
        }

        public void Dispose()
        {
            EnOtroHilo(host.Close);
        }

        // Mono's ServiceHost leaves an ambient transaction on the thread that opens or closes it, which
        // would stop later database connections on that thread; so it runs on a thread of its own.
        private static void EnOtroHilo(Action accion)
        {
            Exception fallo = null;
            var hilo = new Thread(() => { try { accion(); } catch (Exception ex) { fallo = ex; } });
            hilo.Start();
            hilo.Join();
            if (fallo != null) throw fallo;
        }

        /// <summary>Runs the service on its own: ServicioCorreosWCF.exe [address].</summary>
        public static void Main(string[] args)
        {
            using (new ServicioCorreos(args.Length > 0 ? args[0] : DireccionPorDefecto))
            {
                Console.WriteLine("Servicio de créditos de correo en " + (args.Length > 0 ? args[0] : DireccionPorDefecto));
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
