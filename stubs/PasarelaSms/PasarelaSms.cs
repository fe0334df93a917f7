// Stand-in for the HTTP SMS gateway of SMS (App.WebServiceClient), on this machine. Any request under
// /sms is one send: the gateway keeps it (its query, URL-decoded) and answers as the SMS screens read the
// reply: a send to one phone gets "OK|1|<id>", a send to a comma-separated list of phones gets
// "0#<count>#<id>". A request to / answers 200, which the screens' network check needs. The field names of
// the queries are hidden in the program's encoded texts, so the gateway keeps the query as it comes.
using System;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Web;

namespace PasarelaSms
{
    public sealed class PasarelaSms : IDisposable
    {
        public const int PuertoPorDefecto = 8094;
        private readonly System.Net.HttpListener escucha = new System.Net.HttpListener();
        private readonly List<string> envios = new List<string>();

        public PasarelaSms(int puerto = PuertoPorDefecto)
        {
            escucha.Prefixes.Add("http://localhost:" + puerto + "/");
            escucha.Start();
            new Thread(Atender) { IsBackground = true }.Start();
        }

        /// <summary>The sends received so far: each one's query, URL-decoded.</summary>
        public List<string> Envios
        {
            get { lock (envios) return new List<string>(envios); }
        }

        private void Atender()
        {
            while (escucha.IsListening)
            {
                System.Net.HttpListenerContext contexto;
                try { contexto = escucha.GetContext(); }
                catch (Exception) { return; }
                string respuesta = "OK";
                if (contexto.Request.Url.AbsolutePath.StartsWith("/sms"))
                {
                    string consulta = HttpUtility.UrlDecode(contexto.Request.Url.Query.TrimStart('?'));
                    int id;
                    lock (envios)
                    {
                        envios.Add(consulta);
                        id = envios.Count;
                    }
                    var telefonos = Regex.Match(consulta, @"\d{6,}(,\d{6,})+");
                    respuesta = telefonos.Success
                        ? "0#" + telefonos.Value.Split(',').Length + "#" + id
                        : "OK|1|" + id;
                }
                byte[] datos = Encoding.UTF8.GetBytes(respuesta);
                contexto.Response.StatusCode = 200;
                contexto.Response.OutputStream.Write(datos, 0, datos.Length);
                contexto.Response.Close();
            }
        }

        public void Dispose()
        {
            escucha.Stop();
            escucha.Close();
        }

        /// <summary>Runs the gateway on its own: PasarelaSms.exe [port].</summary>
        public static void Main(string[] args)
        {
            int puerto = args.Length > 0 ? int.Parse(args[0]) : PuertoPorDefecto;
            using (new PasarelaSms(puerto))
            {
                Console.WriteLine("Pasarela SMS en http://localhost:" + puerto + "/sms");
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
