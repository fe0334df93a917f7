Partial Public Class frm_Impresoras

    ''' <summary>
    ''' The flag of the country in the header: its image is looked up through settings hidden from
    ''' this copy, so it stays cleared and hidden.
    ''' </summary>
    Private Sub CargarBandera()
        Bandera.Image = Nothing
        Bandera.Visible = False
    End Sub

End Class
