' Saves the scale checkbox: it sets AppState.DecimalMode and rewrites the local Balanza option row
' as S or N.
Imports CajaHelpers

Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    Private Sub SaveScaleOption(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBalanza.CheckedChanged

        ' Until _initialized is set, changes are ignored and nothing is saved.
        If _initialized Then

            AppState.DecimalMode = chkBalanza.Checked

            ' Delete first so only one Balanza row remains among the till's options.
            AppState.Database.Delete_BD_Local("C_ConfiguracionCampos", "sTabla = 'Balanza'")
            ' The row is written as field@value pairs, each ending in a semicolon.
            AppState.Database.Insert_BD_Local("C_ConfiguracionCampos", "sTabla@Balanza;sNombreCampo@Balanza;sValorCampo@" & IIf(AppState.DecimalMode, "S", "N") & ";")
        End If

    End Sub

End Class
