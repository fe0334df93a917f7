// Stand-in for the vendor's registration web pages (plain HTTP GET): the licence request
// (solicitud.aspx, solicitudLic.php) and the change-of-machine request (suscripciones/modificacion.php).
// It refuses every request with 403. The clients reach it through their ServicioRegistro setting,
// pointed at this machine.
using System;
using System.Net;
using System.Threading;

namespace ServicioRegistro
{
    public static class Servidor
    {
        /// <summary>Starts refusing at the given prefix (http://localhost:…/); Stop the listener to end.</summary>
        public static HttpListener Iniciar(string prefijo)
        {
            var listener = new HttpListener();
            listener.Prefixes.Add(prefijo);
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext contexto;
                    try { contexto = listener.GetContext(); }
                    catch (Exception) { return; }
                    contexto.Response.StatusCode = 403;
                    contexto.Response.Close();
                }
            }) { IsBackground = true }.Start();
            return listener;
        }

        public static void Main(string[] args)
        {
            var listener = Iniciar(args.Length > 0 ? args[0] : "http://localhost:8744/");
            Console.WriteLine("Servicio de registro (stand-in) escuchando; Intro para terminar.");
            Console.ReadLine();
            listener.Stop();
        }
    }
}
