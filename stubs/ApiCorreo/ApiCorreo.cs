// Stand-in for the HTTP mail API the program posts its mails to (ServicioCorreos,
// CodeLookup.MailService.SendMail): it listens on this machine, takes the JSON request (sender, recipient,
// subject, HTML body, optional PDF and inline image, all as the client sends them) and delivers the mail
// through an SMTP server (by default the one of stubs/ServidorSmtp). It answers 200 when the mail has been
// handed on, and 400 with the reason otherwise.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Net.Mime;
using System.Text;
using System.Threading;
using System.Web.Script.Serialization;

namespace ApiCorreo
{
    public sealed class ApiCorreo : IDisposable
    {
        public const int PuertoPorDefecto = 8092;
        private readonly HttpListener escucha = new HttpListener();
        private readonly string servidorSmtp;
        private readonly int puertoSmtp;
        private readonly List<Dictionary<string, object>> peticiones = new List<Dictionary<string, object>>();

        public ApiCorreo(int puerto = PuertoPorDefecto, string servidorSmtp = "localhost", int puertoSmtp = 2525)
        {
            this.servidorSmtp = servidorSmtp;
            this.puertoSmtp = puertoSmtp;
            escucha.Prefixes.Add("http://localhost:" + puerto + "/");
            escucha.Start();
            new Thread(Atender) { IsBackground = true }.Start();
        }

        /// <summary>The requests received so far, as their JSON fields.</summary>
        public List<Dictionary<string, object>> Peticiones
        {
            get { lock (peticiones) return new List<Dictionary<string, object>>(peticiones); }
        }

        private void Atender()
        {
            while (escucha.IsListening)
            {
                HttpListenerContext contexto;
                try { contexto = escucha.GetContext(); }
                catch (Exception) { return; }
                int estado = 200;
                string respuesta = "{\"d\":true}";
                try
                {
                    if (contexto.Request.HttpMethod != "POST" || !contexto.Request.Url.AbsolutePath.EndsWith("/SendMail"))
                        throw new InvalidOperationException("Solo se admite POST .../SendMail");
                    string json;
                    using (var lector = new StreamReader(contexto.Request.InputStream, Encoding.UTF8)) json = lector.ReadToEnd();
                    var serializador = new JavaScriptSerializer { MaxJsonLength = int.MaxValue };
                    var peticion = serializador.Deserialize<Dictionary<string, object>>(json);
                    lock (peticiones) peticiones.Add(peticion);
                    Entregar(peticion);
                }
                catch (Exception ex)
                {
                    estado = 400;
                    respuesta = ex.Message;
                }
                byte[] datos = Encoding.UTF8.GetBytes(respuesta);
                contexto.Response.StatusCode = estado;
                contexto.Response.ContentType = "application/json; charset=utf-8";
                contexto.Response.OutputStream.Write(datos, 0, datos.Length);
                contexto.Response.Close();
            }
        }

        private static string Texto(Dictionary<string, object> p, string campo)
        {
            object valor;
            return p.TryGetValue(campo, out valor) && valor != null ? valor.ToString() : "";
        }

        private void Entregar(Dictionary<string, object> p)
        {
            using (var correo = new MailMessage())
            {
                correo.From = new MailAddress(Texto(p, "remitente"), Texto(p, "nombreRemitente"), Encoding.UTF8);
                correo.To.Add(Texto(p, "destinatario"));
                correo.Subject = Texto(p, "asunto");
                correo.SubjectEncoding = Encoding.UTF8;
                correo.BodyEncoding = Encoding.UTF8;
                string html = Texto(p, "cuerpoHtml");
                if (html.Length == 0) html = Texto(p, "cuerpo");
                var vista = AlternateView.CreateAlternateViewFromString(html, Encoding.UTF8, MediaTypeNames.Text.Html);
                if (Texto(p, "imagenBase64").Length > 0)
                {
                    var imagen = new LinkedResource(new MemoryStream(Convert.FromBase64String(Texto(p, "imagenBase64"))), Texto(p, "tipoImagen"));
                    imagen.ContentId = Texto(p, "contentIdImagen");
                    vista.LinkedResources.Add(imagen);
                }
                correo.AlternateViews.Add(vista);
                if (Texto(p, "pdfBase64").Length > 0)
                    correo.Attachments.Add(new Attachment(new MemoryStream(Convert.FromBase64String(Texto(p, "pdfBase64"))), Texto(p, "nombrePdf"), MediaTypeNames.Application.Pdf));
                using (var smtp = new SmtpClient(servidorSmtp, puertoSmtp))
                    smtp.Send(correo);
            }
        }

        public void Dispose()
        {
            escucha.Stop();
            escucha.Close();
        }

        /// <summary>Runs the API on its own: ApiCorreo.exe [port] [SMTP host] [SMTP port].</summary>
        public static void Main(string[] args)
        {
            int puerto = args.Length > 0 ? int.Parse(args[0]) : PuertoPorDefecto;
            using (new ApiCorreo(puerto, args.Length > 1 ? args[1] : "localhost", args.Length > 2 ? int.Parse(args[2]) : 2525))
            {
                Console.WriteLine("API de correo en http://localhost:" + puerto + "/");
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
