// Stand-in for the tax agencies' services that 004 sends to, at the address of its setting
// ServidorHacienda (this machine):
// - the AEAT VERI*FACTU SOAP service (path ending in /VerifactuSOAP): takes the signed record, checks
//   that it is well-formed XML, that its XML signature verifies with the certificate it carries, and
//   that it chains to the last record it accepted from that issuer (and repeats none); it answers a
//   SOAP body with the state (hvg:Estado) and a receipt number (hvg:CSV), or a SOAP fault whose text
//   holds "Codigo: n" as the program reads it;
// - the LROE batch service (any other path): takes the gzip-compressed XML, checks it is well-formed
//   and answers an XML receipt.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;
using System.Text;
using System.Threading;
using System.Xml;

namespace ServicioHacienda
{
    public static class Servidor
    {
        const string NsRespuesta = "https://ws.agenciatributaria.gob.es/RespuestaSuministroInformacion.xsd";
        /// <summary>
        /// These are held in memory only, so chaining and duplicate checks start empty each time
        /// the process starts, whereas the agency keeps the records it accepts.
        /// </summary>
        static readonly Dictionary<string, string> ultimaHuella = new Dictionary<string, string>();
        static readonly HashSet<string> registradas = new HashSet<string>();
        static int recibos;

        /// <summary>Starts answering at the given prefix (http://localhost:…/); Stop the listener to end.</summary>
        public static HttpListener Iniciar(string prefijo)
        {
            var listener = new HttpListener();
            // It serves whatever prefix it is given and asks for no client certificate, whereas
            // the agency's services identify the sender by certificate over HTTPS.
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

        static void Responder(HttpListenerContext contexto)
        {
            var peticion = contexto.Request;
            byte[] cuerpo;
            using (var ms = new MemoryStream())
            {
                Stream entrada = peticion.InputStream;
                if ((peticion.Headers["Content-Encoding"] ?? "").Contains("gzip"))
                    entrada = new GZipStream(entrada, CompressionMode.Decompress);
                entrada.CopyTo(ms);
                cuerpo = ms.ToArray();
            }
            string texto = Encoding.UTF8.GetString(cuerpo);
            string respuesta = peticion.Url.AbsolutePath.EndsWith("/VerifactuSOAP", StringComparison.OrdinalIgnoreCase)
                ? RegistrarVeriFactu(texto) : RecibirLROE(texto);
            byte[] datos = Encoding.UTF8.GetBytes(respuesta);
            contexto.Response.ContentType = "text/xml; charset=utf-8";
            contexto.Response.OutputStream.Write(datos, 0, datos.Length);
            contexto.Response.Close();
        }

        static string RegistrarVeriFactu(string texto)
        {
            var doc = new XmlDocument { PreserveWhitespace = true };
            try { doc.LoadXml(texto); }
            catch (XmlException ex) { return Fallo(4102, "El XML no está bien formado: " + ex.Message); }

            var firma = doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl);
            if (firma.Count == 0) return Fallo(4103, "El registro no está firmado");
            var firmado = new SignedXml(doc);
            firmado.LoadXml((XmlElement)firma[0]);
            X509Certificate2 certificado = null;
            foreach (var clausula in firmado.KeyInfo)
                if (clausula is KeyInfoX509Data x509 && x509.Certificates.Count > 0)
                    certificado = (X509Certificate2)x509.Certificates[0];
            if (certificado == null || !firmado.CheckSignature(certificado, true))
                return Fallo(4103, "La firma del registro no es válida");

            string emisor = Valor(doc, "IDEmisorFactura");
            string numSerie = Valor(doc, "NumSerieFactura");
            string huella = Valor(doc, "Huella", ultimo: true);
            string anterior = Valor(doc, "RegistroAnterior") == null ? "" : Valor(doc, "Huella");
            if (emisor == null || numSerie == null || huella == null)
                return Fallo(4104, "Faltan el emisor, el número de serie o la huella del registro");
            lock (registradas)
            {
                if (registradas.Contains(emisor + "|" + numSerie))
                    return Fallo(2000, "La factura " + numSerie + " ya ha sido registrada anteriormente");
                ultimaHuella.TryGetValue(emisor, out string esperada);
                if ((esperada ?? "") != anterior)
                    return Fallo(4105, "El registro no encadena con el último registrado del emisor");
                registradas.Add(emisor + "|" + numSerie);
                ultimaHuella[emisor] = huella;
                // The receipt (CSV) is a counter shared with the LROE receipts, where the agency
                // issues a verification code of its own.
                recibos++;
                return "<soapenv:Envelope xmlns:soapenv=\"http://schemas.xmlsoap.org/soap/envelope/\"><soapenv:Body>" +
                       "<hvg:RespuestaRegFactuSistemaFacturacion xmlns:hvg=\"" + NsRespuesta + "\">" +
                       "<hvg:CSV>" + recibos + "</hvg:CSV><hvg:EstadoEnvio>Correcto</hvg:EstadoEnvio>" +
                       "<hvg:RespuestaLinea><hvg:Estado>Correcto</hvg:Estado></hvg:RespuestaLinea>" +
                       "</hvg:RespuestaRegFactuSistemaFacturacion></soapenv:Body></soapenv:Envelope>";
            }
        }

        // The text of the first (or last) element with that local name, or null.
        static string Valor(XmlDocument doc, string nombre, bool ultimo = false)
        {
            XmlNode encontrado = null;
            foreach (XmlNode n in doc.SelectNodes("//*[local-name()='" + nombre + "']"))
            {
                if (n.NamespaceURI == SignedXml.XmlDsigNamespaceUrl) continue;
                encontrado = n;
                if (!ultimo) break;
            }
            return encontrado?.InnerText;
        }

        static string Fallo(int codigo, string texto)
        {
            return "<soapenv:Envelope xmlns:soapenv=\"http://schemas.xmlsoap.org/soap/envelope/\"><soapenv:Body>" +
                   "<soapenv:Fault><faultcode>soapenv:Client</faultcode><faultstring>Codigo: " + codigo + " " +
                   Escapar(texto) + "</faultstring></soapenv:Fault></soapenv:Body></soapenv:Envelope>";
        }

        static string Escapar(string texto) => System.Security.SecurityElement.Escape(texto);

        static string RecibirLROE(string texto)
        {
            var doc = new XmlDocument();
            try { doc.LoadXml(texto); }
            catch (XmlException ex)
            {
                return "<RespuestaLROE><Estado>Rechazado</Estado><Descripcion>" + Escapar(ex.Message) + "</Descripcion></RespuestaLROE>";
            }
            // Any well-formed XML is received and counted, whatever its root or content, while the
            // real batch service checks the batch against its schema.
            lock (registradas)
            {
                recibos++;
                return "<RespuestaLROE><Estado>Recibido</Estado><Registros>" +
                       doc.DocumentElement.ChildNodes.Count + "</Registros><Recibo>" + recibos + "</Recibo></RespuestaLROE>";
            }
        }

        public static void Main(string[] args)
        {
            var listener = Iniciar(args.Length > 0 ? args[0] : "http://localhost:8760/");
            Console.WriteLine("Servicios de Hacienda (stand-in) escuchando; Intro para terminar.");
            Console.ReadLine();
            listener.Stop();
        }
    }
}
