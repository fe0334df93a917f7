''' <summary>
''' How the document viewers decide to open a report as a PDF file instead of the viewer window.
''' </summary>
Friend Class UtilidadesReport

    ''' <summary>How far the screen is scaled above 100 % (0 at 96 dpi).</summary>
    Public Shared Function ObtenerEscala() As Integer
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return Math.Max(0, CInt(g.DpiX * 100 / 96) - 100)
        End Using
    End Function

    ''' <summary>The setting that sends reports to PDF is hidden from this copy: off.</summary>
    Public Shared Function MostrarEnPDF(ByVal bd As ConexionBD.ConexionBD) As Boolean
        Return False
    End Function

End Class
