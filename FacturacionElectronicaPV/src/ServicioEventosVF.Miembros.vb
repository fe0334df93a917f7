Partial Class ServicioEventosVF

    ' The date and time at the start of each event file's name: no underscore, sorts by time as
    ' text, and is parsed back from the name.
    Private Const FEC_NOMBRE_ARCHIVOS As String = "yyyyMMddHHmmss"

End Class
