using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Data.OleDb;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace BaseRestaurarCopiaSeguridad
{
    [DesignerGenerated()]
    public class frm_Principal : Form
    {
        // Declaración del OleDbConnection para la base de datos embebida
        private OleDbConnection con = new OleDbConnection(
    $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={System.Windows.Forms.Application.StartupPath}{"\\"}{System.Windows.Forms.Application.ProductName}.accdb;Jet OLEDB:Database Password=<database-password>;Persist Security Info=False;");

        private IContainer components;

        internal Panel frHijo;
        internal Label lblTitulo;
        internal Panel fr_botones;
        internal Button cmdCancelar;
        internal Button cmdAceptar;
        internal Panel fr_cabecera;
        internal Panel frInfo;
        internal Label lblInfo;
        internal Label lblInfoTit;

        private string pathConexionBD;
        private string accion;

        // Constructor
        public frm_Principal()
        {
            Load += frm_Principal_Load;
            accion = "";
            // Asegurarse de conectar a la base de datos al inicio
            ConnectDatabase();
            InitializeComponent();
        }

        [STAThread]
        public static void Main()
        {
            Application.Run(new frm_Principal());
        }

        // Método para conectar a la base de datos
        private void ConnectDatabase()
        {
            try
            {
                con.Open();
            }
            catch (Exception)
            {
            }
        }

        [DebuggerNonUserCode]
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

        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(frm_Principal));
            frHijo = new Panel();
            frInfo = new Panel();
            lblInfo = new Label();
            lblInfoTit = new Label();
            lblTitulo = new Label();
            fr_botones = new Panel();
            cmdCancelar = new Button();
            cmdAceptar = new Button();
            fr_cabecera = new Panel();
            frHijo.SuspendLayout();
            frInfo.SuspendLayout();
            fr_botones.SuspendLayout();
            fr_cabecera.SuspendLayout();
            SuspendLayout();
            // 
            // frHijo
            // 
            frHijo.BackColor = Color.FromArgb(205, 211, 214);
            frHijo.Controls.Add(frInfo);
            resources.ApplyResources(frHijo, "frHijo");
            frHijo.Name = "frHijo";
            // 
            // frInfo
            // 
            frInfo.BackColor = Color.FromArgb(224, 224, 224);
            frInfo.Controls.Add(lblInfo);
            frInfo.Controls.Add(lblInfoTit);
            resources.ApplyResources(frInfo, "frInfo");
            frInfo.Name = "frInfo";
            // 
            // lblInfo
            // 
            resources.ApplyResources(lblInfo, "lblInfo");
            lblInfo.Name = "lblInfo";
            // 
            // lblInfoTit
            // 
            resources.ApplyResources(lblInfoTit, "lblInfoTit");
            lblInfoTit.ForeColor = Color.Black;
            lblInfoTit.Name = "lblInfoTit";
            // 
            // lblTitulo
            // 
            resources.ApplyResources(lblTitulo, "lblTitulo");
            lblTitulo.ForeColor = Color.WhiteSmoke;
            lblTitulo.Name = "lblTitulo";
            // 
            // fr_botones
            // 
            fr_botones.BackColor = Color.FromArgb(103, 115, 118);
            fr_botones.Controls.Add(cmdCancelar);
            fr_botones.Controls.Add(cmdAceptar);
            resources.ApplyResources(fr_botones, "fr_botones");
            fr_botones.Name = "fr_botones";
            // 
            // cmdCancelar
            // 
            cmdCancelar.BackColor = Color.White;
            cmdCancelar.FlatAppearance.BorderColor = Color.Silver;
            resources.ApplyResources(cmdCancelar, "cmdCancelar");
            cmdCancelar.Name = "cmdCancelar";
            cmdCancelar.UseVisualStyleBackColor = false;
            cmdCancelar.Click += cmdCancelar_Click;
            // 
            // cmdAceptar
            // 
            cmdAceptar.BackColor = Color.White;
            cmdAceptar.FlatAppearance.BorderColor = Color.Silver;
            resources.ApplyResources(cmdAceptar, "cmdAceptar");
            cmdAceptar.Name = "cmdAceptar";
            cmdAceptar.UseVisualStyleBackColor = false;
            cmdAceptar.Click += cmdAceptar_Click;
            // 
            // fr_cabecera
            // 
            fr_cabecera.BackColor = Color.FromArgb(103, 115, 118);
            fr_cabecera.Controls.Add(lblTitulo);
            resources.ApplyResources(fr_cabecera, "fr_cabecera");
            fr_cabecera.Name = "fr_cabecera";
            // 
            // frm_Principal
            // 
            resources.ApplyResources(this, "$this");
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = Color.White;
            Controls.Add(fr_cabecera);
            Controls.Add(fr_botones);
            Controls.Add(frHijo);
            Name = "frm_Principal";
            frHijo.ResumeLayout(false);
            frInfo.ResumeLayout(false);
            fr_botones.ResumeLayout(false);
            fr_cabecera.ResumeLayout(false);
            ResumeLayout(false);
        }

        // Método para cerrar la aplicación
        private void cmd_Salir_Click(object sender, EventArgs e)
        {
            Close();
        }

        // Carga del formulario
        private void frm_Principal_Load(object sender, EventArgs e)
        {
            pathConexionBD = con.DataSource;
        }

        // Evento al hacer clic en el botón Aceptar
        private void cmdAceptar_Click(object sender, EventArgs e)
        {

                con.Close();
                con.Dispose();
           
            // Lógica para restaurar la copia de seguridad
            if (RestaurarCopiaSeguridad())
            {
                Interaction.MsgBox("La copia de seguridad ha sido restaurada con éxito. Necesita reiniciar el programa.", MsgBoxStyle.Information, "Restaurar copia de seguridad");
                Close(); // Cierra el formulario principal
            }
            else
            {
                Interaction.MsgBox("La copia de seguridad no ha podido ser restaurada compruebe que el archivo seleccionado es correcto.", MsgBoxStyle.Information, "Restaurar Copia de Seguridad");
            }
        }

        // Lógica para restaurar la copia de seguridad
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private bool RestaurarCopiaSeguridad()
        {
            string fichero2descomprimir = obtenerZip();
            string pathOriginal = default;
            string pathDestino = default;

            pathOriginal = pathConexionBD;

            pathDestino = Application.StartupPath;

            if (fichero2descomprimir.Length > 0 && File.Exists(fichero2descomprimir))
            {
                try
                {
                    if (File.Exists(pathDestino + "\\" + Application.ProductName + "_anterior.accdb"))
                    {
                        FileSystem.Kill(pathDestino + "\\" + Application.ProductName + "_anterior.accdb");
                    }
                }
                catch (Exception ex)
                {
                    Interaction.MsgBox("Error al eliminar el archivo anterior: " + ex.ToString());

                }


                try
                {
                    File.Copy(pathConexionBD, pathDestino + "\\" + Application.ProductName + "_anterior.accdb");
                }
                catch (Exception ex)
                {
                    Interaction.MsgBox("Error al crear el archivo anterior: " + ex.ToString());
                    return false;
                }
                
                con.Close();
                con.Dispose();


                try
                {
                    File.Delete(pathOriginal);
                }
                catch (Exception ex)
                {
                    Interaction.MsgBox("Error al eliminar la base de datos anterior: " + ex.ToString());
                }


                var zip = Ionic.Zip.ZipFile.Read(fichero2descomprimir);
                foreach (var entry in zip)
                {
                    try
                    {
                        if (!EntradaDentroDeCarpeta(pathDestino, entry.FileName))
                        {
                            throw new IOException("La entrada " + entry.FileName + " queda fuera de la carpeta de destino.");
                        }
                        entry.Extract(pathDestino, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently);
                    }
                    catch (Exception ex)
                    {
                        Interaction.MsgBox("Error al restaurar copia: " + ex.ToString());
                        return false;
                    }

                }
                return true;

            }
            else
            {
                return false;
            }
        }

        // Comprueba que la ruta de una entrada del zip queda dentro de la carpeta de destino
        private static bool EntradaDentroDeCarpeta(string carpeta, string nombreEntrada)
        {
            string baseCompleta = Path.GetFullPath(carpeta);
            if (!baseCompleta.EndsWith(Path.DirectorySeparatorChar.ToString()))
            {
                baseCompleta += Path.DirectorySeparatorChar;
            }
            string rutaCompleta = Path.GetFullPath(Path.Combine(baseCompleta, nombreEntrada));
            return rutaCompleta.StartsWith(baseCompleta, StringComparison.OrdinalIgnoreCase);
        }

        // Método para obtener el archivo zip de copia de seguridad
        public string obtenerZip()
        {
            OpenFileDialog openFileDialog1 = new OpenFileDialog();
            {
                openFileDialog1.Title = "Selecciona el archivo de restauracion";
                openFileDialog1.InitialDirectory = Application.StartupPath;
                openFileDialog1.Filter = "Zip file (*.zip)|*.zip";
                openFileDialog1.FilterIndex = 2;
                openFileDialog1.RestoreDirectory = true;
            }

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                try
                {
                    string fichero = openFileDialog1.FileName;
                    {
                        if (fichero.Length > 0)
                        {
                            return fichero;
                        }

                    }
                }
                catch (Exception ex)
                {
                    MessageBox.Show("No se ha podido establecer conexion. Original error: " + ex.Message);

                }


            }
            else
            {
                return "";
            }

            return "";
        }

        // Evento al hacer clic en el botón Cancelar
        private void cmdCancelar_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
