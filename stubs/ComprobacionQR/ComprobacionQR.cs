// Stand-in for the ComprobacionQR library: the members the program calls, written from its callers.
using System.Text;

namespace ComprobacionQR
{
    public static class CRC8
    {
        // The check code that closes a TicketBAI identifier or QR text: CRC-8 (polynomial 0x07,
        // start 0) of the text's UTF-8 bytes, written as three digits.
        public static string calculate(string texto)
        {
            byte crc = 0;
            foreach (byte b in Encoding.UTF8.GetBytes(texto ?? ""))
            {
                crc ^= b;
                for (int i = 0; i < 8; i++) crc = (byte)((crc & 0x80) != 0 ? (crc << 1) ^ 0x07 : crc << 1);
            }
            return crc.ToString("000");
        }
    }

    public static class CalculosCIFDNI
    {
        // A company tax id (CIF): an organisation letter, seven digits and a control character,
        // a digit or a letter (JABCDEFGHI) made from the digits.
        public static bool ValidarCIF(string cif)
        {
            if (string.IsNullOrEmpty(cif)) return false;
            cif = cif.Trim().ToUpperInvariant();
            if (cif.Length != 9 || "ABCDEFGHJKLMNPQRSUVW".IndexOf(cif[0]) < 0) return false;
            int suma = 0;
            for (int i = 1; i <= 7; i++)
            {
                if (!char.IsDigit(cif[i])) return false;
                int d = cif[i] - '0';
                if (i % 2 == 1) { d *= 2; d = d / 10 + d % 10; }
                suma += d;
            }
            int control = (10 - suma % 10) % 10;
            char c = cif[8];
            return c == (char)('0' + control) || c == "JABCDEFGHI"[control];
        }
    }
}
