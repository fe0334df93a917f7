' Stand-ins for the getters whose data is hidden from the source (frmPrincipalSolver's layout, texts and
' links; the machine keys that frmPrincipal's parameterless constructor reads). Every call returns the
' type's empty value.
Friend Module ValoresConfig
    Friend Const CU As Integer = 0
    Friend Const CU2 As Integer = 0
    Friend Const CU3 As Integer = 0

    Friend Function ExisteValorConfig(ByVal n As Integer) As Integer
        Return 0
    End Function

    Friend Function ObtenerValorCampoString(ByVal n As Integer) As String
        Return ""
    End Function

    Friend Function ObtenerValorCampoSingle(ByVal n As Integer) As Single
        Return 0
    End Function
End Module

Friend NotInheritable Class [Enum]
    Friend Shared Function CpuDriver(ByVal n As Integer) As String
        Return ""
    End Function

    Friend Shared Function CpuProcesador(ByVal n As Integer) As String
        Return ""
    End Function

    Friend Shared Function CpuDriver_Procedimiento_Azure(ByVal n As Integer) As String
        Return ""
    End Function
End Class
