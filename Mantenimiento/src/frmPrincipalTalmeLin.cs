/*
 * Serves as a menu of maintenance screens. Most button handlers first pass a string read from the
 * clicked control to TienePermiso, and only if that returns true do they open the matching screen.
 * Screens are obtained through their own get_Instance and get the shared bd and ut objects, with
 * empAcceso for some. Load and the product handlers check whether the upper-cased connection
 * string contains a marker string. That decides whether the transport-agency button appears and
 * whether Products opens directly or through the frTipoProducto overlay. FormClosing clears the
 * static instance, so get_Instance builds a new form afterwards.
 */
#pragma warning disable CS1591

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Mantenimiento
{
	public partial class frmPrincipalTalmeLin : System.Windows.Forms.Form
	{
		/// <summary>
		/// Runs on every repaint of Label1. It uses late binding to set a property on the painted
		/// control to Color.Transparent; the property name comes from the A lookup.
		/// </summary>
		private void Label1_Paint(object sender,
		                          System.Windows.Forms.PaintEventArgs e)
		{
			Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSet(sender, null,
			                                                              A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48),
			                                                              new object[]
				                                                              { System.Drawing.Color.Transparent }, null, null);
		}

		/// <summary>
		/// Acts as a two-stage back button. If the product-type overlay is open, the first click
		/// only hides it. A second click, with no overlay showing, closes the form.
		/// </summary>
		private void Button15_Click(object sender, System.EventArgs e)
		{
			if (frTipoProducto.Visible) frTipoProducto.Visible = false;
			else
			{
				Close();
			}
		}

		private void frmPrincipalTalmeLin_FormClosing(object sender,
		                                              System.Windows.Forms.FormClosingEventArgs e)
		{
			// Clearing the static field makes the next get_Instance call create a new form instead
			// of calling Activate on this one while it closes.
			instancia = null;
		}

		private void frmPrincipalTalmeLin_Load(object sender, System.EventArgs e)
		{
			// Upper-casing the connection string makes the marker test independent of case. This
			// line only ever shows the button; the designer starts it hidden, so without the
			// marker it stays hidden.
			if (Strings.UCase(bd.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(78))) cmdAgenciaTransportes.Visible = true;
			frTipoProducto.Visible = false;
			// Copying Panel4's location and size makes the overlay cover the button grid exactly.
			// The designer places it at (-387, 119), partly off the panel, so without this it
			// would not line up.
			frTipoProducto.Location = Panel4.Location;
			frTipoProducto.Size = Panel4.Size;
			// The length check guards the comparison, so an empty perfil skips it. CompareString
			// with false compares the lower-cased value to the lookup string exactly and returns 0
			// on a match; only then is the equivalence-surcharge button shown.
			if (perfil.Length > 0) if (Operators.CompareString(perfil.ToLower(), A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(103), false) == 0) cmdRecargoEquiv.Visible = true;
		}

		private void cmdProductos_Click(object sender, System.EventArgs e)
		{
			// The permission key is whatever property the A lookup names on the clicked control,
			// read by late binding and converted to string. The other guarded handlers repeat this
			// same pattern.
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
				if (!Strings.UCase(bd.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(78)))
				{
					// Without the marker, products open straight away, with the same final flags
					// (false, false) that the generic-product button passes.
					Productos.frmPrincipal frm = Productos.frmPrincipal.get_Instance(bd,
					                                                                 ut,
					                                                                 empAcceso, false, false);
					frm.Show();
				}
				else
				{
					// With the marker in the connection string, the user must choose generic or
					// elaborated products from the overlay. Button15 then hides the overlay again.
					frTipoProducto.Visible = true;
				}
		}

		private void cmdServicios_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Servicios.frmPrincipal frm = Servicios.frmPrincipal.get_Instance(bd, ut,
				                                                                 false);
				frm.Show();
			}
		}

		private void cmdProveedores_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Proveedores.frmPrincipal frm = Proveedores.frmPrincipal.get_Instance(bd,
				                                                                     ut,
				                                                                     empAcceso, false);
				frm.Show();
			}
		}

		private void cmdEmpleados_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Empleados.frmPrincipal frm = Empleados.frmPrincipal.get_Instance(bd, ut,
				                                                                 false);
				frm.Show();
			}
		}

		private void cmdSecciones_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Secciones.frmPrincipal frm = Secciones.frmPrincipal.get_Instance(bd, ut);
				frm.Show();
			}
		}

		/// <summary>
		/// Defaults to allowed and returns false only on an explicit match, so it works as a deny
		/// list. If empAcceso or its ListaRestricciones is null, every button is allowed; an empty
		/// list also allows everything.
		/// </summary>
		private bool TienePermiso(string nombreBoton)
		{
			bool permitido = true;
			if (empAcceso != null) if (empAcceso.ListaRestricciones != null)
			{
				// The key joins two fixed lookup strings with the button string. The first is the
				// same value used for the form caption, so restrictions are looked up per form and
				// button.
				PermisosEmpleado.Permisos permiso = new
					                              PermisosEmpleado.Permisos(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(785),
					                                                        A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3713),
					                                                        nombreBoton);
				// Whether a match is found depends on how Permisos defines equality, because
				// Contains compares the new object against the stored ones.
				if (empAcceso.ListaRestricciones.Contains(permiso))
				{
					// The denial notice is modal, so the handler waits until the user dismisses
					// it. The using block then disposes the dialog before false is returned.
					using (Avisos.frmPermisoDenegado aviso = new Avisos.frmPermisoDenegado(true))
					{
						aviso.ShowDialog();
					}
					permitido = false;
				}
			}

			return permitido;
		}

		private void cmdClientes_Click(object sender, System.EventArgs e)
		{
			// The marker test here chooses between two branches that currently build the same
			// client form with the same arguments.
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
				if (Strings.UCase(bd.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(78)))
				{
					// Both client variants receive the same arguments, including -1L and an empty
					// string. JalnoLix's customer card stands as Clientes.frmClientes.
					Clientes.frmClientes frmDR = Clientes.frmClientes.get_Instance(bd,
					                                                                   ut,
					                                                                   empAcceso, false, -1L, "");
					frmDR.Show();
				}
				else
				{
					Clientes.frmClientes frm = Clientes.frmClientes.get_Instance(bd, ut,
					                                                             empAcceso, false, -1L, "");
					frm.Show();
				}
		}

		private void cmdFPago_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				FormasPago.frmPrincipal frm = FormasPago.frmPrincipal.get_Instance(bd,
				                                                                   ut);
				frm.Show();
			}
		}

		private void cmdBancos_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Bancos.frmPrincipal frm = Bancos.frmPrincipal.get_Instance(bd, ut);
				frm.Show();
			}
		}

		/// <summary>
		/// Same as Label1_Paint: on each repaint, sets the property named by the A lookup on Label2
		/// to Color.Transparent.
		/// </summary>
		private void Label2_Paint(object sender,
		                          System.Windows.Forms.PaintEventArgs e)
		{
			Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSet(sender, null,
			                                                              A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(48),
			                                                              new object[]
				                                                              { System.Drawing.Color.Transparent }, null, null);
		}

		private void cmdCambioPrecios_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				// The price-change screen receives only bd and ut, not empAcceso, so whatever
				// permission handling it does cannot use this user's restriction list.
				CambioPrecios.frmCambioPrecios frm = CambioPrecios.frmCambioPrecios.get_Instance(bd,
				                                                                                 ut);
				frm.Show();
			}
		}

		private void cmdTarifas_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Tarifas.frmPrincipal frm = Tarifas.frmPrincipal.get_Instance(bd, ut,
				                                                             empAcceso);
				frm.Show();
			}
		}

		private void cmdTipodeCliente_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				TipoCliente.frmPrincipal frm = TipoCliente.frmPrincipal.get_Instance(bd,
				                                                                     ut);
				frm.Show();
			}
		}

		private void cmdZonas_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Zonas.frmPrincipal frm = Zonas.frmPrincipal.get_Instance(bd, ut);
				frm.Show();
			}
		}

		private void cmdPaises_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				Paises.frmPrincipal frm = Paises.frmPrincipal.get_Instance(bd, ut);
				frm.Show();
			}
		}

		private void cmdSubSecciones_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				SubSecciones.frmPrincipal frm = SubSecciones.frmPrincipal.get_Instance(bd, ut);
				frm.Show();
			}
		}

		private void cmdAgenciaTransportes_Click(object sender, System.EventArgs e)
		{
			if (TienePermiso(Conversions.ToString(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(sender, null, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(776), new object[] { }, null, null, null))))
			{
				// Only reachable when Load has shown this button, which happens when the
				// connection string contains the marker.
				AgenciaTransportes.frmPrincipal frm = AgenciaTransportes.frmPrincipal.get_Instance(bd, ut,
				                                                                                   empAcceso, false);
				frm.Show();
			}
		}

		/// <summary>
		/// Reached only from the overlay and skips TienePermiso; the permission check already ran
		/// when cmdProductos opened the overlay.
		/// </summary>
		private void cmdProductoGenerico_Click(object sender, System.EventArgs e)
		{
			Productos.frmPrincipal frm = Productos.frmPrincipal.get_Instance(bd, ut,
			                                                                 empAcceso, false, false);
			frm.Show();
		}

		private void cmdProductoElaborado_Click(object sender, System.EventArgs e)
		{
			// Differs from the generic handler only in its last argument, true instead of false,
			// which get_Instance receives to select the elaborated-product variant.
			Productos.frmPrincipal frm = Productos.frmPrincipal.get_Instance(bd, ut,
			                                                                 empAcceso, false, true);
			frm.Show();
		}

		/// <summary>
		/// Unlike most buttons, this one opens its screen with no TienePermiso check. Its
		/// visibility is decided only by the perfil comparison in Load.
		/// </summary>
		private void cmdRecargoEquiv_Click(object sender, System.EventArgs e)
		{
			ProductosRecargoEquiv.frmPrincipal frm = ProductosRecargoEquiv.frmPrincipal.get_Instance(bd,
			                                                                                         ut);
			frm.Show();
		}
	}
}
