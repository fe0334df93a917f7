Partial Class ModificacionFacturaPV_R

    ' Fields the files read and set here but that no file declares.

End Class
