' Builds a comma-separated list of VAT percentages for an invoice and computes a VAT amount from a
' base. ObtenerDesgloseIVA reads the invoice's rows from one of two views and passes each row's
' VAT value to ObtenerIvaBase for a percentage, and ObtenerIvaEnBase applies that same lookup to
' an amount. Every query goes through the shared cConexion field, so it must be assigned before
' any call.
Imports ConexionBD.ConexionBD
Imports Utilidades.Cadenas
Imports System.Data
Imports Utilidades.Miscelanea
Imports Utilidades.Moneda
Partial Public Class GenerarListado
    Private cConexion As ConexionBD.ConexionBD

    Private Function ObtenerDesgloseIVA(nfactura As Long, ListadoA4 As String) As String
        Dim vista, tabla, resp As String
        vista = Tablas.vDesgloseIVAViews.Iva_VistaFac
        If ListadoA4 = Tablas.ConfiguracionNombres.si Then vista = Tablas.vDesgloseIVAViews.Iva_VistaFacA4
        resp = ""
        tabla = "SELECT * FROM " & vista & " WHERE " & Tablas.vDesgloseIVAConsultaVistaFac.IdFactura & "=" & nfactura
        Dim dr As DataTableReader = cConexion.ConsultaBD_DataTableReader(tabla)
        ' Every row is read, and nothing is added when no row exists or the looked-up
        ' rate is zero.
        While dr.Read
            Dim ivaf As Double = IIf(IsDBNull(dr.Item(Tablas.vDesgloseIVAConsultaVistaFac.Iva)), 0, dr.Item(Tablas.vDesgloseIVAConsultaVistaFac.Iva))
            Dim valiva As Double = ObtenerIvaBase(ivaf)
            If valiva > 0 Then resp = resp & valiva & "%, "
        End While
        dr.Close()
        ' Drops the trailing ", ", so rates 21 and 10 give "21%, 10%" and no rates give an empty
        ' string.
        If resp.Length > 0 Then resp = resp.Substring(0, resp.Length - 2)
        Return resp
    End Function
    Private Function ObtenerIvaBase(num_fac As String) As Double
        Dim resp As Double = 0
        ' The argument becomes text with quotes doubled and is matched against idFactura; only the
        ' first row counts, and null or no row yields 0.
        Dim tabla As String = "SELECT " & Tablas.vDesgloseIVATotalIvaViews.PorcentajeIVA & " FROM " & Tablas.vDesgloseIVATotalIvaViews.Iva_VistaTotalIvaFac & " WHERE " & Tablas.vTotalesFacturasPorCobrarNSimpleViews.idFactura & " ='" & num_fac.Replace("'", "''") & "'"
        Dim dr As DataTableReader = cConexion.ConsultaBD_DataTableReader(tabla)
        If dr.Read Then
            resp = IIf(IsDBNull(dr.Item(Tablas.vDesgloseIVATotalIvaViews.PorcentajeIVA)), 0, dr.Item(Tablas.vDesgloseIVATotalIvaViews.PorcentajeIVA))
        End If
        dr.Close()
        Return resp
    End Function
    Private Function ObtenerIvaEnBase(BaseIVA As Double, valor As Double) As Double
        Dim ivafac As Double = ObtenerIvaBase(BaseIVA)
        Dim iva As Double = 0
        If ivafac > 0 Then
            ' For example, valor 200 at 21 percent gives 42.
            iva = valor * (ivafac / 100)
        End If
        Return iva
    End Function

End Class
