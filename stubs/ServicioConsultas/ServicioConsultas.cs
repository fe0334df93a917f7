// Stand-in for the vendor's support-request service (an HTTP function) that 009's support screen posts
// its queries to, at the address of the setting UrlConsultasAsistencia (this machine). It takes the
// form fields of a POST (cFechas, cDatosEmpleado, cOCX_Version, cEmail, NombreFicha, cConsulta), keeps
// each query as one line of a text file and answers <Respuesta Status="OK" Descripcion="n"/>, n being
// the query's number; a POST without cEmail or cConsulta gets Status="ERROR" and an Error message.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Security;
using System.Text;
using System.Threading;
using System.Web;

namespace ServicioConsultas
{
    public static class Servidor
    {
        /// <summary>The file that holds the queries received, one a line (email, employee, machine, version, query; tab-separated).</summary>
        public static string Fichero = "consultas.txt";

        /// <summary>Starts answering at the given prefix (http://localhost:…/); Stop the listener to end.</summary>
        public static HttpListener Iniciar(string prefijo, string fichero)
        {
            Fichero = fichero;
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
                    Responder(contexto);
                }
            }) { IsBackground = true }.Start();
            return listener;
        }

        private static void Responder(HttpListenerContext contexto)
        {
            string cuerpo;
            using (var lector = new StreamReader(contexto.Request.InputStream, Encoding.UTF8))
                cuerpo = lector.ReadToEnd();
            var campos = HttpUtility.ParseQueryString(cuerpo);
            string respuesta;
            if (contexto.Request.HttpMethod != "POST" || string.IsNullOrWhiteSpace(campos["cEmail"]) || string.IsNullOrWhiteSpace(campos["cConsulta"]))
            {
                respuesta = "<Respuesta Status=\"ERROR\" Error=\"Faltan el email o la consulta\"/>";
            }
            else
            {
                int numero;
                lock (typeof(Servidor))
                {
                    numero = File.Exists(Fichero) ? File.ReadAllLines(Fichero).Length + 1 : 1;
                    string linea = string.Join("\t", new[] { campos["cEmail"], campos["cDatosEmpleado"], campos["cFechas"], campos["cOCX_Version"], campos["cConsulta"] }
                        .Select(c => (c ?? "").Replace("\t", " ").Replace("\r", " ").Replace("\n", " ")));
                    File.AppendAllText(Fichero, linea + Environment.NewLine);
                }
                respuesta = "<Respuesta Status=\"OK\" Descripcion=\"" + SecurityElement.Escape(numero.ToString()) + "\"/>";
            }
            byte[] datos = Encoding.UTF8.GetBytes(respuesta);
            contexto.Response.ContentType = "text/xml; charset=utf-8";
            contexto.Response.OutputStream.Write(datos, 0, datos.Length);
            contexto.Response.Close();
        }

        public static void Main(string[] args)
        {
            var listener = Iniciar(args.Length > 0 ? args[0] : "http://localhost:8750/api/", args.Length > 1 ? args[1] : "consultas.txt");
            Console.WriteLine("Servicio de consultas (stand-in) escuchando; Intro para terminar.");
            Console.ReadLine();
            listener.Stop();
        }
    }
}
