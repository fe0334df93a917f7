// Stand-in for the vendor's question service (WCF, contract IService1 of http://tempuri.org/) that
// EnvioPreguntas sends users' questions to, at the address of the setting UrlServicioPreguntas (this
// machine). It answers EstaActivo and keeps each question it receives as one line of a text file.
using System;
using System.IO;
using System.ServiceModel;

namespace ServicioPreguntas
{
    [ServiceContract(Name = "IService1", Namespace = "http://tempuri.org/")]
    public interface IService1
    {
        [OperationContract]
        bool EstaActivo();

        [OperationContract]
        bool GuardarPreguntas(string serie, string pregunta, string programa, string email, string nombre);
    }

    // Requests are served on the host's own threads, not posted to the window thread that opened it.
    [ServiceBehavior(UseSynchronizationContext = false)]
    public class Servicio : IService1
    {
        /// <summary>The file that holds the questions received, one a line (serie, programa, email, nombre, pregunta, tab-separated).</summary>
        public static string Fichero = "preguntas.txt";

        public bool EstaActivo()
        {
            return true;
        }

        public bool GuardarPreguntas(string serie, string pregunta, string programa, string email, string nombre)
        {
            string linea = string.Join("\t", serie, programa, email, nombre, (pregunta ?? "").Replace("\r", " ").Replace("\n", " "));
            lock (typeof(Servicio))
                File.AppendAllText(Fichero, linea + Environment.NewLine);
            return true;
        }

        /// <summary>Starts the service at the given address (http://localhost:…), keeping the questions in fichero.</summary>
        public static ServiceHost Iniciar(string direccion, string fichero)
        {
            Fichero = fichero;
            var host = new ServiceHost(typeof(Servicio), new Uri(direccion));
            host.AddServiceEndpoint(typeof(IService1), new BasicHttpBinding(), "");
            host.Open();
            return host;
        }

        public static void Main(string[] args)
        {
            using (Iniciar(args.Length > 0 ? args[0] : "http://localhost:8741/Service1.svc", args.Length > 1 ? args[1] : "preguntas.txt"))
            {
                Console.WriteLine("Servicio de preguntas (stand-in) escuchando; Intro para terminar.");
                Console.ReadLine();
            }
        }
    }
}
