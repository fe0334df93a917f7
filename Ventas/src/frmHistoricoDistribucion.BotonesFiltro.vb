' Clears every filter on the distribution history form and opens the calendar and forecast
' windows, passing each the shared connection, utility object, current user and default-dates
' parameter name.
Imports ConexionBD
Imports Utilidades

Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the selected status filter; clearing all filters resets it to an empty string.
    ''' </summary>
    Private estado_seleccionado As String

    Private Sub cmdTodosOT_Click(sender As Object, e As EventArgs) Handles cmdTodosOT.Click
        txtNumFactura.Text = ""
        ' Every status button goes back to white so none looks selected.
        cmdPendientes.BackColor = Color.White
        cmdPagados.BackColor = Color.White
        cmdParciales.BackColor = Color.White
        cmdDevueltos.BackColor = Color.White
        cmdCerradasOT.BackColor = Color.White
        cmdPendientesOT.BackColor = Color.White
        cmdProcesadasOT.BackColor = Color.White
        estado_seleccionado = ""

        cbFormasPago.Text = ""
        frFechas.Tag = ""
        ' The date frame is shown only when the dashboard-notices parameter is true.
        frFechas.Visible = frmPR_Parametros.AVISOS_DASHBOARD
    End Sub

    Private Sub cmdCalendario_Click(sender As Object, e As EventArgs) Handles cmdCalendario.Click
        Dim frm As frmCalendarioOT = frmCalendarioOT.Instance(conn, util, Principal.usuario, NombresParametros.FECHAS_PORDEFECTO_EN_HISTORICO)
        ' Modal, so this handler waits until the calendar closes.
        frm.ShowDialog()
    End Sub

    Private Sub cmdPrevision_Click(sender As Object, e As EventArgs) Handles cmdPrevision.Click
        Dim frm As frmSeleccionPrevision = frmSeleccionPrevision.Instance(conn, util, Principal.usuario, NombresParametros.FECHAS_PORDEFECTO_EN_HISTORICO, frmPR_Parametros.DIAS_PREVISION_PORDEFECTO)
        ' Modeless, unlike the calendar, so the history form stays usable while it is open.
        frm.Show()
    End Sub
End Class
