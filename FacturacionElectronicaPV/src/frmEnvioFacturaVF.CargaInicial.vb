' Prepares the invoice-sending form on load: it sets a 30-day date range, adapts buttons to the
' double-numbering and bdGarravio flags and to the date from ObtenerFVeriFactu, then runs the
' invoice button's handler. A helper reads the DEV mode's current number from ModosFactura.
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports FacturacionElectronicaPV.FacturacionElectronicaModule
Imports System.Security.Cryptography
Imports System.Threading

Partial Public Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    Private Sub frmEnvioFacturaVF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        grid_Facturas.BackgroundColor = Color.White
        dpDesde.Value = Date.Now.AddDays(-30)
        dpHasta.Value = Date.Now

        dtsFacturas = New DataSet

        'Titulos de la ventana
        lblPais.Text = "Pais"
        lblPais.Left = PictureBox1.Left - lblPais.Width - 5
        ' Titulos del botón
        TieneDobleNumeracion()
        ' With double numbering, both buttons are shown and the invoice button is narrowed by 10
        ' relative to the other.
        If bdDoble Then
            btnFactura.Text = "FacturaBoton"
            btnTicket.Text = "rectificativaBoton"
            btnFactura.Width = btnTicket.Width - 10
            btnTicket.Visible = True
        End If

        Dim fVeriFactu = FuncionesComunes.ObtenerFVeriFactu(bd, disco_num, procesador)
        If fVeriFactu < Date.Now Then ' Si ya paso la fecha de verifactu no mostramos el boton
            cmdEnviarEmail.Visible = False
            cmdEnviarEmail.Enabled = False
        End If

        ' Must stay after the date check: when bdGarravio is set, email sending is shown again even
        ' past that date.
        If bdGarravio Then
            cmdEnviarEmail.Visible = True
            cmdEnviarEmail.Enabled = True
        End If

        ' Passes Nothing as event args, so the handler must not read e.
        btnFactura_Click(btnFactura, Nothing)

        If (bdGarravio) Then
            ' Runs after the handler call above; if no column is named Pais, the lookup yields
            ' Nothing and this line throws.
            grid_Facturas.Columns("Pais").Visible = True
        End If
    End Sub

    Private Function ObtenerModoDevolucion() As String
        Dim modoDev = ""
        Dim consulta = "select * from ModosFactura where Codmodo = 'DEV'"
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' Only the first matching row is read; no row or a null NumActual returns "".
        If dr.Read Then
            modoDev = IIf(IsDBNull(dr("NumActual")), "", dr("NumActual"))
        End If
        dr.Close()
        Return modoDev
    End Function

End Class
