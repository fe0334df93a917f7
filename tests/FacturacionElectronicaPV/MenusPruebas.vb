Imports FacturacionElectronicaPV

''' <summary>The TicketBAI option menu (041 opens it) and the screens its buttons open.</summary>
Public Class MenusPruebas

    <Fact>
    Public Sub ElMenuTicketBaiAbreSusPantallas()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim menu As New frmOpciones(bd.Conexion, "", "", New RedimensionarNet(bd.Conexion, "", ""), "Español (España)")
            menu.Show()
            ' The buttons are clicked in a fixed order, and the forms seen must follow it.
            For Each boton In {"btnConfiguracion", "btnEnvioFacturas", "btnActivación"}
                Ctl(Of Button)(menu, boton).PerformClick()
            Next
            ' Each Vistos entry starts with a name before '|'. Only names starting with frm are
            ' kept, so other dialogs seen are ignored.
            Dim abiertas = dialogos.Vistos.Select(Function(v) v.Split("|"c)(0)).Where(Function(n) n.StartsWith("frm")).ToArray()
            Assert.Equal({"frmDatosPV", "frmEnvioFactura", "frmAltaServicioTB"}, abiertas)
            menu.Close()
        End Using
    End Sub

End Class
