''' <summary>Sending a credit note of the saved document to the e-invoicing systems.</summary>
Partial Public Class frmAccionesGuardar

    ''' <summary>
    ''' Sends the document numDoc through TicketBAI as EnviarTicketBai does for the saved one;
    ''' gives whether it was not sent correctly.
    ''' </summary>
    Private Function EnviarTicketBai(ByVal cone As ConexionBD.ConexionBD, ByVal numDoc As Long, ByVal tipoDoc As Object, ByVal clave As String,
                                     ByVal abono As Boolean, ByVal autofactura As Object) As Boolean
        MiConexion = cone
        numfactura = numDoc
        esRectificada = abono
        EnviarTicketBai(False)
        Return Not FacturacionElectronicaPV.FuncionesComunes.licenciaActiva
    End Function

    ''' <summary>The same for VERI*FACTU.</summary>
    Private Function EnviarVerifactu(ByVal cone As ConexionBD.ConexionBD, ByVal numDoc As Long, ByVal tipoDoc As Object, ByVal clave As String,
                                     ByVal abono As Boolean, ByVal autofactura As Object) As Boolean
        MiConexion = cone
        numfactura = numDoc
        esRectificada = abono
        EnviarVerifactu(False)
        Return Not FacturacionElectronicaPV.FuncionesComunes.licenciaActiva
    End Function

End Class
