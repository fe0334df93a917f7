Partial Class EnviarFacturaVF_T

    ' Fields the files read and set here but that no file declares.
    Private pathError As Object
    Private PathVerifactuFirmadas As Object

End Class
