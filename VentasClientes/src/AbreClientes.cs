/*
 * Opens client forms as modal dialogs and turns how they close into a client code. The create and
 * show methods get a form through get_Instance and read its codigo only when the dialog closes
 * with OK; otherwise they return 0. The search methods build a new search form on each call and
 * return its selected code, or use a ref flag to report that a new client was requested. The
 * Talleres methods repeat each flow with the workshop form types.
 */
using System;
using System.Windows.Forms;
using Clientes;

namespace Ventas_Clientes
{
    public class AbreClientes
    {
        public AbreClientes()
        {
        }

        /// <summary>
        /// Passes code 0 and an empty sale type, where MostrarCliente forwards the caller's values.
        /// </summary>
        public Int64 CrearCliente(ConexionBD.ConexionBD bd, Utilidades.Utilidades1 ut, PermisosEmpleado.PermisosEmpleado empleadoAcceso)
        {
            Int64 CodCliente = 0;
            Clientes.frmClientes ClienteEditar = Clientes.frmClientes.get_Instance(bd, ut, empleadoAcceso, false, 0, "");

            if (ClienteEditar.ShowDialog() == DialogResult.OK)
                CodCliente = ClienteEditar.codigo;

            return CodCliente;
        }

        /// <summary>
        /// Any close other than OK returns 0, even for a nonzero codCliente, so a cancel looks the
        /// same as having no client.
        /// </summary>
        public Int64 MostrarCliente(ConexionBD.ConexionBD bd, Utilidades.Utilidades1 ut, PermisosEmpleado.PermisosEmpleado empleadoAcceso, Int64 codCliente, string tipoVenta)
        {
            Int64 CodCliente = 0;
            Clientes.frmClientes ClienteEditar = Clientes.frmClientes.get_Instance(bd, ut, empleadoAcceso, false, codCliente, tipoVenta);

            if (ClienteEditar.ShowDialog() == DialogResult.OK)
                CodCliente = ClienteEditar.codigo;

            return CodCliente;
        }

        public Int64 CrearClienteTalleres(ConexionBD.ConexionBD bd, Utilidades.Utilidades1 ut, PermisosEmpleado.PermisosEmpleado empleadoAcceso)
        {
			Int64 CodCliente = 0;
		    Clientes.frmClientesTalleres ClienteEditar = Clientes.frmClientesTalleres.get_Instance(bd, ut, empleadoAcceso, false, 0, "");

			if( ClienteEditar.ShowDialog() == DialogResult.OK )
				CodCliente = ClienteEditar.codigo;

            return CodCliente;

        }

        public Int64 MostrarClienteTalleres(ConexionBD.ConexionBD bd, Utilidades.Utilidades1 ut, PermisosEmpleado.PermisosEmpleado empleadoAcceso, Int64 codCliente, string tipoVenta)
        {
			Int64 CodCliente = 0;
			Clientes.frmClientesTalleres ClienteEditar = Clientes.frmClientesTalleres.get_Instance(bd, ut, empleadoAcceso, false, codCliente, tipoVenta);

			if( ClienteEditar.ShowDialog() == DialogResult.OK )
				CodCliente = ClienteEditar.codigo;

            return CodCliente;
        }


        /// <summary>
        /// The flag is cleared first, so a true value from the caller is never kept. It turns true
        /// only when the dialog isn't OK and the form's NuevoCliente is set. For example, a cancel
        /// with that set returns 0 and the flag true.
        /// </summary>
        public Int64 BuscarCliente(ConexionBD.ConexionBD bd, Utilidades.Utilidades1 ut, ref bool NuevoCliente)
        {
			NuevoCliente = false;
			Int64 CodCliente = 0;

			Clientes.frmBuscarClientes BuscarCliente = new Clientes.frmBuscarClientes(bd, ut);
			if (BuscarCliente.ShowDialog() == System.Windows.Forms.DialogResult.OK)
				CodCliente = BuscarCliente.codigoSeleccionado;
			else
            {
				if (BuscarCliente.NuevoCliente)
					NuevoCliente = true;
            }

            return CodCliente;
        }


        /// <summary>
        /// Works like BuscarCliente with the workshop search form. On OK the flag stays false,
        /// whatever the form's NuevoCliente holds.
        /// </summary>
        public Int64 BuscarClienteTalleres(ConexionBD.ConexionBD bd, Utilidades.Utilidades1 ut, ref bool NuevoCliente)
        {
			NuevoCliente = false;
			Int64 CodCliente = 0;

			Clientes.frmBuscarClientesTalleres BuscarCliente = new Clientes.frmBuscarClientesTalleres(bd, ut);
			if (BuscarCliente.ShowDialog() == System.Windows.Forms.DialogResult.OK)
				CodCliente = BuscarCliente.codigoSeleccionado;
			else
            {
				if (BuscarCliente.NuevoCliente)
					NuevoCliente = true;
            }

            return CodCliente;
        }
    }
}
