// Stand-in for PowerPacks' VB6 Printer (Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6),
// which is not to be had here: the members the program calls. It keeps the font, position and
// settings the program sets and measures text with that font; what is printed goes nowhere.
using System;
using System.Drawing;

namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
{
    public class Printer
    {
        public string PrinterName { get; set; } = "";
        public string FontName { get; set; } = "Arial";
        public float FontSize { get; set; } = 9.5f;
        public bool FontBold { get; set; }
        public bool FontUnderline { get; set; }
        public short Copies { get; set; } = 1;
        public short DrawWidth { get; set; } = 1;
        public float CurrentX { get; set; }
        public float CurrentY { get; set; }
        public int Width { get; set; } = 4000;

        public float TextWidth(string text)
        {
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
            using (var f = new Font(FontName, FontSize > 0 ? FontSize : 1, FontBold ? FontStyle.Bold : FontStyle.Regular))
                return g.MeasureString(text ?? "", f).Width;
        }

        public void Print(params object[] args) { CurrentX = 0; CurrentY += FontSize; }

        public void Write(params object[] args) { CurrentX += TextWidth(string.Concat(args)); }

        public void Line(float x2, float y2) { CurrentX = x2; CurrentY = y2; }

        public void PaintPicture(Image picture, float x1, float y1, object width1 = null, object height1 = null,
                                 object x2 = null, object y2 = null) { }

        public void NewPage() { CurrentX = 0; CurrentY = 0; }

        public void EndDoc() { CurrentX = 0; CurrentY = 0; }
    }
}
