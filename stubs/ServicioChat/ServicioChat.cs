// Stand-in for the chat-completions service that ChatGPTClient calls at the address of the setting
// UrlServicioChat (this machine): POST {model, messages: [{role, content}], ...}, answer
// {choices: [{message: {role, content}}]}. It answers from the system messages it is sent (the assistant's
// knowledge): the sentence that shares most words with the user's last message, or, when none does,
// that it cannot answer.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace ServicioChat
{
    public static class Servidor
    {
        /// <summary>Starts answering at the given prefix (http://localhost:…/); Stop the listener to end.</summary>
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
                    try { Responder(contexto); }
                    catch (Exception)
                    {
                        contexto.Response.StatusCode = 400;
                        contexto.Response.Close();
                    }
                }
            }) { IsBackground = true }.Start();
            return listener;
        }

        private static void Responder(HttpListenerContext contexto)
        {
            JObject peticion;
            using (var lector = new StreamReader(contexto.Request.InputStream, Encoding.UTF8))
                peticion = JObject.Parse(lector.ReadToEnd());
            var mensajes = (JArray)peticion["messages"];
            string conocimiento = string.Join("\n", mensajes.Where(m => (string)m["role"] == "system").Select(m => (string)m["content"]));
            string pregunta = mensajes.Where(m => (string)m["role"] == "user").Select(m => (string)m["content"]).LastOrDefault() ?? "";
            var respuesta = new { choices = new[] { new { index = 0, message = new { role = "assistant", content = Contestar(conocimiento, pregunta) }, finish_reason = "stop" } } };
            byte[] datos = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(respuesta));
            contexto.Response.ContentType = "application/json";
            contexto.Response.OutputStream.Write(datos, 0, datos.Length);
            contexto.Response.Close();
        }

        private static string Contestar(string conocimiento, string pregunta)
        {
            var buscadas = Palabras(pregunta);
            string mejor = null;
            int coincidencias = 0;
            foreach (string frase in conocimiento.Split(new[] { '.', '\n', '?', '!' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int n = Palabras(frase).Count(buscadas.Contains);
                if (n > coincidencias)
                {
                    coincidencias = n;
                    mejor = frase.Trim() + ".";
                }
            }
            return mejor ?? "No estoy capacitado para responder a esa consulta.";
        }

        private static string[] Palabras(string texto)
        {
            return Regex.Matches(texto.ToLowerInvariant(), @"\w{4,}").Cast<Match>().Select(m => m.Value).Distinct().ToArray();
        }

        public static void Main(string[] args)
        {
            var listener = Iniciar(args.Length > 0 ? args[0] : "http://localhost:8742/");
            Console.WriteLine("Servicio de chat (stand-in) escuchando; Intro para terminar.");
            Console.ReadLine();
            listener.Stop();
        }
    }
}
