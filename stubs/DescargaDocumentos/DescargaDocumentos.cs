// Stand-in for the document host that GoogleDocsReader downloads from: the reader turns a document's
// address …/document/d/ID/edit?usp=sharing into …/document/d/ID/export?format=txt, which this server
// (on this machine) answers with the text of the file ID.txt in its folder, or 404 when there is none.
using System;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading;

namespace DescargaDocumentos
{
    public static class Servidor
    {
        /// <summary>Starts serving the documents of carpeta at the given prefix (http://localhost:…/); Stop the listener to end.</summary>
        public static HttpListener Iniciar(string prefijo, string carpeta)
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
                    try { Responder(contexto, carpeta); }
                    catch (Exception)
                    {
                        contexto.Response.StatusCode = 400;
                        contexto.Response.Close();
                    }
                }
            }) { IsBackground = true }.Start();
            return listener;
        }

        private static void Responder(HttpListenerContext contexto, string carpeta)
        {
            Match documento = Regex.Match(contexto.Request.Url.AbsolutePath, @"/document/d/([\w-]+)/export$");
            string fichero = documento.Success ? Path.Combine(carpeta, documento.Groups[1].Value + ".txt") : null;
            if (fichero == null || contexto.Request.QueryString["format"] != "txt" || !File.Exists(fichero))
            {
                contexto.Response.StatusCode = 404;
            }
            else
            {
                byte[] datos = File.ReadAllBytes(fichero);
                contexto.Response.ContentType = "text/plain; charset=utf-8";
                contexto.Response.OutputStream.Write(datos, 0, datos.Length);
            }
            contexto.Response.Close();
        }

        public static void Main(string[] args)
        {
            var listener = Iniciar(args.Length > 0 ? args[0] : "http://localhost:8743/", args.Length > 1 ? args[1] : ".");
            Console.WriteLine("Descarga de documentos (stand-in) escuchando; Intro para terminar.");
            Console.ReadLine();
            listener.Stop();
        }
    }
}
