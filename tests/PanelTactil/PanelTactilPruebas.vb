Imports PanelTactil

''' <summary>PanelTactil reparte en páginas los objetos que recibe.</summary>
Public Class PanelTactilPruebas

    Private Shared Function Pagina(panel As PanelTactil.PanelTactil, nombre As String) As Control
        Return panel.Controls.Find(nombre, True)(0)
    End Function

    ' 046 frmPrincipal: NumFilasPanelInterno/NumColumnasPanelInterno y MostrarLista(lista de ObjetoPanel).
    <Fact>
    Public Sub MostrarListaPintaLaPrimeraLaSegundaYLaUltimaPagina()
        Using panel As New PanelTactil.PanelTactil()
            panel.NumFilasPanelInterno = 2
            panel.NumColumnasPanelInterno = 2
            Dim lista As New List(Of Object)
            For i As Integer = 0 To 9
                lista.Add(New ObjetoPanel With {.Valor = i, .TextoBoton = "E" & i})
            Next
            panel.MostrarLista(lista)

            Assert.Equal({0, 1, 2, 3}, Pagina(panel, "Panel_2").Controls.Cast(Of ObjetoPanel).Select(Function(o) CInt(o.Valor)).ToArray())
            Assert.Equal({4, 5, 6, 7}, Pagina(panel, "Panel_3").Controls.Cast(Of ObjetoPanel).Select(Function(o) CInt(o.Valor)).ToArray())
            Assert.Equal({8, 9}, Pagina(panel, "Panel_1").Controls.Cast(Of ObjetoPanel).Select(Function(o) CInt(o.Valor)).ToArray())

            ' Una sola página: sin flechas.
            panel.MostrarLista(lista.Take(3).ToList())
            Assert.Equal(3, Pagina(panel, "Panel_2").Controls.Count)
            Assert.False(Pagina(panel, "cmd_Der").Visible)
        End Using
    End Sub
End Class
