// The member the C# edition of the maintenance menu calls after building its controls and holds
// nowhere (its name is the one the file gives it).
namespace Mantenimiento
{
    public partial class frmPrincipalTalmeLin
    {
        /// <summary>Reads the employee's restrictions, which the buttons check before opening a screen.</summary>
        private void cb959dd6bd0e67fa56f82bdbfc820339b()
        {
            if (empAcceso != null) empAcceso.ObtenerListaRestricciones(bd);
        }
    }
}
