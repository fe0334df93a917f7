using System.Configuration;

namespace ChatAsistente.My
{
    /// <summary>
    /// The addresses of the question service and the chat service. They point at this machine, where the
    /// stand-ins of stubs/ServicioPreguntas and stubs/ServicioChat answer; the program's .config can point
    /// them elsewhere (applicationSettings, section ChatAsistente.My.MySettings).
    /// </summary>
    internal sealed class MySettings : ApplicationSettingsBase
    {
        private static readonly MySettings defaultInstance = (MySettings)Synchronized(new MySettings());

        public static MySettings Default
        {
            get { return defaultInstance; }
        }

        [ApplicationScopedSetting, DefaultSettingValue("http://localhost:8741/Service1.svc")]
        public string UrlServicioPreguntas
        {
            get { return (string)this["UrlServicioPreguntas"]; }
        }

        [ApplicationScopedSetting, DefaultSettingValue("http://localhost:8742/v1/chat/completions")]
        public string UrlServicioChat
        {
            get { return (string)this["UrlServicioChat"]; }
        }
    }
}
