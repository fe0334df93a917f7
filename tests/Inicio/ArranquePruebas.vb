Public Class ArranquePruebas

    ''' <summary>
    ''' The start as Sub Main runs it: with no database to reach on this machine it shows the notice about
    ''' the database engine and ends, without a crash and without opening the menu.
    ''' </summary>
    <Fact>
    Public Sub SinBaseDeDatosElArranqueMuestraElAvisoDelMotorYTermina()
        Dim vistos As New List(Of String)
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal Then
                                           vistos.Add(f.GetType().FullName)
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            Call New Inicio.Principal().Abrir()
        Finally
            reloj.Stop()
        End Try
        Assert.Equal(New String() {"Inicio.frmAccesEngine"}, vistos.ToArray())
    End Sub
End Class
