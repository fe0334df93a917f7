// Stand-in for the start window (Form1) of the maker's invoicing program (namespace InicioFactura), a
// program of its own that is not in this repository: the start menus' electronic-invoice button opens it
// as a dialog with no arguments. The window opens empty with a close button; it invoices nothing.
using System.Drawing;
using System.Windows.Forms;

namespace InicioFactura
{
    public class Form1 : Form
    {
        public Form1()
        {
            Text = "Factura";
            Name = "Form1";
            ClientSize = new Size(400, 120);
            StartPosition = FormStartPosition.CenterScreen;
            var cerrar = new Button { Name = "cmdSalir", Text = "Cerrar", Location = new Point(12, 80), DialogResult = DialogResult.Cancel };
            Controls.Add(cerrar);
            CancelButton = cerrar;
        }
    }
}
