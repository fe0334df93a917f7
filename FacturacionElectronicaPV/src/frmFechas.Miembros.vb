Partial Class frmFechas

    ' What the listings read from the dialog once accepted, in the order their CrearListado*
    ' calls take them: the first and last day chosen, whether the whole listing is wanted (not only
    ' its totals) and the terminal chosen.
    Friend ReadOnly Property mFMin As Date
        Get
            Return fechaDesde
        End Get
    End Property
    Friend ReadOnly Property mFMax As Date
        Get
            Return fechaHasta
        End Get
    End Property
    Friend ReadOnly Property mHMin As Boolean
        Get
            Return Not chkTotalizado.Checked
        End Get
    End Property
    Friend ReadOnly Property mHMax As String
        Get
            Return terminalSeleccionado
        End Get
    End Property

    ' The same four under the names the VERI*FACTU listings read.
    Friend ReadOnly Property fdesderesumen As Date
        Get
            Return mFMin
        End Get
    End Property
    Friend ReadOnly Property fhastaresumen As Date
        Get
            Return mFMax
        End Get
    End Property
    Friend ReadOnly Property fechaNoIniResumen As Boolean
        Get
            Return mHMin
        End Get
    End Property
    Friend ReadOnly Property fechaNoFinResumen As String
        Get
            Return mHMax
        End Get
    End Property

End Class
