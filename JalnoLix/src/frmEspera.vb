' Shows a wait form whose progress bar advances one step per timer tick until it fills, or until
' finEspera closes it early.
Imports Utilidades

Public Class frmEspera

#Region "Variables Globales"
    Dim vasaCerrar As Boolean = True
#End Region

#Region "Eventos del Sistema"
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If progreso.Value = 100 Then
            ' At 100 the form closes when vasaCerrar is set; otherwise the bar restarts from 0 and
            ' keeps looping.
            If vasaCerrar Then
                tmrEspera.Enabled = False
                Me.Close()
            Else
                progreso.Value = 0
            End If
        Else
            progreso.Value = progreso.Value + 1
        End If
    End Sub

#End Region

#Region "Funciones y Procesos"

    Friend Sub finEspera()
        tmrEspera.Enabled = False
        Me.Close()
    End Sub

#End Region


End Class
