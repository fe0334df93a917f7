' Stand-in for the encoded getter the price-list grid reads its settings from: their data is not
' part of the sources, so it returns 0.
Module NumericConstants
    Public Function GetValue(n As Integer) As Integer
        Return 0
    End Function
End Module
