' Stand-ins for the program's hidden strings, whose data is not in the repository: each getter
' returns the empty value of its type; none decodes anything. The files call them as
' Literales.Leer(n), Cadenas.Obtener(n), A.Cadenas.Obtener(n), SCL1.c2116…(n), LeerSentenciaSQL(n),
' stringInformesSQLServer(n), AppStrings.*, RecursosTPV.* and RecursosAvisos.*.

Friend Class Literales
    Public Shared Function Leer(ByVal clave As Integer) As String
        Return ""
    End Function
End Class

Friend Class Cadenas
    Public Shared Function Obtener(ByVal clave As Integer) As String
        Return ""
    End Function
End Class

Namespace A
    Friend Class Cadenas
        Public Shared Function Obtener(ByVal clave As Integer) As String
            Return ""
        End Function
    End Class
End Namespace

Friend Class SCL1
    Public Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal clave As Integer) As String
        Return ""
    End Function
End Class

Friend Module SentenciasOcultas
    Public Function LeerSentenciaSQL(ByVal clave As Integer) As String
        Return ""
    End Function
    Public Function stringInformesSQLServer(ByVal clave As Integer) As String
        Return ""
    End Function
End Module

Friend Class AppStrings
    Public Shared ReadOnly Property code_BarrasDesdeMenuListados As String = ""
    Public Shared ReadOnly Property mn_coPro As String = ""
    Public Shared ReadOnly Property mn_okreporteconvalorestotales As String = ""
    Public Shared ReadOnly Property mn_okreporteproductoscreacion As String = ""
    Public Shared ReadOnly Property prop_opcionFecha As String = ""
    Public Shared ReadOnly Property prop_opcionFiltro As String = ""
    Public Shared ReadOnly Property rdlc_InformeServiciosAgrupadosMesAno As String = ""
End Class

Friend Class RecursosTPV
    Public Shared ReadOnly Property nImpClientesDatos_Grafico As String = ""
    Public Shared ReadOnly Property nImpClientesDatos_historico As String = ""
End Class

Friend Class RecursosAvisos
    Public Shared ReadOnly Property ListadoNoDisponible As String = ""
    Public Shared ReadOnly Property mniExito As String = ""
End Class

Friend Class R1
    Public Shared Function GetStringMensaje(ByVal clave As Integer) As String
        Return ""
    End Function
End Class

''' <summary>The SQL pieces the invoice listing asks for by kind of document (hidden: each is empty).</summary>
Friend Enum _eTipoCadena
    facturas
    lineas_Facturas
    tituloFacturas
    todos
    alias_Tabla_Todos
    lineas_Todos
    tituloTodosVentas
    presupuestos
    alias_Tabla_Presupuestos
    lineas_Presupuestos
    tituloPresupuestos
    alias_Tabla_Facturas
    rectificativas
    lineas_Rectificativas
    AbonosFacturas
    lineas_AbonosFacturas
    AbonosRectificativas
    lineas_AbonosRectificativas
End Enum

Friend Class GestionarCadenas
    Public Function devolverCadenaSQL(ByVal tipo As _eTipoCadena) As String
        Return ""
    End Function
End Class

Friend Class _Avisos
    Public Shared ReadOnly Property documentoAbono As String = ""
    Public Shared ReadOnly Property documentoRectificativo As String = ""
End Class

Friend Class InstruccionesSQL
    Public Shared ReadOnly Property SQL_ListadoMovimientosTalletes As String = ""
End Class

Partial Public Class GenerarListado
    Private ReadOnly _GestionarCadenas As New GestionarCadenas
    ''' <summary>The SQL texts of the VAT report and of the movements' report table (hidden: empty).</summary>
    Private ReadOnly RellenarInformeIva As String = ""
    Private ReadOnly CrearTablaTMPMovimientos As String = ""
End Class
