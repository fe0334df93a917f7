// Stand-in for the Prosegur cash-machine library: a device that can't be had here. Sales are not
// sent anywhere, no test server is seen, and no licence is found (the licence values stay empty
// and the check answers false).
namespace ComunicacionProsegur
{
    public class EnviarProsegur
    {
        public EnviarProsegur(string appName, int appListenPort, string middlewareIp, int middlewareListenPort, double amount) { }
        public bool EnviarVenta() { return false; }
    }

    public static class FuncionesComunes
    {
        public static bool ServidorPruebas(object bd) { return false; }

        public static void ObtenerLicenciaPrograma(string tipoPrograma, ref string licencia, ref string tienda, ref string numTpv,
                                                   bool servidorPruebas, ref string comprobacion)
        {
            licencia = ""; tienda = ""; numTpv = ""; comprobacion = "";
        }

        public static string ObtenerVersion(object bd, string version) { return ""; }
    }
}
