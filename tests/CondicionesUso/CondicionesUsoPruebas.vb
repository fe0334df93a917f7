''' <summary>040: the conditions-of-use window, as the TPV edition opens it.</summary>
Public Class CondicionesUsoPruebas
    <Fact>
    Public Sub CondicionesDeTpvSeAbrenYSeCierranConSalir()
        Using bd As New BaseDatosPrueba()
            Using f As New CondicionesUso.frmPrincipalTPV(bd.Conexion)
                f.Show()
                Assert.Equal("Solicitudes de Información", f.Text)
                ' cmd_Salir only has to hide the form; the Using still disposes it afterwards.
                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
                Assert.False(f.Visible)
            End Using
        End Using
    End Sub
End Class
