' Stand-in for the encoded getters that frmModCaducadoSolver.designer.vb reads (Imports Alerts). Their data is
' not in the source, so every call returns the type's empty value ("" / 0).
Namespace Global.Alerts
    Friend NotInheritable Class StringTable
        Friend Shared Function GetString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    Friend NotInheritable Class IntLookup
        Friend Shared Function GetInteger(ByVal n As Integer) As Integer
            Return 0
        End Function

        Friend Shared Function GetSingle(ByVal n As Integer) As Single
            Return 0
        End Function
    End Class
End Namespace

' The development machine's keys that frmAvisoError's parameterless constructor opens the licence with; the
' source does not hold them, so they are empty.
Friend Module ClavesDesarrollo
    Friend Const _DISCO As String = ""
    Friend Const _CADENA_CONEX_PROG As String = ""
    Friend Const _CADENA_CONEX_GEN As String = ""
    Friend Const _TIPO_PROGRAMA As String = ""
End Module
