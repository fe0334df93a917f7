''' <summary>
''' Holds the connection settings (application name, local listen port, middleware IP and port) and
''' a sale amount, and EnviarVenta passes them unchanged to a new external sender object on each
''' call, whose own EnviarVenta does the actual sending.
''' </summary>
Public Class EnvioProsegur

    Private _AppName As String
    Private _CommsAppListenPort As Integer
    Private _CommsMiddlewareIp As String
    Private _CommsMiddlewareListenPort As Integer
    Private _Amount As Double

    Sub New(appName As String, commsAppListenPort As Integer, commsMiddlewareIp As String, commsMiddlewareListenPort As Integer, amount As Double)
        _AppName = appName
        _CommsAppListenPort = commsAppListenPort
        _CommsMiddlewareIp = commsMiddlewareIp
        _CommsMiddlewareListenPort = commsMiddlewareListenPort
        _Amount = amount
    End Sub

    Public Sub EnviarVenta()
        Dim EnviarProsegur As New ComunicacionProsegur.EnviarProsegur(_AppName, _CommsAppListenPort, _CommsMiddlewareIp, _CommsMiddlewareListenPort, _Amount)
        EnviarProsegur.EnviarVenta()
    End Sub

End Class
