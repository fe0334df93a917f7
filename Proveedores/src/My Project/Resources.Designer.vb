Namespace My.Resources
    ''' <summary>
    ''' The screen's resources. The TPV logo's picture is not part of the sources: a blank placeholder.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property logo_tpv() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(1, 1)
            End Get
        End Property
    End Module
End Namespace
