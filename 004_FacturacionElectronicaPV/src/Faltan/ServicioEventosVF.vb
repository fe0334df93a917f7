Partial Class ServicioEventosVF

    ' Fields the files read and set here but that no file declares.
    Private FEC_NOMBRE_ARCHIVOS As Object

End Class
