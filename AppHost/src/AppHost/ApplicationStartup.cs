using Microsoft.VisualBasic.ApplicationServices;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Security.Permissions;
namespace AppHost
{
    [EditorBrowsable(EditorBrowsableState.Never)]
    [GeneratedCode("MyTemplate", "11.0.0.0")]
    internal class ApplicationStartup : ApplicationBase
    {
        public ApplicationStartup()
        {
        }
    }
}
