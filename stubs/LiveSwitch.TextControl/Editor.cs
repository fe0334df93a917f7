// Stand-in for the third-party HTML editor control (LiveSwitch.TextControl.Editor), which can't be had
// here: a plain multi-line text box holding the HTML, with the members ServicioCorreos calls.
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace LiveSwitch.TextControl
{
    public enum FontSize { NA, One, Two, Three, Four, Five, Six, Seven }

    public class Editor : UserControl
    {
        private readonly TextBox caja = new TextBox { Multiline = true, Dock = DockStyle.Fill, ScrollBars = ScrollBars.Vertical };

        public Editor()
        {
            Controls.Add(caja);
        }

        /// <summary>The HTML of the body, as written in the box.</summary>
        public string BodyHtml
        {
            get { return caja.Text; }
            set { caja.Text = value ?? ""; }
        }

        /// <summary>The body without its tags.</summary>
        public string BodyText
        {
            get { return Regex.Replace(caja.Text, "<[^>]*>", ""); }
            set { caja.Text = value ?? ""; }
        }

        /// <summary>The whole document: the body inside html and body tags.</summary>
        public string DocumentText
        {
            get { return "<html><body>" + caja.Text + "</body></html>"; }
            set { caja.Text = Regex.Replace(value ?? "", "(?is)^.*<body[^>]*>|</body>.*$", ""); }
        }

        public string Html
        {
            get { return DocumentText; }
            set { DocumentText = value; }
        }

        public Color BodyBackgroundColor { get { return caja.BackColor; } set { caja.BackColor = value; } }
        public Color EditorBackColor { get { return BackColor; } set { BackColor = value; } }
        public Color EditorForeColor { get { return caja.ForeColor; } set { caja.ForeColor = value; } }
        public FontSize FontSize { get; set; }
        public string FontName { get; set; }
    }
}
