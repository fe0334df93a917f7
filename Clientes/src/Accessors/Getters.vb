Namespace Global.Accessors
    ''' <summary>
    ''' Stand-in for the getters of the values this part keeps encoded (they are not in the code):
    ''' each returns the empty value of its type (Nothing where the callers take it as flag, number
    ''' and rounding mode alike).
    ''' </summary>
    Public NotInheritable Class ColumnMappings
        Public Shared Function c7437ffddddb509a3efbc035bb19185f2(n As Integer) As Double
            Return 0
        End Function
        Public Shared Function cda2c99b7740b715a29659e22515443e8(n As Integer) As Object
            Return Nothing
        End Function
    End Class

    ''' <summary>Stand-in for the getter of the texts this part keeps encoded: returns "".</summary>
    Public NotInheritable Class ColumnNameResolver
        Public Shared Function c01c3d9aad2bb6ae2a06cfafbb5935243(n As Integer) As String
            Return ""
        End Function
    End Class
End Namespace
