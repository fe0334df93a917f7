Imports PanelTactil

''' <summary>PanelTactil reparte en páginas los objetos que recibe.</summary>
Public Class PanelTactilPruebas

    Private Shared Function Pagina(panel As PanelTactil.PanelTactil, nombre As String) As Control
        ' Searches the panel's whole control tree by name and takes the first match; a name that
        ' is absent throws.
        Return panel.Controls.Find(nombre, True)(0)
    End Function

    ' 046 frmPrincipal: NumFilasPanelInterno/NumColumnasPanelInterno y MostrarLista(lista de ObjetoPanel).
    <Fact>
    Public Sub MostrarListaPintaLaPrimeraLaSegundaYLaUltimaPagina()
        Using panel As New PanelTactil.PanelTactil()
            ' A 2 by 2 grid holds 4 objects a page, so 10 objects make pages of 4, 4 and 2.
            panel.NumFilasPanelInterno = 2
            panel.NumColumnasPanelInterno = 2
            Dim lista As New List(Of Object)
            For i As Integer = 0 To 9
                lista.Add(New ObjetoPanel With {.Valor = i, .TextoBoton = "E" & i})
            Next
            panel.MostrarLista(lista)

            ' The first page is the control named Panel_2, the second Panel_3 and the last, with
            ' the 2 leftovers 8 and 9, Panel_1.
            Assert.Equal({0, 1, 2, 3}, Pagina(panel, "Panel_2").Controls.Cast(Of ObjetoPanel).Select(Function(o) CInt(o.Valor)).ToArray())
            Assert.Equal({4, 5, 6, 7}, Pagina(panel, "Panel_3").Controls.Cast(Of ObjetoPanel).Select(Function(o) CInt(o.Valor)).ToArray())
            Assert.Equal({8, 9}, Pagina(panel, "Panel_1").Controls.Cast(Of ObjetoPanel).Select(Function(o) CInt(o.Valor)).ToArray())

            ' Una sola página: sin flechas.
            panel.MostrarLista(lista.Take(3).ToList())
            ' Three objects fit on one page, so all 3 land in Panel_2 and the right arrow cmd_Der
            ' is hidden.
            Assert.Equal(3, Pagina(panel, "Panel_2").Controls.Count)
            Assert.False(Pagina(panel, "cmd_Der").Visible)
        End Using
    End Sub

    ''' <summary>Valores de la página que se ve: la de más arriba entre las visibles en x = 0.</summary>
    Private Shared Function Vista(panel As PanelTactil.PanelTactil) As Integer()
        ' Pages sit inside panelMovimiento; the one on show is the first visible page whose Left
        ' is 0.
        Dim actual = Pagina(panel, "panelMovimiento").Controls.Cast(Of Control)().First(Function(p) p.Visible AndAlso p.Left = 0)
        Return actual.Controls.Cast(Of ObjetoPanel).Select(Function(o) CInt(o.Valor)).ToArray()
    End Function

    ''' <summary>Pulsa una flecha y deja correr el deslizamiento, si lo hay.</summary>
    Private Shared Sub Flecha(panel As PanelTactil.PanelTactil, nombre As String)
        CType(Pagina(panel, nombre), Button).PerformClick()
        ' Reads both non-public timer properties by reflection; while either is enabled a slide is
        ' still running.
        Dim timers = {"tmrMovDerecha", "tmrMovIzquierda"}.Select(Function(t) CType(GetType(PanelTactil.PanelTactil).GetProperty(t, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(panel), Timer)).ToArray()
        ' Pumps messages so the timer ticks run, and stops waiting after 5 seconds so a timer that
        ' never stops cannot hang the test.
        Dim fin = Date.Now.AddSeconds(5)
        While Date.Now < fin AndAlso timers.Any(Function(t) t.Enabled)
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    ' 051: con varias páginas se ve la primera, y las flechas pasan página a página, con y sin deslizamiento.
    <Fact>
    Public Sub LasFlechasPasanDePaginaEnOrden()
        ' The panel fills a shown 600 by 400 form, so paging works on visible controls.
        Using f As New Form With {.Width = 600, .Height = 400}, panel As New PanelTactil.PanelTactil With {.Dock = DockStyle.Fill}
            f.Controls.Add(panel)
            f.Show()
            panel.NumFilasPanelInterno = 2
            panel.NumColumnasPanelInterno = 2
            Dim lista As New List(Of Object)
            For i As Integer = 0 To 9
                lista.Add(New ObjetoPanel With {.Valor = i, .TextoBoton = "E" & i})
            Next
            ' The same walk runs with sliding off and then on; MostrarLista is called again on
            ' each pass, so each pass starts on the first page.
            For Each animado In {False, True}
                panel.MovimientoActivado = animado
                panel.MostrarLista(lista)
                Assert.Equal({0, 1, 2, 3}, Vista(panel))
                Flecha(panel, "cmd_Der")
                Assert.Equal({4, 5, 6, 7}, Vista(panel))
                Flecha(panel, "cmd_Der")
                Assert.Equal({8, 9}, Vista(panel))
                ' Right from the last page wraps to the first, left from the first wraps to the
                ' last, and one more left reaches the second.
                Flecha(panel, "cmd_Der")
                Assert.Equal({0, 1, 2, 3}, Vista(panel))
                Flecha(panel, "cmd_Izq")
                Assert.Equal({8, 9}, Vista(panel))
                Flecha(panel, "cmd_Izq")
                Assert.Equal({4, 5, 6, 7}, Vista(panel))
            Next
        End Using
    End Sub
End Class
