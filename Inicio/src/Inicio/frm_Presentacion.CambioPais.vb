Imports PanelTactil

Namespace Inicio
Partial Public Class frm_Presentacion
    ' Valores fijos con que CrearOpciones da de alta la configuración.
    Private Const tblDescargas As String = "DESCARGAS"
    Private Clave As String = ""
    Private c As Integer = 0
    Private versionLocal As String = Application.ProductVersion

    Private Function NombrePrograma(ByVal completo As Boolean) As String
        Return Application.ProductName
    End Function

    Private Function CambiaComasPuntos(ByVal valor As String) As String
        Return Replace(valor, ",", ".")
    End Function

    ''' <summary>Elegir una bandera del panel elige su país en la lista.</summary>
    Private Sub objpanel_Bandera_ClickBoton(ByVal sender As Object, ByVal contenedor As ObjetoPanel)
        Dim pais As FlagEntry = CType(contenedor.Valor, FlagEntry)
        cb_Pais.Text = pais.FirstValue
        picBanderaSel.Image = contenedor.ImagenPictureBox
    End Sub

    ''' <summary>Elegido un país (no mientras se carga la lista), se ponen su moneda e impuesto.</summary>
    Private Sub cb_Pais_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_Pais.SelectedIndexChanged
        If Not _isFlagEnabled Then SelectCountryDefaults()
    End Sub
End Class
End Namespace
