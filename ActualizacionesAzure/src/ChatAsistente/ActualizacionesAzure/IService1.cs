namespace ChatAsistente.ActualizacionesAzure {
    using System;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="ActualizacionesAzure.IService1")]
    public interface IService1 {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GuardarPreguntas", ReplyAction="http://tempuri.org/IService1/GuardarPreguntasResponse")]
        bool GuardarPreguntas(string serie, string pregunta, string programa, string email, string nombre);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GuardarPreguntas", ReplyAction="http://tempuri.org/IService1/GuardarPreguntasResponse")]
        System.Threading.Tasks.Task<bool> GuardarPreguntasAsync(string serie, string pregunta, string programa, string email, string nombre);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerPrecioBasico", ReplyAction="http://tempuri.org/IService1/ObtenerPrecioBasicoResponse")]
        double ObtenerPrecioBasico(int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerPrecioBasico", ReplyAction="http://tempuri.org/IService1/ObtenerPrecioBasicoResponse")]
        System.Threading.Tasks.Task<double> ObtenerPrecioBasicoAsync(int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerPrecioCompleto", ReplyAction="http://tempuri.org/IService1/ObtenerPrecioCompletoResponse")]
        double ObtenerPrecioCompleto(int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerPrecioCompleto", ReplyAction="http://tempuri.org/IService1/ObtenerPrecioCompletoResponse")]
        System.Threading.Tasks.Task<double> ObtenerPrecioCompletoAsync(int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarDemoTB", ReplyAction="http://tempuri.org/IService1/ActualizarDemoTBResponse")]
        string ActualizarDemoTB(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarDemoTB", ReplyAction="http://tempuri.org/IService1/ActualizarDemoTBResponse")]
        System.Threading.Tasks.Task<string> ActualizarDemoTBAsync(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarLicenciaTB", ReplyAction="http://tempuri.org/IService1/ActualizarLicenciaTBResponse")]
        string ActualizarLicenciaTB(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarLicenciaTB", ReplyAction="http://tempuri.org/IService1/ActualizarLicenciaTBResponse")]
        System.Threading.Tasks.Task<string> ActualizarLicenciaTBAsync(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarDemoVisor", ReplyAction="http://tempuri.org/IService1/ActualizarDemoVisorResponse")]
        string ActualizarDemoVisor(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarDemoVisor", ReplyAction="http://tempuri.org/IService1/ActualizarDemoVisorResponse")]
        System.Threading.Tasks.Task<string> ActualizarDemoVisorAsync(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarLicenciaVisor", ReplyAction="http://tempuri.org/IService1/ActualizarLicenciaVisorResponse")]
        string ActualizarLicenciaVisor(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarLicenciaVisor", ReplyAction="http://tempuri.org/IService1/ActualizarLicenciaVisorResponse")]
        System.Threading.Tasks.Task<string> ActualizarLicenciaVisorAsync(string Licencia, string disco, string procesador, int programa, string DatoTPV, long id, int codMensaje, System.DateTime fechaCaducidad);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarDemo", ReplyAction="http://tempuri.org/IService1/ActualizarDemoResponse")]
        ChatAsistente.ActualizacionesAzure.ActualizarDemoResponse ActualizarDemo(ChatAsistente.ActualizacionesAzure.ActualizarDemoRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarDemo", ReplyAction="http://tempuri.org/IService1/ActualizarDemoResponse")]
        System.Threading.Tasks.Task<ChatAsistente.ActualizacionesAzure.ActualizarDemoResponse> ActualizarDemoAsync(ChatAsistente.ActualizacionesAzure.ActualizarDemoRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/EstaActivo", ReplyAction="http://tempuri.org/IService1/EstaActivoResponse")]
        bool EstaActivo();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/EstaActivo", ReplyAction="http://tempuri.org/IService1/EstaActivoResponse")]
        System.Threading.Tasks.Task<bool> EstaActivoAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GenerarLicencia", ReplyAction="http://tempuri.org/IService1/GenerarLicenciaResponse")]
        string GenerarLicencia(int nroDias, System.DateTime fechaCaducidad, int programa, int Tipolicencia);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GenerarLicencia", ReplyAction="http://tempuri.org/IService1/GenerarLicenciaResponse")]
        System.Threading.Tasks.Task<string> GenerarLicenciaAsync(int nroDias, System.DateTime fechaCaducidad, int programa, int Tipolicencia);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GenerarLicencia_SoloNumeros", ReplyAction="http://tempuri.org/IService1/GenerarLicencia_SoloNumerosResponse")]
        string GenerarLicencia_SoloNumeros(int nroDias, System.DateTime fechaCaducidad, int programa, int Tipolicencia);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GenerarLicencia_SoloNumeros", ReplyAction="http://tempuri.org/IService1/GenerarLicencia_SoloNumerosResponse")]
        System.Threading.Tasks.Task<string> GenerarLicencia_SoloNumerosAsync(int nroDias, System.DateTime fechaCaducidad, int programa, int Tipolicencia);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/RegistrarLicencia", ReplyAction="http://tempuri.org/IService1/RegistrarLicenciaResponse")]
        ChatAsistente.ActualizacionesAzure.RegistrarLicenciaResponse RegistrarLicencia(ChatAsistente.ActualizacionesAzure.RegistrarLicenciaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/RegistrarLicencia", ReplyAction="http://tempuri.org/IService1/RegistrarLicenciaResponse")]
        System.Threading.Tasks.Task<ChatAsistente.ActualizacionesAzure.RegistrarLicenciaResponse> RegistrarLicenciaAsync(ChatAsistente.ActualizacionesAzure.RegistrarLicenciaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ComprobarLicencia", ReplyAction="http://tempuri.org/IService1/ComprobarLicenciaResponse")]
        ChatAsistente.ActualizacionesAzure.ComprobarLicenciaResponse ComprobarLicencia(ChatAsistente.ActualizacionesAzure.ComprobarLicenciaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ComprobarLicencia", ReplyAction="http://tempuri.org/IService1/ComprobarLicenciaResponse")]
        System.Threading.Tasks.Task<ChatAsistente.ActualizacionesAzure.ComprobarLicenciaResponse> ComprobarLicenciaAsync(ChatAsistente.ActualizacionesAzure.ComprobarLicenciaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GrabarLicencia", ReplyAction="http://tempuri.org/IService1/GrabarLicenciaResponse")]
        ChatAsistente.ActualizacionesAzure.GrabarLicenciaResponse GrabarLicencia(ChatAsistente.ActualizacionesAzure.GrabarLicenciaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GrabarLicencia", ReplyAction="http://tempuri.org/IService1/GrabarLicenciaResponse")]
        System.Threading.Tasks.Task<ChatAsistente.ActualizacionesAzure.GrabarLicenciaResponse> GrabarLicenciaAsync(ChatAsistente.ActualizacionesAzure.GrabarLicenciaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/LicenciaActiva", ReplyAction="http://tempuri.org/IService1/LicenciaActivaResponse")]
        bool LicenciaActiva(string Licencia, string disco, string procesador, long nroAccesos, string ciudad, string pais, int programa, string email, System.DateTime fechaCaducidad, int tipoLicencia, string version, long nroFacturas, string Nombre, string telefono, string mensaje);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/LicenciaActiva", ReplyAction="http://tempuri.org/IService1/LicenciaActivaResponse")]
        System.Threading.Tasks.Task<bool> LicenciaActivaAsync(string Licencia, string disco, string procesador, long nroAccesos, string ciudad, string pais, int programa, string email, System.DateTime fechaCaducidad, int tipoLicencia, string version, long nroFacturas, string Nombre, string telefono, string mensaje);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarInfoFacebook", ReplyAction="http://tempuri.org/IService1/ActualizarInfoFacebookResponse")]
        bool ActualizarInfoFacebook(string registro, int programa, string tabla, string nick, double descuento, System.DateTime fechaAltaFacebook, string email, string nomPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ActualizarInfoFacebook", ReplyAction="http://tempuri.org/IService1/ActualizarInfoFacebookResponse")]
        System.Threading.Tasks.Task<bool> ActualizarInfoFacebookAsync(string registro, int programa, string tabla, string nick, double descuento, System.DateTime fechaAltaFacebook, string email, string nomPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/EliminarLicencia", ReplyAction="http://tempuri.org/IService1/EliminarLicenciaResponse")]
        bool EliminarLicencia(string licencia, int programa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/EliminarLicencia", ReplyAction="http://tempuri.org/IService1/EliminarLicenciaResponse")]
        System.Threading.Tasks.Task<bool> EliminarLicenciaAsync(string licencia, int programa);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadas", ReplyAction="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadasResponse")]
        int CambiarEstadoLicenciasCaducadas();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadas", ReplyAction="http://tempuri.org/IService1/CambiarEstadoLicenciasCaducadasResponse")]
        System.Threading.Tasks.Task<int> CambiarEstadoLicenciasCaducadasAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/MostrarLicencias_Amarillo", ReplyAction="http://tempuri.org/IService1/MostrarLicencias_AmarilloResponse")]
        System.Data.DataTable MostrarLicencias_Amarillo();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/MostrarLicencias_Amarillo", ReplyAction="http://tempuri.org/IService1/MostrarLicencias_AmarilloResponse")]
        System.Threading.Tasks.Task<System.Data.DataTable> MostrarLicencias_AmarilloAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/Pruebas", ReplyAction="http://tempuri.org/IService1/PruebasResponse")]
        bool Pruebas();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/Pruebas", ReplyAction="http://tempuri.org/IService1/PruebasResponse")]
        System.Threading.Tasks.Task<bool> PruebasAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_Programa", ReplyAction="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse")]
        ChatAsistente.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse ObtenerDiscoYProcesadorXNroLicencia_Programa(ChatAsistente.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_Programa", ReplyAction="http://tempuri.org/IService1/ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse")]
        System.Threading.Tasks.Task<ChatAsistente.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaResponse> ObtenerDiscoYProcesadorXNroLicencia_ProgramaAsync(ChatAsistente.ActualizacionesAzure.ObtenerDiscoYProcesadorXNroLicencia_ProgramaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerVersionNueva", ReplyAction="http://tempuri.org/IService1/ObtenerVersionNuevaResponse")]
        string ObtenerVersionNueva(int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerVersionNueva", ReplyAction="http://tempuri.org/IService1/ObtenerVersionNuevaResponse")]
        System.Threading.Tasks.Task<string> ObtenerVersionNuevaAsync(int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporal", ReplyAction="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporalResponse")]
        string ObtenerLicencia_X_LicenciaTemporal(string licTemporal, int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporal", ReplyAction="http://tempuri.org/IService1/ObtenerLicencia_X_LicenciaTemporalResponse")]
        System.Threading.Tasks.Task<string> ObtenerLicencia_X_LicenciaTemporalAsync(string licTemporal, int codPrograma);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GenerarNuevaLicencia", ReplyAction="http://tempuri.org/IService1/GenerarNuevaLicenciaResponse")]
        bool GenerarNuevaLicencia(string licencia, System.DateTime fechaCaducidad, int programa, int Tipolicencia, string ciudad, string pais, string email, string nombre, string telefono, string numLicenciaTemp, int codMensaje);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GenerarNuevaLicencia", ReplyAction="http://tempuri.org/IService1/GenerarNuevaLicenciaResponse")]
        System.Threading.Tasks.Task<bool> GenerarNuevaLicenciaAsync(string licencia, System.DateTime fechaCaducidad, int programa, int Tipolicencia, string ciudad, string pais, string email, string nombre, string telefono, string numLicenciaTemp, int codMensaje);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GuardarEstadoPromocion", ReplyAction="http://tempuri.org/IService1/GuardarEstadoPromocionResponse")]
        bool GuardarEstadoPromocion(string estado, string serie, long codPromocion);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService1/GuardarEstadoPromocion", ReplyAction="http://tempuri.org/IService1/GuardarEstadoPromocionResponse")]
        System.Threading.Tasks.Task<bool> GuardarEstadoPromocionAsync(string estado, string serie, long codPromocion);
    }
}
