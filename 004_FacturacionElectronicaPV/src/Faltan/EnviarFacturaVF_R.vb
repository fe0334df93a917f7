Partial Class EnviarFacturaVF_R

    ' Fields the files read and set here but that no file declares.
    Private ClienteVarios As Object

End Class
