' Looks up invoice data for a sale and translates printed texts through a translation table. The
' two invoice functions read the first row for the sale from the same view and return an empty
' string when no row or value is found. When a text has no row in the translation table,
' traducirTexto hands it to añadirCaptionTraducciones, which registers it through a stored
' procedure. Each query's reader is closed before the function returns.
Imports Microsoft.Reporting.WinForms
Imports Utilidades
Imports ConexionBD
Imports FacturacionElectronicaPV
Partial Public Class GenerarListado
    'Parámetros

    Public Function ObtenerNumFacturaRD(ByVal bd As ConexionBD.ConexionBD, ByVal numVenta As Long) As String
        Dim numFactura As String = ""
        Dim dtr As DataTableReader
        ' Only the first matching row is read; a missing row or a null NumFactura gives an empty
        ' string.
        dtr = bd.ConsultaBD_DataTableReader("SELECT * FROM V_WFacturaRDSinRectificativas WHERE idVenta = " & numVenta)
        If dtr.Read Then
            numFactura = IIf(IsDBNull(dtr.Item("NumFactura")), "", dtr.Item("NumFactura"))
        End If
        dtr.Close()
        Return numFactura
    End Function
    Public Function ObtenerTipoFacturaRD(ByVal bd As ConexionBD.ConexionBD, ByVal numVenta As Long) As String
        Dim tipoFactura As String = ""
        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader("SELECT * FROM V_WFacturaRDSinRectificativas WHERE idVenta = " & numVenta)
        If dtr.Read Then
            If IsDBNull(dtr.Item("TipoFactura")) = 0 Then
                ' Maps the stored regime key to its label constant; any value not listed leaves
                ' the empty string.
                Select Case (dtr.Item("TipoFactura"))
                    Case enumClaveRegimen.FacEmitidasNoSujetas
                        tipoFactura = FacRDEmitidasNoSujetas
                    Case enumClaveRegimen.FacRecibidasSujetaInversorEspanolEuropeo
                        tipoFactura = FacRDRecibidasSujetaInversorEU
                    Case enumClaveRegimen.FacRecibidasSujetasNoSujetasPorInversionSujeto
                        tipoFactura = FacRDRecibidasSujetaInversorExtracomunitario
                    Case enumClaveRegimen.FacRecibidasSujetasNoSujetasPorInversionSujeto
                        tipoFactura = FacRDRecibidasNOSujetasInversor
                End Select
            End If

        End If
        dtr.Close()
        Return tipoFactura
    End Function
    Public Function traducirTexto(ByVal bd As ConexionBD.ConexionBD, ByVal origen As String) As String
        Dim resultado As String = origen
        ' Single quotes are doubled so a text containing an apostrophe is matched literally inside
        ' the SQL string.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT textoImpresion FROM TablaTraduccion WHERE textoOrigen ='" & Replace(origen, "'", "''") & "'")
        If dtr.Read Then
            If IsDBNull(dtr!textoImpresion) = False Then
                ' A null or empty translation keeps the original text, so the caller always gets
                ' something printable.
                If dtr!textoImpresion.ToString.Length > 0 Then resultado = dtr!textoImpresion.ToString
            End If
        Else
            ' Registration happens only when no row exists; an existing row with empty text is not
            ' registered again.
            añadirCaptionTraducciones(bd, origen)
        End If
        dtr.Close()
        Return resultado
    End Function
    Private Sub añadirCaptionTraducciones(ByVal bd As ConexionBD.ConexionBD, ByVal origen As String)
        Dim idIdioma As Long = 1
        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader("SELECT areasTraduccion FROM Facturaspro_cfg.emp_datosdefecto")
        If dtr.Read Then
            ' The language id is areasTraduccion plus one: 2 gives 3, and null gives 1, the same
            ' as when no row is found.
            idIdioma = IIf(IsDBNull(dtr!areasTraduccion), 0, dtr!areasTraduccion) + 1
        End If
        dtr.Close()
        Call bd.GrabacionBD("CALL TraduccionTextos(" & idIdioma & ",'" & Replace(origen, "'", "''") & "',27333)")
    End Sub

End Class
