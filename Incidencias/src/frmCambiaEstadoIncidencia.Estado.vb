''' <summary>
''' What the incident detail asks of the state-change screen: to open it with the incident's
''' customer and text, and the state it was left in.
''' </summary>
Partial Public Class frmCambiaEstadoIncidencia

    Public Sub New(ByVal idIncidencia As Long, ByVal cliente As String, ByVal descripcion As String)
        Me.New(idIncidencia)
        lblEmpleados.Text = cliente
        DatosUsuario.Incidencia.observaciones = descripcion
    End Sub

    ''' <summary>The state as the detail screen shows it.</summary>
    Public ReadOnly Property estado As String
        Get
            If chkCerrado.Checked Then Return Textos.Cerrada
            If chkProceso.Checked Then Return Textos.En_proceso
            Return "Abierta"
        End Get
    End Property

End Class
