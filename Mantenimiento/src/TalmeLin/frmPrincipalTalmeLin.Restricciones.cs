// The member the C# edition of the maintenance menu calls after building its controls and holds
// nowhere.
namespace Mantenimiento
{
    public partial class frmPrincipalTalmeLin
    {
        /// <summary>Reads the employee's restrictions, which the buttons check before opening a screen.</summary>
        private void CargarRestricciones()
        {
            if (empAcceso != null) empAcceso.ObtenerListaRestricciones(bd);
        }
    }
}
