#pragma warning disable CS1591

namespace Mantenimiento
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class frmPrincipalTalmeLin : System.Windows.Forms.Form
	{
		private ConexionBD.ConexionBD bd;
		private PermisosEmpleado.PermisosEmpleado empAcceso;
		private Utilidades.Utilidades1 ut;
		private string perfil;
		private static frmPrincipalTalmeLin instancia;
		private System.ComponentModel.IContainer components;
		public frmPrincipalTalmeLin(ConexionBD.ConexionBD _bd, Utilidades.Utilidades1 _ut,
		                            PermisosEmpleado.PermisosEmpleado _empAcceso)
		{
			FormClosing += frmPrincipalTalmeLin_FormClosing;
			Load += frmPrincipalTalmeLin_Load;
			perfil = "";
			bd = _bd;
			ut = _ut;
			empAcceso = _empAcceso;
			InitializeComponent();
			Redimensionar.Redimensionar redim = new Redimensionar.Redimensionar();
			redim.CambiarTamaño(this, Width, Height, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height);
			Redimensionar.Colorear colorear = new
				                           Redimensionar.Colorear(bd.conexion,
				                                                  ut.disco_num, ut.proc);
			colorear.ColorearFormulario(this);
			CargarRestricciones();
		}

		public frmPrincipalTalmeLin()
		{
			FormClosing += frmPrincipalTalmeLin_FormClosing;
			Load += frmPrincipalTalmeLin_Load;
			perfil = "";
			bd = ConexionBD.ConexionBD.AbrirConexion();
			empAcceso =
				new PermisosEmpleado.PermisosEmpleado(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(4),
				                                      A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4201));
			empAcceso.ObtenerListaRestricciones(bd);
			ut =
				new Utilidades.Utilidades1(bd.conexion,
				                           A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3757),
				                           A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3778),
				                           A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(141), System.Windows.Forms.Application.StartupPath);
			InitializeComponent();
			Redimensionar.Redimensionar redim = new Redimensionar.Redimensionar();
			redim.CambiarTamaño(this, Width, Height, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height);
			Redimensionar.Colorear colorear = new
				                           Redimensionar.Colorear(bd.conexion,
				                                                  ut.disco_num, ut.proc);
			colorear.ColorearFormulario(this);
			CargarRestricciones();
		}

		[global::System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}

			finally
			{
				base.Dispose(disposing);
			}
		}

		public static frmPrincipalTalmeLin
			get_Instance(ConexionBD.ConexionBD _bd, Utilidades.Utilidades1 _ut,
			             PermisosEmpleado.PermisosEmpleado _empAcceso)
		{
			if (instancia == null) instancia = new frmPrincipalTalmeLin(_bd, _ut, _empAcceso);
			else
			{
				instancia.Activate();
			}

			return instancia;
		}

		[global::System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPrincipalTalmeLin));
			Label1 = new System.Windows.Forms.Label();
			Panel1 = new System.Windows.Forms.Panel();
			Panel3 = new System.Windows.Forms.Panel();
			frTipoProducto = new System.Windows.Forms.Panel();
			cmdProductoElaborado = new System.Windows.Forms.Button();
			cmdProductoGenerico = new System.Windows.Forms.Button();
			Label10 = new System.Windows.Forms.Label();
			fr_SeparacionH3 = new System.Windows.Forms.Panel();
			fr_SeparacionH2 = new System.Windows.Forms.Panel();
			fr_SeparacionV = new System.Windows.Forms.Panel();
			Panel2 = new System.Windows.Forms.Panel();
			Panel5 = new System.Windows.Forms.Panel();
			Label3 = new System.Windows.Forms.Label();
			picLogo = new System.Windows.Forms.PictureBox();
			Label6 = new System.Windows.Forms.Label();
			Label5 = new System.Windows.Forms.Label();
			lbl_Telefonos = new System.Windows.Forms.Label();
			Panel4 = new System.Windows.Forms.Panel();
			cmdRecargoEquiv = new System.Windows.Forms.Button();
			cmdAgenciaTransportes = new System.Windows.Forms.Button();
			cmdSubSecciones = new System.Windows.Forms.Button();
			cmdPaises = new System.Windows.Forms.Button();
			cmdZonas = new System.Windows.Forms.Button();
			cmdTipodeCliente = new System.Windows.Forms.Button();
			cmdTarifas = new System.Windows.Forms.Button();
			cmdCambioPrecios = new System.Windows.Forms.Button();
			Label2 = new System.Windows.Forms.Label();
			cmdBancos = new System.Windows.Forms.Button();
			cmdFPago = new System.Windows.Forms.Button();
			cmdSecciones = new System.Windows.Forms.Button();
			cmdEmpleados = new System.Windows.Forms.Button();
			cmdClientes = new System.Windows.Forms.Button();
			cmdServicios = new System.Windows.Forms.Button();
			cmdProveedores = new System.Windows.Forms.Button();
			cmdProductos = new System.Windows.Forms.Button();
			Button15 = new System.Windows.Forms.Button();
			Bandera = new System.Windows.Forms.PictureBox();
			Panel1.SuspendLayout();
			Panel3.SuspendLayout();
			frTipoProducto.SuspendLayout();
			Panel2.SuspendLayout();
			Panel5.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)picLogo).BeginInit();
			Panel4.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)Bandera).BeginInit();
			SuspendLayout();
			//
			//Label1
			//
			Label1.AutoSize = true;
			Label1.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                      24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			Label1.ForeColor = System.Drawing.Color.FromArgb(224, 224, 224);
			Label1.Location = new System.Drawing.Point(27, 14);
			Label1.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1068);
			Label1.Size = new System.Drawing.Size(255, 38);
			Label1.TabIndex = 0;
			Label1.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(785);
			//
			//Panel1
			//
			Panel1.BackColor = System.Drawing.Color.FromArgb(103, 115, 118);
			Panel1.Controls.Add(Panel3);
			Panel1.Controls.Add(Bandera);
			Panel1.Controls.Add(Label1);
			Panel1.Location = new System.Drawing.Point(0, 0);
			Panel1.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1013);
			Panel1.Size = new System.Drawing.Size(1032, 741);
			Panel1.TabIndex = 4;
			//
			//Panel3
			//
			Panel3.BackColor = System.Drawing.Color.FromArgb(205, 211, 214);
			Panel3.Controls.Add(frTipoProducto);
			Panel3.Controls.Add(fr_SeparacionH3);
			Panel3.Controls.Add(fr_SeparacionH2);
			Panel3.Controls.Add(fr_SeparacionV);
			Panel3.Controls.Add(Panel2);
			Panel3.Controls.Add(Panel4);
			Panel3.Controls.Add(Button15);
			Panel3.Location = new System.Drawing.Point(0, 67);
			Panel3.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1151);
			Panel3.Size = new System.Drawing.Size(1032, 675);
			Panel3.TabIndex = 4;
			//
			//frTipoProducto
			//
			frTipoProducto.Controls.Add(cmdProductoElaborado);
			frTipoProducto.Controls.Add(cmdProductoGenerico);
			frTipoProducto.Controls.Add(Label10);
			frTipoProducto.Location = new System.Drawing.Point(-387, 119);
			frTipoProducto.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1164);
			frTipoProducto.Size = new System.Drawing.Size(699, 511);
			frTipoProducto.TabIndex = 61;
			frTipoProducto.Visible = false;
			//
			//cmdProductoElaborado
			//
			cmdProductoElaborado.BackColor = System.Drawing.Color.White;
			cmdProductoElaborado.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdProductoElaborado.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdProductoElaborado.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                                     9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdProductoElaborado.ForeColor = System.Drawing.Color.Black;
			cmdProductoElaborado.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1193));
			cmdProductoElaborado.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdProductoElaborado.Location = new System.Drawing.Point(230, 209);
			cmdProductoElaborado.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1246);
			cmdProductoElaborado.Size = new System.Drawing.Size(238, 47);
			cmdProductoElaborado.TabIndex = 4;
			cmdProductoElaborado.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1287);
			cmdProductoElaborado.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdProductoElaborado.UseVisualStyleBackColor = false;
			//
			//cmdProductoGenerico
			//
			cmdProductoGenerico.BackColor = System.Drawing.Color.White;
			cmdProductoGenerico.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdProductoGenerico.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdProductoGenerico.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                                   9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdProductoGenerico.ForeColor = System.Drawing.Color.Black;
			cmdProductoGenerico.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1324));
			cmdProductoGenerico.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdProductoGenerico.Location = new System.Drawing.Point(230, 143);
			cmdProductoGenerico.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1375);
			cmdProductoGenerico.Size = new System.Drawing.Size(238, 47);
			cmdProductoGenerico.TabIndex = 3;
			cmdProductoGenerico.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1414);
			cmdProductoGenerico.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdProductoGenerico.UseVisualStyleBackColor = false;
			//
			//Label10
			//
			Label10.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                       24f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			Label10.ForeColor = System.Drawing.Color.Black;
			Label10.Location = new System.Drawing.Point(3, 20);
			Label10.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1449);
			Label10.Size = new System.Drawing.Size(693, 38);
			Label10.TabIndex = 1;
			Label10.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1464);
			Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//fr_SeparacionH3
			//
			fr_SeparacionH3.BackColor = System.Drawing.Color.FromArgb(54, 105, 152);
			fr_SeparacionH3.Location = new System.Drawing.Point(2, 513);
			fr_SeparacionH3.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3893);
			fr_SeparacionH3.Size = new System.Drawing.Size(306, 1);
			fr_SeparacionH3.TabIndex = 60;
			//
			//fr_SeparacionH2
			//
			fr_SeparacionH2.BackColor = System.Drawing.Color.FromArgb(54, 105, 152);
			fr_SeparacionH2.Location = new System.Drawing.Point(307, 1);
			fr_SeparacionH2.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3924);
			fr_SeparacionH2.Size = new System.Drawing.Size(711, 1);
			fr_SeparacionH2.TabIndex = 59;
			//
			//fr_SeparacionV
			//
			fr_SeparacionV.BackColor = System.Drawing.Color.FromArgb(54, 105, 152);
			fr_SeparacionV.Location = new System.Drawing.Point(307, 1);
			fr_SeparacionV.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3955);
			fr_SeparacionV.Size = new System.Drawing.Size(1, 512);
			fr_SeparacionV.TabIndex = 58;
			//
			//Panel2
			//
			Panel2.BackColor = System.Drawing.Color.FromArgb(221, 227, 238);
			Panel2.Controls.Add(Panel5);
			Panel2.Location = new System.Drawing.Point(2, 1);
			Panel2.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1081);
			Panel2.Size = new System.Drawing.Size(305, 511);
			Panel2.TabIndex = 57;
			//
			//Panel5
			//
			Panel5.Controls.Add(Label3);
			Panel5.Controls.Add(picLogo);
			Panel5.Controls.Add(Label6);
			Panel5.Controls.Add(Label5);
			Panel5.Controls.Add(lbl_Telefonos);
			Panel5.Location = new System.Drawing.Point(14, 8);
			Panel5.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2212);
			Panel5.Size = new System.Drawing.Size(276, 189);
			Panel5.TabIndex = 5;
			//
			//Label3
			//
			Label3.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                      9.75f);
			Label3.ForeColor = System.Drawing.Color.Black;
			Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			Label3.Location = new System.Drawing.Point(30, 169);
			Label3.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2004);
			Label3.Size = new System.Drawing.Size(216, 16);
			Label3.TabIndex = 8;
			Label3.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3984);
			Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//picLogo
			//
			picLogo.BackColor = System.Drawing.Color.Transparent;
			picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
			picLogo.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4015));
			picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			picLogo.Location = new System.Drawing.Point(94, 18);
			picLogo.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4042);
			picLogo.Size = new System.Drawing.Size(84, 82);
			picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			picLogo.TabIndex = 7;
			picLogo.TabStop = false;
			//
			//Label6
			//
			Label6.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                      9.75f);
			Label6.ForeColor = System.Drawing.Color.Black;
			Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			Label6.Location = new System.Drawing.Point(48, 134);
			Label6.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2412);
			Label6.Size = new System.Drawing.Size(178, 16);
			Label6.TabIndex = 6;
			Label6.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4057);
			Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//Label5
			//
			Label5.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                      9.75f);
			Label5.ForeColor = System.Drawing.Color.Black;
			Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			Label5.Location = new System.Drawing.Point(66, 152);
			Label5.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2225);
			Label5.Size = new System.Drawing.Size(138, 16);
			Label5.TabIndex = 5;
			Label5.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1866);
			Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//lbl_Telefonos
			//
			lbl_Telefonos.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                             9.75f);
			lbl_Telefonos.ForeColor = System.Drawing.Color.Black;
			lbl_Telefonos.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			lbl_Telefonos.Location = new System.Drawing.Point(30, 116);
			lbl_Telefonos.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4096);
			lbl_Telefonos.Size = new System.Drawing.Size(216, 16);
			lbl_Telefonos.TabIndex = 3;
			lbl_Telefonos.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3984);
			lbl_Telefonos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			//
			//Panel4
			//
			Panel4.Controls.Add(cmdRecargoEquiv);
			Panel4.Controls.Add(cmdAgenciaTransportes);
			Panel4.Controls.Add(cmdSubSecciones);
			Panel4.Controls.Add(cmdPaises);
			Panel4.Controls.Add(cmdZonas);
			Panel4.Controls.Add(cmdTipodeCliente);
			Panel4.Controls.Add(cmdTarifas);
			Panel4.Controls.Add(cmdCambioPrecios);
			Panel4.Controls.Add(Label2);
			Panel4.Controls.Add(cmdBancos);
			Panel4.Controls.Add(cmdFPago);
			Panel4.Controls.Add(cmdSecciones);
			Panel4.Controls.Add(cmdEmpleados);
			Panel4.Controls.Add(cmdClientes);
			Panel4.Controls.Add(cmdServicios);
			Panel4.Controls.Add(cmdProveedores);
			Panel4.Controls.Add(cmdProductos);
			Panel4.Location = new System.Drawing.Point(318, 12);
			Panel4.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1519);
			Panel4.Size = new System.Drawing.Size(699, 511);
			Panel4.TabIndex = 46;
			//
			//cmdRecargoEquiv
			//
			cmdRecargoEquiv.BackColor = System.Drawing.Color.White;
			cmdRecargoEquiv.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdRecargoEquiv.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdRecargoEquiv.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                               9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdRecargoEquiv.ForeColor = System.Drawing.Color.Black;
			cmdRecargoEquiv.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1532));
			cmdRecargoEquiv.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdRecargoEquiv.Location = new System.Drawing.Point(356, 399);
			cmdRecargoEquiv.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1575);
			cmdRecargoEquiv.Size = new System.Drawing.Size(325, 47);
			cmdRecargoEquiv.TabIndex = 66;
			cmdRecargoEquiv.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1606);
			cmdRecargoEquiv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdRecargoEquiv.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
			cmdRecargoEquiv.UseVisualStyleBackColor = false;
			//
			//cmdAgenciaTransportes
			//
			cmdAgenciaTransportes.BackColor = System.Drawing.Color.White;
			cmdAgenciaTransportes.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdAgenciaTransportes.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdAgenciaTransportes.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                                     9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdAgenciaTransportes.ForeColor = System.Drawing.Color.Black;
			cmdAgenciaTransportes.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1687));
			cmdAgenciaTransportes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdAgenciaTransportes.Location = new System.Drawing.Point(25, 399);
			cmdAgenciaTransportes.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1742);
			cmdAgenciaTransportes.Size = new System.Drawing.Size(325, 47);
			cmdAgenciaTransportes.TabIndex = 65;
			cmdAgenciaTransportes.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1785);
			cmdAgenciaTransportes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdAgenciaTransportes.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
			cmdAgenciaTransportes.UseVisualStyleBackColor = false;
			cmdAgenciaTransportes.Visible = false;
			//
			//cmdSubSecciones
			//
			cmdSubSecciones.BackColor = System.Drawing.Color.White;
			cmdSubSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdSubSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdSubSecciones.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                               9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdSubSecciones.ForeColor = System.Drawing.Color.Black;
			cmdSubSecciones.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2500));
			cmdSubSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdSubSecciones.Location = new System.Drawing.Point(356, 176);
			cmdSubSecciones.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2543);
			cmdSubSecciones.Size = new System.Drawing.Size(325, 47);
			cmdSubSecciones.TabIndex = 64;
			cmdSubSecciones.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2574);
			cmdSubSecciones.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdSubSecciones.UseVisualStyleBackColor = false;
			//
			//cmdPaises
			//
			cmdPaises.BackColor = System.Drawing.Color.White;
			cmdPaises.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdPaises.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdPaises.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                         9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdPaises.ForeColor = System.Drawing.Color.Black;
			cmdPaises.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2599));
			cmdPaises.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdPaises.Location = new System.Drawing.Point(25, 344);
			cmdPaises.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2630);
			cmdPaises.Size = new System.Drawing.Size(325, 47);
			cmdPaises.TabIndex = 63;
			cmdPaises.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2649);
			cmdPaises.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdPaises.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
			cmdPaises.UseVisualStyleBackColor = false;
			//
			//cmdZonas
			//
			cmdZonas.BackColor = System.Drawing.Color.White;
			cmdZonas.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdZonas.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdZonas.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                        9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdZonas.ForeColor = System.Drawing.Color.Black;
			cmdZonas.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2662));
			cmdZonas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdZonas.Location = new System.Drawing.Point(356, 344);
			cmdZonas.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2691);
			cmdZonas.Size = new System.Drawing.Size(325, 47);
			cmdZonas.TabIndex = 62;
			cmdZonas.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2708);
			cmdZonas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdZonas.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
			cmdZonas.UseVisualStyleBackColor = false;
			//
			//cmdTipodeCliente
			//
			cmdTipodeCliente.BackColor = System.Drawing.Color.White;
			cmdTipodeCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdTipodeCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdTipodeCliente.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                                9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdTipodeCliente.ForeColor = System.Drawing.Color.Black;
			cmdTipodeCliente.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2719));
			cmdTipodeCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdTipodeCliente.Location = new System.Drawing.Point(25, 288);
			cmdTipodeCliente.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2764);
			cmdTipodeCliente.Size = new System.Drawing.Size(325, 47);
			cmdTipodeCliente.TabIndex = 61;
			cmdTipodeCliente.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2797);
			cmdTipodeCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdTipodeCliente.UseVisualStyleBackColor = false;
			//
			//cmdTarifas
			//
			cmdTarifas.BackColor = System.Drawing.Color.White;
			cmdTarifas.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdTarifas.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdTarifas.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                          9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdTarifas.ForeColor = System.Drawing.Color.Black;
			cmdTarifas.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2895));
			cmdTarifas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdTarifas.Location = new System.Drawing.Point(25, 232);
			cmdTarifas.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2928);
			cmdTarifas.Size = new System.Drawing.Size(325, 47);
			cmdTarifas.TabIndex = 56;
			cmdTarifas.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2949);
			cmdTarifas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdTarifas.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
			cmdTarifas.UseVisualStyleBackColor = false;
			//
			//cmdCambioPrecios
			//
			cmdCambioPrecios.BackColor = System.Drawing.Color.White;
			cmdCambioPrecios.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdCambioPrecios.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdCambioPrecios.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                                9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdCambioPrecios.ForeColor = System.Drawing.Color.Black;
			cmdCambioPrecios.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2986));
			cmdCambioPrecios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdCambioPrecios.Location = new System.Drawing.Point(356, 232);
			cmdCambioPrecios.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3031);
			cmdCambioPrecios.Size = new System.Drawing.Size(325, 47);
			cmdCambioPrecios.TabIndex = 55;
			cmdCambioPrecios.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3064);
			cmdCambioPrecios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdCambioPrecios.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage;
			cmdCambioPrecios.UseVisualStyleBackColor = false;
			//
			//Label2
			//
			Label2.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                      18f, System.Drawing.FontStyle.Bold);
			Label2.ForeColor = System.Drawing.Color.WhiteSmoke;
			Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			Label2.Location = new System.Drawing.Point(48, 13);
			Label2.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1853);
			Label2.Size = new System.Drawing.Size(599, 31);
			Label2.TabIndex = 54;
			Label2.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4123);
			Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter;
			//
			//cmdBancos
			//
			cmdBancos.BackColor = System.Drawing.Color.White;
			cmdBancos.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdBancos.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdBancos.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                         9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdBancos.ForeColor = System.Drawing.Color.Black;
			cmdBancos.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2832));
			cmdBancos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdBancos.Location = new System.Drawing.Point(356, 288);
			cmdBancos.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2863);
			cmdBancos.Size = new System.Drawing.Size(325, 47);
			cmdBancos.TabIndex = 10;
			cmdBancos.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(2882);
			cmdBancos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdBancos.UseVisualStyleBackColor = false;
			//
			//cmdFPago
			//
			cmdFPago.BackColor = System.Drawing.Color.White;
			cmdFPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdFPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdFPago.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                        9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdFPago.ForeColor = System.Drawing.Color.Black;
			cmdFPago.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3125));
			cmdFPago.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdFPago.Location = new System.Drawing.Point(25, 176);
			cmdFPago.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3154);
			cmdFPago.Size = new System.Drawing.Size(325, 47);
			cmdFPago.TabIndex = 9;
			cmdFPago.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3171);
			cmdFPago.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdFPago.UseVisualStyleBackColor = false;
			//
			//cmdSecciones
			//
			cmdSecciones.BackColor = System.Drawing.Color.White;
			cmdSecciones.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdSecciones.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdSecciones.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                            9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdSecciones.ForeColor = System.Drawing.Color.Black;
			cmdSecciones.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3200));
			cmdSecciones.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdSecciones.Location = new System.Drawing.Point(356, 120);
			cmdSecciones.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3237);
			cmdSecciones.Size = new System.Drawing.Size(325, 47);
			cmdSecciones.TabIndex = 8;
			cmdSecciones.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3262);
			cmdSecciones.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdSecciones.UseVisualStyleBackColor = false;
			//
			//cmdEmpleados
			//
			cmdEmpleados.BackColor = System.Drawing.Color.White;
			cmdEmpleados.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdEmpleados.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                            9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdEmpleados.ForeColor = System.Drawing.Color.Black;
			cmdEmpleados.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3281));
			cmdEmpleados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdEmpleados.Location = new System.Drawing.Point(471, 11);
			cmdEmpleados.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3318);
			cmdEmpleados.Size = new System.Drawing.Size(325, 47);
			cmdEmpleados.TabIndex = 7;
			cmdEmpleados.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3343);
			cmdEmpleados.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdEmpleados.UseVisualStyleBackColor = false;
			cmdEmpleados.Visible = false;
			//
			//cmdClientes
			//
			cmdClientes.BackColor = System.Drawing.Color.White;
			cmdClientes.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdClientes.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdClientes.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                           9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdClientes.ForeColor = System.Drawing.Color.Black;
			cmdClientes.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3362));
			cmdClientes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdClientes.Location = new System.Drawing.Point(356, 64);
			cmdClientes.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3397);
			cmdClientes.Size = new System.Drawing.Size(325, 47);
			cmdClientes.TabIndex = 6;
			cmdClientes.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3420);
			cmdClientes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdClientes.UseVisualStyleBackColor = false;
			//
			//cmdServicios
			//
			cmdServicios.BackColor = System.Drawing.Color.White;
			cmdServicios.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdServicios.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                            9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdServicios.ForeColor = System.Drawing.Color.Black;
			cmdServicios.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3437));
			cmdServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdServicios.Location = new System.Drawing.Point(25, 120);
			cmdServicios.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3474);
			cmdServicios.Size = new System.Drawing.Size(325, 47);
			cmdServicios.TabIndex = 4;
			cmdServicios.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3499);
			cmdServicios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdServicios.UseVisualStyleBackColor = false;
			//
			//cmdProveedores
			//
			cmdProveedores.BackColor = System.Drawing.Color.White;
			cmdProveedores.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdProveedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdProveedores.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                              9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdProveedores.ForeColor = System.Drawing.Color.Black;
			cmdProveedores.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3518));
			cmdProveedores.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdProveedores.Location = new System.Drawing.Point(66, 9);
			cmdProveedores.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3559);
			cmdProveedores.Size = new System.Drawing.Size(325, 47);
			cmdProveedores.TabIndex = 3;
			cmdProveedores.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3588);
			cmdProveedores.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdProveedores.UseVisualStyleBackColor = false;
			cmdProveedores.Visible = false;
			//
			//cmdProductos
			//
			cmdProductos.BackColor = System.Drawing.Color.White;
			cmdProductos.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			cmdProductos.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			cmdProductos.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                            9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			cmdProductos.ForeColor = System.Drawing.Color.Black;
			cmdProductos.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3611));
			cmdProductos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			cmdProductos.Location = new System.Drawing.Point(25, 64);
			cmdProductos.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3648);
			cmdProductos.Size = new System.Drawing.Size(325, 47);
			cmdProductos.TabIndex = 2;
			cmdProductos.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(3673);
			cmdProductos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			cmdProductos.UseVisualStyleBackColor = false;
			//
			//Button15
			//
			Button15.BackColor = System.Drawing.Color.White;
			Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver;
			Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			Button15.Font = new System.Drawing.Font(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1053),
			                                        9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			Button15.ForeColor = System.Drawing.Color.Black;
			Button15.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1094));
			Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			Button15.Location = new System.Drawing.Point(326, 525);
			Button15.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1123);
			Button15.Size = new System.Drawing.Size(685, 65);
			Button15.TabIndex = 43;
			Button15.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1140);
			Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			Button15.UseVisualStyleBackColor = false;
			//
			//Bandera
			//
			Bandera.Image = (System.Drawing.Image)resources.GetObject(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(1026));
			Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			Bandera.Location = new System.Drawing.Point(989, 3);
			Bandera.Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(989);
			Bandera.Size = new System.Drawing.Size(25, 22);
			Bandera.TabIndex = 30;
			Bandera.TabStop = false;
			//
			//frmPrincipalTalmeLin
			//
			AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
			AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			ClientSize = new System.Drawing.Size(1016, 702);
			Controls.Add(Panel1);
			Name = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(4238);
			StartPosition = System.Windows.Forms.FormStartPosition.Manual;
			Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(785);
			Panel1.ResumeLayout(false);
			Panel1.PerformLayout();
			Panel3.ResumeLayout(false);
			frTipoProducto.ResumeLayout(false);
			Panel2.ResumeLayout(false);
			Panel5.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)picLogo).EndInit();
			Panel4.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)Bandera).EndInit();
			ResumeLayout(false);
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Label1")]
		private System.Windows.Forms.Label _Label1;

		internal virtual System.Windows.Forms.Label Label1
		{
			get { return _Label1; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.Windows.Forms.PaintEventHandler handler = Label1_Paint;
				if (_Label1 != null)
				{
					_Label1.Paint -= handler;
				}

				_Label1 = value;
				if (_Label1 != null)
				{
					_Label1.Paint += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Panel1")]
		private System.Windows.Forms.Panel _Panel1;

		internal virtual System.Windows.Forms.Panel Panel1
		{
			get { return _Panel1; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Panel1 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Panel3")]
		private System.Windows.Forms.Panel _Panel3;

		internal virtual System.Windows.Forms.Panel Panel3
		{
			get { return _Panel3; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Panel3 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("frTipoProducto")]
		private System.Windows.Forms.Panel _frTipoProducto;

		internal virtual System.Windows.Forms.Panel frTipoProducto
		{
			get { return _frTipoProducto; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _frTipoProducto = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdProductoElaborado")]
		private System.Windows.Forms.Button _cmdProductoElaborado;

		internal virtual System.Windows.Forms.Button cmdProductoElaborado
		{
			get { return _cmdProductoElaborado; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdProductoElaborado_Click;
				if (_cmdProductoElaborado != null)
				{
					_cmdProductoElaborado.Click -= handler;
				}

				_cmdProductoElaborado = value;
				if (_cmdProductoElaborado != null)
				{
					_cmdProductoElaborado.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdProductoGenerico")]
		private System.Windows.Forms.Button _cmdProductoGenerico;

		internal virtual System.Windows.Forms.Button cmdProductoGenerico
		{
			get { return _cmdProductoGenerico; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdProductoGenerico_Click;
				if (_cmdProductoGenerico != null)
				{
					_cmdProductoGenerico.Click -= handler;
				}

				_cmdProductoGenerico = value;
				if (_cmdProductoGenerico != null)
				{
					_cmdProductoGenerico.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Label10")]
		private System.Windows.Forms.Label _Label10;

		internal virtual System.Windows.Forms.Label Label10
		{
			get { return _Label10; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label10 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("fr_SeparacionH3")]
		private System.Windows.Forms.Panel _fr_SeparacionH3;

		internal virtual System.Windows.Forms.Panel fr_SeparacionH3
		{
			get { return _fr_SeparacionH3; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _fr_SeparacionH3 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("fr_SeparacionH2")]
		private System.Windows.Forms.Panel _fr_SeparacionH2;

		internal virtual System.Windows.Forms.Panel fr_SeparacionH2
		{
			get { return _fr_SeparacionH2; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _fr_SeparacionH2 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("fr_SeparacionV")]
		private System.Windows.Forms.Panel _fr_SeparacionV;

		internal virtual System.Windows.Forms.Panel fr_SeparacionV
		{
			get { return _fr_SeparacionV; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _fr_SeparacionV = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Panel2")]
		private System.Windows.Forms.Panel _Panel2;

		internal virtual System.Windows.Forms.Panel Panel2
		{
			get { return _Panel2; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Panel2 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Panel5")]
		private System.Windows.Forms.Panel _Panel5;

		internal virtual System.Windows.Forms.Panel Panel5
		{
			get { return _Panel5; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Panel5 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Label3")]
		private System.Windows.Forms.Label _Label3;

		internal virtual System.Windows.Forms.Label Label3
		{
			get { return _Label3; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label3 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("picLogo")]
		private System.Windows.Forms.PictureBox _picLogo;

		internal virtual System.Windows.Forms.PictureBox picLogo
		{
			get { return _picLogo; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _picLogo = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Label6")]
		private System.Windows.Forms.Label _Label6;

		internal virtual System.Windows.Forms.Label Label6
		{
			get { return _Label6; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label6 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Label5")]
		private System.Windows.Forms.Label _Label5;

		internal virtual System.Windows.Forms.Label Label5
		{
			get { return _Label5; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label5 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("lbl_Telefonos")]
		private System.Windows.Forms.Label _lbl_Telefonos;

		internal virtual System.Windows.Forms.Label lbl_Telefonos
		{
			get { return _lbl_Telefonos; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _lbl_Telefonos = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Panel4")]
		private System.Windows.Forms.Panel _Panel4;

		internal virtual System.Windows.Forms.Panel Panel4
		{
			get { return _Panel4; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Panel4 = value; }
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdRecargoEquiv")]
		private System.Windows.Forms.Button _cmdRecargoEquiv;

		internal virtual System.Windows.Forms.Button cmdRecargoEquiv
		{
			get { return _cmdRecargoEquiv; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdRecargoEquiv_Click;
				if (_cmdRecargoEquiv != null)
				{
					_cmdRecargoEquiv.Click -= handler;
				}

				_cmdRecargoEquiv = value;
				if (_cmdRecargoEquiv != null)
				{
					_cmdRecargoEquiv.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdAgenciaTransportes")]
		private System.Windows.Forms.Button _cmdAgenciaTransportes;

		internal virtual System.Windows.Forms.Button cmdAgenciaTransportes
		{
			get { return _cmdAgenciaTransportes; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdAgenciaTransportes_Click;
				if (_cmdAgenciaTransportes != null)
				{
					_cmdAgenciaTransportes.Click -= handler;
				}

				_cmdAgenciaTransportes = value;
				if (_cmdAgenciaTransportes != null)
				{
					_cmdAgenciaTransportes.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdSubSecciones")]
		private System.Windows.Forms.Button _cmdSubSecciones;

		internal virtual System.Windows.Forms.Button cmdSubSecciones
		{
			get { return _cmdSubSecciones; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdSubSecciones_Click;
				if (_cmdSubSecciones != null)
				{
					_cmdSubSecciones.Click -= handler;
				}

				_cmdSubSecciones = value;
				if (_cmdSubSecciones != null)
				{
					_cmdSubSecciones.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdPaises")]
		private System.Windows.Forms.Button _cmdPaises;

		internal virtual System.Windows.Forms.Button cmdPaises
		{
			get { return _cmdPaises; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdPaises_Click;
				if (_cmdPaises != null)
				{
					_cmdPaises.Click -= handler;
				}

				_cmdPaises = value;
				if (_cmdPaises != null)
				{
					_cmdPaises.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdZonas")]
		private System.Windows.Forms.Button _cmdZonas;

		internal virtual System.Windows.Forms.Button cmdZonas
		{
			get { return _cmdZonas; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdZonas_Click;
				if (_cmdZonas != null)
				{
					_cmdZonas.Click -= handler;
				}

				_cmdZonas = value;
				if (_cmdZonas != null)
				{
					_cmdZonas.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdTipodeCliente")]
		private System.Windows.Forms.Button _cmdTipodeCliente;

		internal virtual System.Windows.Forms.Button cmdTipodeCliente
		{
			get { return _cmdTipodeCliente; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdTipodeCliente_Click;
				if (_cmdTipodeCliente != null)
				{
					_cmdTipodeCliente.Click -= handler;
				}

				_cmdTipodeCliente = value;
				if (_cmdTipodeCliente != null)
				{
					_cmdTipodeCliente.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdTarifas")]
		private System.Windows.Forms.Button _cmdTarifas;

		internal virtual System.Windows.Forms.Button cmdTarifas
		{
			get { return _cmdTarifas; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdTarifas_Click;
				if (_cmdTarifas != null)
				{
					_cmdTarifas.Click -= handler;
				}

				_cmdTarifas = value;
				if (_cmdTarifas != null)
				{
					_cmdTarifas.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdCambioPrecios")]
		private System.Windows.Forms.Button _cmdCambioPrecios;

		internal virtual System.Windows.Forms.Button cmdCambioPrecios
		{
			get { return _cmdCambioPrecios; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdCambioPrecios_Click;
				if (_cmdCambioPrecios != null)
				{
					_cmdCambioPrecios.Click -= handler;
				}

				_cmdCambioPrecios = value;
				if (_cmdCambioPrecios != null)
				{
					_cmdCambioPrecios.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Label2")]
		private System.Windows.Forms.Label _Label2;

		internal virtual System.Windows.Forms.Label Label2
		{
			get { return _Label2; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.Windows.Forms.PaintEventHandler handler = Label2_Paint;
				if (_Label2 != null)
				{
					_Label2.Paint -= handler;
				}

				_Label2 = value;
				if (_Label2 != null)
				{
					_Label2.Paint += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdBancos")]
		private System.Windows.Forms.Button _cmdBancos;

		internal virtual System.Windows.Forms.Button cmdBancos
		{
			get { return _cmdBancos; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdBancos_Click;
				if (_cmdBancos != null)
				{
					_cmdBancos.Click -= handler;
				}

				_cmdBancos = value;
				if (_cmdBancos != null)
				{
					_cmdBancos.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdFPago")]
		private System.Windows.Forms.Button _cmdFPago;

		internal virtual System.Windows.Forms.Button cmdFPago
		{
			get { return _cmdFPago; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdFPago_Click;
				if (_cmdFPago != null)
				{
					_cmdFPago.Click -= handler;
				}

				_cmdFPago = value;
				if (_cmdFPago != null)
				{
					_cmdFPago.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdSecciones")]
		private System.Windows.Forms.Button _cmdSecciones;

		internal virtual System.Windows.Forms.Button cmdSecciones
		{
			get { return _cmdSecciones; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdSecciones_Click;
				if (_cmdSecciones != null)
				{
					_cmdSecciones.Click -= handler;
				}

				_cmdSecciones = value;
				if (_cmdSecciones != null)
				{
					_cmdSecciones.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdEmpleados")]
		private System.Windows.Forms.Button _cmdEmpleados;

		internal virtual System.Windows.Forms.Button cmdEmpleados
		{
			get { return _cmdEmpleados; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdEmpleados_Click;
				if (_cmdEmpleados != null)
				{
					_cmdEmpleados.Click -= handler;
				}

				_cmdEmpleados = value;
				if (_cmdEmpleados != null)
				{
					_cmdEmpleados.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdClientes")]
		private System.Windows.Forms.Button _cmdClientes;

		internal virtual System.Windows.Forms.Button cmdClientes
		{
			get { return _cmdClientes; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdClientes_Click;
				if (_cmdClientes != null)
				{
					_cmdClientes.Click -= handler;
				}

				_cmdClientes = value;
				if (_cmdClientes != null)
				{
					_cmdClientes.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdServicios")]
		private System.Windows.Forms.Button _cmdServicios;

		internal virtual System.Windows.Forms.Button cmdServicios
		{
			get { return _cmdServicios; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdServicios_Click;
				if (_cmdServicios != null)
				{
					_cmdServicios.Click -= handler;
				}

				_cmdServicios = value;
				if (_cmdServicios != null)
				{
					_cmdServicios.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdProveedores")]
		private System.Windows.Forms.Button _cmdProveedores;

		internal virtual System.Windows.Forms.Button cmdProveedores
		{
			get { return _cmdProveedores; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdProveedores_Click;
				if (_cmdProveedores != null)
				{
					_cmdProveedores.Click -= handler;
				}

				_cmdProveedores = value;
				if (_cmdProveedores != null)
				{
					_cmdProveedores.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("cmdProductos")]
		private System.Windows.Forms.Button _cmdProductos;

		internal virtual System.Windows.Forms.Button cmdProductos
		{
			get { return _cmdProductos; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = cmdProductos_Click;
				if (_cmdProductos != null)
				{
					_cmdProductos.Click -= handler;
				}

				_cmdProductos = value;
				if (_cmdProductos != null)
				{
					_cmdProductos.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Button15")]
		private System.Windows.Forms.Button _Button15;

		internal virtual System.Windows.Forms.Button Button15
		{
			get { return _Button15; }

			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				System.EventHandler handler = Button15_Click;
				if (_Button15 != null)
				{
					_Button15.Click -= handler;
				}

				_Button15 = value;
				if (_Button15 != null)
				{
					_Button15.Click += handler;
				}
			}
		}

		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Bandera")]
		private System.Windows.Forms.PictureBox _Bandera;

		internal virtual System.Windows.Forms.PictureBox Bandera
		{
			get { return _Bandera; }
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Bandera = value; }
		}
	}
}
