Partial Class frmDatosPV

    ''' <summary>
    ''' The company's own data (EMPRESAS) in the issuer's boxes: name, tax id, province and city,
    ''' which the shop's stored TicketBAI data then replaces where it has them.
    ''' </summary>
    Private Sub Cargar_Empresa()
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT nombre, EMP_CIF, EMP_PROVINCIA, EMP_POBLACION FROM EMPRESAS")
        If dr.Read() Then
            txtNombre.Text = IIf(IsDBNull(dr("nombre")), "", dr("nombre"))
            txtNumeroId.Text = IIf(IsDBNull(dr("EMP_CIF")), "", dr("EMP_CIF"))
            txtProvincia.Text = IIf(IsDBNull(dr("EMP_PROVINCIA")), "", dr("EMP_PROVINCIA"))
            txtCiudadOrigen.Text = IIf(IsDBNull(dr("EMP_POBLACION")), "", dr("EMP_POBLACION"))
        End If
        dr.Close()
    End Sub

    ''' <summary>All the data checked: the boxes filled, then the certificate and service checked.</summary>
    Private Function Comprobar_Toda_La_Información(ByVal modoPrueba As Boolean) As Boolean
        Return Chequear_campos_correctos() AndAlso HacerComprobacion(modoPrueba)
    End Function

    ''' <summary>The Hacienda password box starts locked: only the demo or automatic user fills it.</summary>
    Private Sub deshabilitarCajas()
        txtPassHacienda.Enabled = False
    End Sub

End Class
