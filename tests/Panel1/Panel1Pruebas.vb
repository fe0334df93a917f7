Imports System.Net

''' <summary>034: the licence request of the Panel1 registration screens, sent to the registration service (which refuses).</summary>
Public Class Panel1Pruebas

    <Fact>
    Public Sub SolicitudSeEnviaAlServicioDeRegistroQueLaRechaza()
        Using bd As New BaseDatosPrueba()
            ' frmSolicitar is driven while a frm_Principal built over the test connection stays
            ' open around it.
            Using hub As New Panel1.frm_Principal(bd.Conexion, "D1", "P1", "")
                Using f As New Panel1.frmSolicitar("ID-12345")
                    f.Show()
                    Ctl(Of TextBox)(f, "txtNombre").Text = "Bar Central"
                    Ctl(Of TextBox)(f, "txtEmail").Text = "bar@correo.example"
                    ' Without an authorisation nothing is sent and nothing is said.
                    Assert.Empty(CierreDialogos.Durante(Sub() Ctl(Of Button)(f, "cmdEnvio").PerformClick()))
                    Assert.False(Ctl(Of Panel)(f, "frEspera").Visible)

                    Ctl(Of TextBox)(f, "txtAutorizacion").Text = "Gerente"
                    ' Iniciar starts an HttpListener on localhost port 8744; once an authorisation
                    ' is typed the send reaches it, and its Forbidden answer comes out of the
                    ' click as a WebException.
                    Dim servicio As HttpListener = ServicioRegistro.Servidor.Iniciar("http://localhost:8744/")
                    Try
                        Dim rechazo = Assert.Throws(Of WebException)(Sub() Ctl(Of Button)(f, "cmdEnvio").PerformClick())
                        Assert.Equal(HttpStatusCode.Forbidden, DirectCast(rechazo.Response, HttpWebResponse).StatusCode)
                    Finally
                        ' The listener is stopped even when an assertion fails, freeing the port.
                        servicio.Stop()
                    End Try
                    ' After the refused request the wait panel is hidden again.
                    Assert.False(Ctl(Of Panel)(f, "frEspera").Visible)
                End Using
            End Using
        End Using
    End Sub

    ' Each button of the menu and its label lie where the user points at them, with nothing over them.
    <Fact>
    Public Sub ElMenuDejaVerYPulsarCadaBotonYSuEtiqueta()
        Using bd As New BaseDatosPrueba(), f As New Panel1.frm_Principal(bd.Conexion, "D1", "P1", "")
            f.Show()
            For Each nombre In {"cmd_Salir", "cmdSolicitar", "Label1", "cmdRegistrar", "Label3", "cmdRecuperar", "Label4"}
                Dim c As Control = Ctl(Of Control)(f, nombre)
                ' The control's centre in screen coordinates is where a user would press it.
                Dim centro As Point = c.PointToScreen(New Point(c.Width \ 2, c.Height \ 2))
                Dim visto As Control = f
                Dim debajo As Control = f.GetChildAtPoint(f.PointToClient(centro))
                ' Walks down from the form, each step taking the child under that point, until no
                ' deeper child exists; the last control reached would take the click, and it must
                ' be the control itself, not a panel or sibling lying over it.
                While debajo IsNot Nothing
                    visto = debajo
                    debajo = visto.GetChildAtPoint(visto.PointToClient(centro))
                End While
                Assert.True(visto Is c, nombre & " queda bajo " & visto.Name)
            Next
        End Using
    End Sub
End Class
