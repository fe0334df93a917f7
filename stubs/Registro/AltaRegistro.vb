' Stand-in for the maker's licence registration module (namespace Registro), which is not in this
' repository: the TalmeLin menu asks it whether the licence of a kind is activated and which licence was
' contracted. Those answers come from the maker's registration service, which is not on this machine
' (stubs/ServicioRegistro refuses every request): no licence is valid and none was contracted.

''' <summary>The kinds of licence the registration module names (as 041's activation window names them).</summary>
Public Class Constantes
    Public Const strLIC_NORMAL As String = "NORMAL"
    Public Const strVERSION_AGENDA As String = "AGENDA"
End Class

Public Class AltaRegistro
    Public Sub New(ByVal tipoLicencia As String, ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String)
    End Sub

    ''' <summary>Whether the licence of that type is activated: the registration service refuses, so never.</summary>
    Public Function LicenciaValida(ByVal tipo As Integer) As Boolean
        Return False
    End Function

    ''' <summary>The licence contracted for this machine: none.</summary>
    Public Function ObtenerNumLicenciaContratada() As String
        Return ""
    End Function
End Class
