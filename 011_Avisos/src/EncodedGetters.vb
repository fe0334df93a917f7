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
