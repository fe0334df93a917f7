Imports System.Reflection

''' <summary>012: the settings module hands out Paises.My.MySettings, whose setting solver defaults to FixedSingle.</summary>
Public Class AjustesPruebas
    <Fact>
    Public Sub SettingsDaElAjusteSolverCompartido()
        ' Both classes are internal to AppHost: reached by reflection, used late-bound.
        Dim ensamblado As Assembly = Assembly.Load("AppHost")
        Dim ajustes As Object = ensamblado.GetType("AppHost.SettingsModule").GetProperty("Settings", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim predeterminados As Object = ensamblado.GetType("Paises.My.MySettings").GetProperty("Default").GetValue(Nothing)
        Assert.Equal(BorderStyle.FixedSingle, CType(ajustes.solver, BorderStyle))
        ajustes.solver = BorderStyle.None
        Try
            Assert.Equal(BorderStyle.None, CType(predeterminados.solver, BorderStyle))
        Finally
            ajustes.solver = BorderStyle.FixedSingle
        End Try
    End Sub
End Class
