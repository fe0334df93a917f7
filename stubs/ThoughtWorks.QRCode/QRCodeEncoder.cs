// Stand-in for ThoughtWorks.QRCode's encoder: the settings and Encode the program calls. The code
// itself is made by QRCoder; this draws its modules at the given scale and colours.
using System.Drawing;
using System.Text;
using QRCoder;

namespace ThoughtWorks.QRCode.Codec
{
    public class QRCodeEncoder
    {
        public enum ENCODE_MODE { ALPHA_NUMERIC, NUMERIC, BYTE }
        public enum ERROR_CORRECTION { L, M, Q, H }

        public ENCODE_MODE QRCodeEncodeMode { get; set; } = ENCODE_MODE.BYTE;
        public ERROR_CORRECTION QRCodeErrorCorrect { get; set; } = ERROR_CORRECTION.M;
        public int QRCodeVersion { get; set; } = 7;
        public int QRCodeScale { get; set; } = 4;
        public Color QRCodeBackgroundColor { get; set; } = Color.White;
        public Color QRCodeForegroundColor { get; set; } = Color.Black;

        public Bitmap Encode(string content) { return Encode(content, Encoding.UTF8); }

        public Bitmap Encode(string content, Encoding encoding)
        {
            var nivel = (QRCodeGenerator.ECCLevel)(int)QRCodeErrorCorrect;
            int version = QRCodeVersion > 0 && QRCodeVersion <= 40 ? QRCodeVersion : -1;
            QRCodeData datos;
            using (var generador = new QRCodeGenerator())
            {
                // QRCodeEncodeMode is not read here. QRCoder picks the mode from the content,
                // while ThoughtWorks.QRCode encodes in the mode that is set.
                try { datos = generador.CreateQrCode(content ?? "", nivel, encoding is UTF8Encoding, false, QRCodeGenerator.EciMode.Default, version); }
                catch (QRCoder.Exceptions.DataTooLongException) { datos = generador.CreateQrCode(content ?? "", nivel, encoding is UTF8Encoding); }
            }
            int escala = QRCodeScale > 0 ? QRCodeScale : 1;
            var matriz = datos.ModuleMatrix;
            int n = matriz.Count;
            var imagen = new Bitmap(n * escala, n * escala);
            using (var g = Graphics.FromImage(imagen))
            using (var tinta = new SolidBrush(QRCodeForegroundColor))
            {
                g.Clear(QRCodeBackgroundColor);
                for (int y = 0; y < n; y++)
                    for (int x = 0; x < n; x++)
                        if (matriz[y][x]) g.FillRectangle(tinta, x * escala, y * escala, escala, escala);
            }
            return imagen;
        }
    }
}
