// Stand-in for the getter of the texts the C# edition of the maintenance menu hides (class A, not in
// the repository): it decodes nothing and returns empty strings.
namespace Mantenimiento
{
    internal static class A
    {
        internal static class c8bc10cb5d25b7161c1a6f181b2f5607a
        {
            internal static string c2116125bdef47f9f4bdc5304693b00c1(int indice)
            {
                return "";
            }
        }
    }
}
