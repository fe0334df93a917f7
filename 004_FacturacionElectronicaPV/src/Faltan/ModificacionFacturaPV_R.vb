Partial Class ModificacionFacturaPV_R

    ' Fields the files read and set here but that no file declares.
    Private NUM_VERSION_HAC As Object

End Class
