' Keeps one shared form, built from the first connection and utilities passed in and brought to
' the front on later requests.
Partial Public Class frmPagosPendientes
    Inherits Form

    Private Shared _defaultInstance As frmPagosPendientes

    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmPagosPendientes
        Get
            If _defaultInstance Is Nothing Then
                _defaultInstance = New frmPagosPendientes(_bd, _ut)
            Else
                ' Later calls ignore the arguments given and only activate the existing form.
                _defaultInstance.Activate()
            End If
            Return _defaultInstance
        End Get
    End Property

End Class
