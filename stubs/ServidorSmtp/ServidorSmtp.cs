// Stand-in for the outgoing mail server the program sends through: a minimal SMTP listener on this
// machine (no NuGet or Debian package serves one for .NET Framework). It answers the SMTP commands a
// mail client sends, keeps each message it receives (sender, recipients, raw text) and, when given a
// folder, writes each one there as an .eml file.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

namespace ServidorSmtp
{
    public sealed class Mensaje
    {
        public string De = "";
        public List<string> Para = new List<string>();
        public string Datos = "";

        /// <summary>The value of a header, with its encoded words (=?utf-8?B?..?=) decoded.</summary>
        public string Cabecera(string nombre)
        {
            var m = Regex.Match(Datos, "^" + Regex.Escape(nombre) + @":[ \t]*([^\r\n]*(?:\r\n[ \t][^\r\n]*)*)", RegexOptions.Multiline | RegexOptions.IgnoreCase);
            if (!m.Success) return null;
            string valor = Regex.Replace(m.Groups[1].Value, @"\r\n[ \t]", " ");
            valor = Regex.Replace(valor, @"\?=\s+=\?", "?==?");
            return Regex.Replace(valor, @"=\?([^?]+)\?([BbQq])\?([^?]*)\?=", p =>
            {
                Encoding cod = Encoding.GetEncoding(p.Groups[1].Value);
                if (p.Groups[2].Value.ToUpperInvariant() == "B") return cod.GetString(Convert.FromBase64String(p.Groups[3].Value));
                string q = p.Groups[3].Value.Replace('_', ' ');
                var bytes = new List<byte>();
                for (int i = 0; i < q.Length; i++)
                {
                    if (q[i] == '=' && i + 2 < q.Length) { bytes.Add(Convert.ToByte(q.Substring(i + 1, 2), 16)); i += 2; }
                    else bytes.Add((byte)q[i]);
                }
                return cod.GetString(bytes.ToArray());
            });
        }
    }

    public sealed class ServidorSmtp : IDisposable
    {
        public const int PuertoPorDefecto = 2525;
        private readonly TcpListener escucha;
        private readonly string carpeta;
        private readonly List<Mensaje> mensajes = new List<Mensaje>();
        private volatile bool parado;

        public ServidorSmtp(int puerto = PuertoPorDefecto, string carpeta = null)
        {
            this.carpeta = carpeta;
            escucha = new TcpListener(IPAddress.Loopback, puerto);
            escucha.Start();
            new Thread(Aceptar) { IsBackground = true }.Start();
        }

        /// <summary>The messages received so far, oldest first.</summary>
        public List<Mensaje> Mensajes
        {
            get { lock (mensajes) return new List<Mensaje>(mensajes); }
        }

        /// <summary>Waits up to the given time for the count of received messages to reach n.</summary>
        public bool Esperar(int n, int milisegundos = 10000)
        {
            var limite = DateTime.Now.AddMilliseconds(milisegundos);
            while (Mensajes.Count < n && DateTime.Now < limite) Thread.Sleep(20);
            return Mensajes.Count >= n;
        }

        private void Aceptar()
        {
            while (!parado)
            {
                TcpClient cliente;
                try { cliente = escucha.AcceptTcpClient(); }
                catch (Exception) { return; }
                new Thread(() => Atender(cliente)) { IsBackground = true }.Start();
            }
        }

        private void Atender(TcpClient cliente)
        {
            using (cliente)
            using (var flujo = cliente.GetStream())
            {
                var lector = new StreamReader(flujo, new UTF8Encoding(false));
                var escritor = new StreamWriter(flujo, new UTF8Encoding(false)) { NewLine = "\r\n", AutoFlush = true };
                escritor.WriteLine("220 localhost ServidorSmtp");
                var actual = new Mensaje();
                string linea;
                while ((linea = lector.ReadLine()) != null)
                {
                    string orden = linea.Length >= 4 ? linea.Substring(0, 4).ToUpperInvariant() : linea.ToUpperInvariant();
                    switch (orden)
                    {
                        case "EHLO":
                            escritor.WriteLine("250-localhost");
                            escritor.WriteLine("250 8BITMIME");
                            break;
                        case "HELO":
                            escritor.WriteLine("250 localhost");
                            break;
                        case "MAIL":
                            actual = new Mensaje { De = Direccion(linea) };
                            escritor.WriteLine("250 OK");
                            break;
                        case "RCPT":
                            actual.Para.Add(Direccion(linea));
                            escritor.WriteLine("250 OK");
                            break;
                        case "DATA":
                            escritor.WriteLine("354 Fin con <CRLF>.<CRLF>");
                            var datos = new StringBuilder();
                            while ((linea = lector.ReadLine()) != null && linea != ".")
                                datos.Append(linea.StartsWith(".") ? linea.Substring(1) : linea).Append("\r\n");
                            actual.Datos = datos.ToString();
                            Guardar(actual);
                            actual = new Mensaje();
                            escritor.WriteLine("250 OK");
                            break;
                        case "RSET":
                            actual = new Mensaje();
                            escritor.WriteLine("250 OK");
                            break;
                        case "NOOP":
                            escritor.WriteLine("250 OK");
                            break;
                        case "QUIT":
                            escritor.WriteLine("221 Adios");
                            return;
                        default:
                            escritor.WriteLine("502 Orden no admitida");
                            break;
                    }
                }
            }
        }

        private static string Direccion(string linea)
        {
            var m = Regex.Match(linea, "<([^>]*)>");
            return m.Success ? m.Groups[1].Value : linea.Substring(linea.IndexOf(':') + 1).Trim();
        }

        private void Guardar(Mensaje mensaje)
        {
            int numero;
            lock (mensajes)
            {
                mensajes.Add(mensaje);
                numero = mensajes.Count;
            }
            if (carpeta != null)
            {
                Directory.CreateDirectory(carpeta);
                File.WriteAllText(Path.Combine(carpeta, DateTime.Now.ToString("yyyyMMddHHmmss") + "_" + numero + ".eml"), mensaje.Datos);
            }
        }

        public void Dispose()
        {
            parado = true;
            escucha.Stop();
        }

        /// <summary>Runs the server on its own: ServidorSmtp.exe [port] [folder for the .eml files].</summary>
        public static void Main(string[] args)
        {
            int puerto = args.Length > 0 ? int.Parse(args[0]) : PuertoPorDefecto;
            string carpeta = args.Length > 1 ? args[1] : "correos";
            using (new ServidorSmtp(puerto, carpeta))
            {
                Console.WriteLine("SMTP en localhost:" + puerto + ", correos en " + carpeta);
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
