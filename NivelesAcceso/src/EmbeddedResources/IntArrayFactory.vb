Namespace Global.EmbeddedResources
    ''' <summary>
    ''' Builds the Integer arrays that the designers hand to New Decimal(bits): an array of the given length,
    ''' all zero, whose items the caller then sets.
    ''' </summary>
    Friend NotInheritable Class IntArrayFactory
        Friend Shared Function CreateIntArray(ByVal longitud As Integer) As Integer()
            Return New Integer(longitud - 1) {}
        End Function
    End Class
End Namespace
