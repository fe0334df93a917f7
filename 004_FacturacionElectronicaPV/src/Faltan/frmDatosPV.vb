Partial Class frmDatosPV

    ' Fields the files read and set here but that no file declares.
    Private COMUNICACION_SERVIDOR As Object
    Private ENLACE_INSTALACION_FACTURACION_ELECTRONICA As Object
    Private MODO_AUTOMATICO As Object
    Private MODO_DEMO As Object
    Private MOSTRAR_PASS As Object

    Private Sub Cargar_Empresa(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub Comprobar_Toda_La_Información(ByVal ParamArray valores() As Object)
    End Sub
    Private Sub deshabilitarCajas(ByVal ParamArray valores() As Object)
    End Sub

End Class
