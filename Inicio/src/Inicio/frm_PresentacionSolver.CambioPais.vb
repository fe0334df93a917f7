Imports PanelTactil

Namespace Inicio
Partial Public Class frm_PresentacionSolver
    ''' <summary>Elegir una bandera del panel elige su país en la lista (y con él, su moneda e impuesto).</summary>
    Private Sub panelBanderas_ClickBoton(ByVal sender As Object, ByVal contenedor As ObjetoPanel)
        Dim pais As FlagEntry = CType(contenedor.Valor, FlagEntry)
        picBanderaSel.Image = contenedor.ImagenPictureBox
        cb_Pais.Text = pais.Label
    End Sub

    ''' <summary>Elegido un país (no mientras se llena la lista), se ponen su moneda e impuesto.</summary>
    Private Sub cb_Pais_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Escribiendo_pais Then Exit Sub
        BanderaSeleccionada = New FlagEntry(cb_Pais.Text, CStr(cb_Pais.SelectedValue))
        PantallaDinámica()
    End Sub
End Class
End Namespace
