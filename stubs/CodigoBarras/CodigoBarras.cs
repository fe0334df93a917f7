// Stand-in for the program's barcode-label module (namespace CodigoBarras), a part of the larger
// program that is not in this repository: the report menus (042) open its window with the database
// connection, the machine's disk and processor ids, its scaling helper and a caption. The window opens
// empty with that caption and a close button; no label is designed or printed.
using System.Data.OleDb;
using System.Drawing;
using System.Windows.Forms;

namespace CodigoBarras
{
    /// <summary>The module's screen-scaling helper, as its callers build it.</summary>
    public class Redimensionar
    {
        public Redimensionar(OleDbConnection conexion, string disco, string proc) { }
    }

    public class frm_principal : Form
    {
        public frm_principal(OleDbConnection conexion, string disco, string proc, Redimensionar redimensionar, string origen)
        {
            Text = origen;
            Name = "frm_principal";
            ClientSize = new Size(400, 120);
            StartPosition = FormStartPosition.CenterScreen;
            var cerrar = new Button { Name = "cmdSalir", Text = "Cerrar", Location = new Point(12, 80), DialogResult = DialogResult.Cancel };
            Controls.Add(cerrar);
            CancelButton = cerrar;
        }
    }
}
