Partial Class EnviarFacturaVF_T

    ' Fields the files read and set here but that no file declares.

End Class
