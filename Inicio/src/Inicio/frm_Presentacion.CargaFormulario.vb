' Prepares the presentation form: on load it fills the program-type label, sets the initial
' currency, tax and country selections from looked-up values and clears the download label, and on
' each activation it repaints the form.
Namespace Inicio
Partial Public Class frm_Presentacion

    Inherits System.Windows.Forms.Form
    Friend WithEvents TickerImage2 As System.Windows.Forms.PictureBox
    Friend WithEvents TickerImage1 As System.Windows.Forms.PictureBox

    Private Sub OnFormRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call Me.Refresh()
    End Sub


    Private Sub LoadPresentationDefaults(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblTipoPrograma.Text = Licensing.AppInfo.SettingPrimary

        ' Each looked-up value must fall within the combo's item range, or setting SelectedIndex
        ' throws.
        cbMoneda.SelectedIndex = Licensing.NumericConstants.GetValue(21336)
        cbImpuesto.SelectedIndex = Licensing.NumericConstants.GetValue(21340)

        ' The country index is set only after this returns.
        Call LoadFlags()

        cb_Pais.SelectedIndex = Licensing.NumericConstants.GetValue(21344)

        lblSitioDescarga.Text = ""


    End Sub


End Class
End Namespace
