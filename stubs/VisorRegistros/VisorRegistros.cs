// Stand-in for the vendor's registration viewers (VisorRegistros, VisorAzure) and its ODBC registration
// form (ConexionODBC), which the customer screens of 021 open. They are programs of their own over the
// vendor's remote registration service, which is not in this repository and can't be had: the windows
// open empty, a search finds nothing and a choice dialog returns Cancel. Only the members the program
// calls.
using System;
using System.Data;
using System.Windows.Forms;

namespace VisorRegistros
{
    /// <summary>The registrations of one program: none to pick, so SeleccionaCliente is never raised.</summary>
    public class frmVisorRegistros : Form
    {
        public long codCliente = -1;
        public event Action SeleccionaCliente { add { } remove { } }

        public frmVisorRegistros(object conexion, object permiso, int codPrograma, string nomPrograma, string version)
        {
            Text = nomPrograma + " " + version;
        }
    }

    /// <summary>Editor of one registration; OK leaves the new state and licence type in the Tag of these boxes.</summary>
    public class frmModificarRegistro : Form
    {
        public TextBox txtEstado = new TextBox();
        public TextBox txtTipoLicencia = new TextBox();

        public frmModificarRegistro(object conexion, object a, object b, object c, object d, object e, object f,
                                    object g, object h, object i, object j, object k, object l, object m)
        {
            Controls.Add(txtEstado);
            Controls.Add(txtTipoLicencia);
        }
    }

    /// <summary>Searches of the remote registrations: with no service, nothing is found.</summary>
    public class Principal
    {
        public DataTable BuscarXCriterio(object tipoCliente, string nombre, string email, string telefono, string licencia)
        {
            return new DataTable("Registros");
        }

        public DataTable BuscarXCriterio_SinProgramaNuevo(string nombre, string email, string telefono, string licencia, string serie)
        {
            return new DataTable("Registros");
        }
    }

    /// <summary>Choice of a program: there are none to choose, so it closes with Cancel.</summary>
    public class frmSelPrograma : Form
    {
        public string codPrograma = "";
        public string nomPrograma = "";
        public string versionPrograma = "";

        public frmSelPrograma(object conexion, object permiso)
        {
            Load += (s, e) => { DialogResult = DialogResult.Cancel; };
        }
    }

    public class frmVisorTodos : Form
    {
        public frmVisorTodos(object conexion, object permiso) { }
    }

    public class frmMantenimientoPromociones : Form
    {
        public frmMantenimientoPromociones(bool soloLectura) { }
    }
}

namespace VisorAzure
{
    /// <summary>Viewer of a customer's cloud registrations.</summary>
    public class frmVisor : Form
    {
        public frmVisor(object conexion) { }
        public frmVisor(object conexion, string licencia, string disco, string procesador) { }
    }
}

namespace ConexionODBC
{
    /// <summary>Registration of a customer in the vendor's remote database.</summary>
    public class frmRegistroCliente : Form
    {
        public frmRegistroCliente(object conexion, object utilidades, object permisos, long codigo) { }
    }
}
