' Plain stand-in for DaoConstantes, whose texts are hidden from the repository: every value is the
' empty string.
Friend Module DaoConstantes
    Public ReadOnly Property nomEmpresa1 As String = ""
    Public ReadOnly Property cid As String = ""
    Public ReadOnly Property cidaux As String = ""
    Public ReadOnly Property plaintext As String = ""
    Public ReadOnly Property jperlin As String = ""
    Public ReadOnly Property etiquetal_modificada As String = ""
    Public ReadOnly Property coln As String = ""
End Module
