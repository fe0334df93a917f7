' Prepares the invoice-sending form on load: a default 30-day date range, the presentation label
' from cyd, and the double-numbering flag from dtt for that label, which reveals the ticket
' button. The email button is hidden once the date from ObtenerFTbai has passed, then the invoice
' button's handler runs.
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing

Partial Public Class frmEnvioFactura
    Inherits System.Windows.Forms.Form

    Private Sub frmEnvioFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        grid_Facturas.BackgroundColor = Color.White

        dpDesde.Value = System.DateTime.Now.AddDays(-30)
        dpHasta.Value = System.DateTime.Now

        ds_Facturas = New DataSet
        lblPais.Text = "España"

        ' Yields 'Web' when cyd.presentacionbarra is 1, otherwise 'CDT'; empty if cyd has no row.
        sFacturaDatos = listaCamposFacturas()

        'Comprobamos si tenemos activado en Batch la numeracion doble
        TieneDobleNumeracion()
        If blnDobleNumeracion Then
            btnFactura.Text = "Facturación"
            btnTicket.Text = "Tickets de Compra"
            btnFactura.Width = btnTicket.Width - 10
            btnTicket.Visible = True
        End If

        Dim dtFtbai As DateTime = FuncionesComunes.ObtenerFTbai(bd, disco_num, procesador)

        If dtFtbai < Date.Now Then
            cmdEnviarEmail.Visible = False
            cmdEnviarEmail.Enabled = False
        End If

        ' Loads the invoice view at startup; the handler receives Nothing for its event arguments.
        btnFactura_Click(btnFactura, Nothing)

    End Sub

    Private Function listaCamposFacturas() As String

        Dim campos As String = ""

        Dim sConsulta As String = "Select case presentacionbarra when 1 then 'Web' else 'CDT' end as deno from cyd"

        Dim dtrLector As DataTableReader = bd.ConsultaBD_DataTableReader(sConsulta)

        If dtrLector.Read Then
            campos = CStr(IIf(IsDBNull(dtrLector("deno")), "", dtrLector("deno")))
        End If

        dtrLector.Close()

        Return campos
    End Function

    Public Sub TieneDobleNumeracion()

        Dim sConsulta As String = "select DoblePase from dtt where Denominacion = (select case presentacionbarra when 1 then 'Web' else 'CDT' end as deno from cyd)"

        Dim dtrDatos As DataTableReader = bd.ConsultaBD_DataTableReader(sConsulta)

        ' A null or false DoblePase leaves blnDobleNumeracion as it was; nothing here resets it.
        If dtrDatos.Read AndAlso Not IsDBNull(dtrDatos("DoblePase")) AndAlso CBool(dtrDatos("DoblePase")) Then
            blnDobleNumeracion = True

        End If

        dtrDatos.Close()

    End Sub

End Class
