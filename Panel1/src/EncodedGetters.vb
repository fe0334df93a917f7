' Stand-ins for the getters whose data is hidden from the source (TrialValidator's texts and SQL, frmRecuperar's
' texts and layout numbers) and for the private machine keys of Configuracion.CPrivate. Every call returns the
' type's empty value.
Friend NotInheritable Class StringTable
    Friend Shared Function GetString(ByVal n As Integer) As String
        Return ""
    End Function
End Class

Friend NotInheritable Class EmbeddedData
    Friend Shared Function ReadInt32(ByVal n As Integer) As Integer
        Return 0
    End Function

    Friend Shared Function ReadSingle(ByVal n As Integer) As Single
        Return 0
    End Function
End Class

Namespace Configuracion
    Friend NotInheritable Class CPrivate
        Friend Shared ReadOnly sDisco As String = ""
        Friend Shared ReadOnly sProc As String = ""
    End Class
End Namespace
