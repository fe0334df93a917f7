''' <summary>
''' Envío puntual de un mensaje: la pantalla de envío de un SMS a un teléfono o a un cliente
''' (SMS.frmEnvioIndividual), a pantalla completa. codigo es el cliente (-1 ninguno) y mensaje el
''' texto que se propone.
''' </summary>
Public Class frmMensaje
    Inherits SMS.frmEnvioIndividual

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, Optional ByVal codigo As Long = -1, Optional ByVal mensaje As String = "")
        MyBase.New(_bd, _ut, Screen.PrimaryScreen.WorkingArea.Location, Screen.PrimaryScreen.WorkingArea.Size, codigo, mensaje)
    End Sub
End Class
