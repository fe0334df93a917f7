// Stand-in for a ticket printer or cash drawer (a device): what the program sends raw to a printer
// or port is appended, one byte per character as the spooler's ANSI path sends it, to the file
// <printer or port name>.prn in one folder: the folder named by the environment variable
// IMPRESORAS_TICKETS, else "impresoras_tickets" in the temporary folder.
using System;
using System.IO;
using System.Text;

namespace ImpresoraTickets
{
    public static class Dispositivo
    {
        public static string Carpeta
        {
            get
            {
                string carpeta = Environment.GetEnvironmentVariable("IMPRESORAS_TICKETS");
                if (string.IsNullOrEmpty(carpeta)) carpeta = Path.Combine(Path.GetTempPath(), "impresoras_tickets");
                return carpeta;
            }
        }

        public static string Archivo(string nombre)
        {
            var limpio = new StringBuilder();
            foreach (char c in nombre ?? "")
                limpio.Append(Array.IndexOf(Path.GetInvalidFileNameChars(), c) >= 0 || c == '\\' || c == ':' ? '_' : c);
            return Path.Combine(Carpeta, limpio + ".prn");
        }

        /// <summary>Sends the text to the named printer or port; false when no name is given.</summary>
        public static bool Escribir(string nombre, string datos)
        {
            if (string.IsNullOrEmpty(nombre)) return false;
            Directory.CreateDirectory(Carpeta);
            byte[] bytes = Encoding.GetEncoding(1252).GetBytes(datos ?? "");
            using (var f = new FileStream(Archivo(nombre), FileMode.Append, FileAccess.Write))
                f.Write(bytes, 0, bytes.Length);
            return true;
        }
    }
}
