Imports ConexionBD
Imports Utilidades

Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection used for the detail query and for every update in EliminarVinculoComprobante.
    ''' </summary>
    Dim CBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Passed to Principal.ObtenerValorImpuesto for each detail line.
    ''' </summary>
    Dim TieneUnidad As Boolean

#Region "Funciones Privadas"

    Private Sub EliminarVinculoComprobante(ClaveTipoComprobante As String, IDComprobante As Long, Id_DetalleComprobante As Long)

        ' RestaurarIndices runs before any detail is read or updated.
        RestaurarIndices(ClaveTipoComprobante, IDComprobante, Id_DetalleComprobante)

        Dim RecalcularPorMaquina As String = A.I_SysConfig.obtenerValorConfiguracion(29365)
        Dim CalcularPorLinea As Boolean = A.F_Configuracion.RedondearDecimalesTotalPrecio(96416)
        Dim CampoRedondeo As String = ""

        ' The voucher type selects CampoRedondeo. It names both the table queried and the table
        ' updated. A type matching no branch leaves it empty.
        If ClaveTipoComprobante = A.I_SysConfig.obtenerValorConfiguracion(19978) Then
            CampoRedondeo = A.I_SysConfig.obtenerValorConfiguracion(29484)
            CalcularPorLinea = A.F_Configuracion.RedondearDecimalesTotalPrecio(96428)

        ElseIf ClaveTipoComprobante = A.I_SysConfig.obtenerValorConfiguracion(7096) Then
            CampoRedondeo = A.I_SysConfig.obtenerValorConfiguracion(38052)

        ElseIf ClaveTipoComprobante = A.I_SysConfig.obtenerValorConfiguracion(5168) Then
            CampoRedondeo = A.I_SysConfig.obtenerValorConfiguracion(13095)

        ElseIf ClaveTipoComprobante = A.I_SysConfig.obtenerValorConfiguracion(5202) Then
            CampoRedondeo = A.I_SysConfig.obtenerValorConfiguracion(38083)

        ElseIf ClaveTipoComprobante = A.I_SysConfig.obtenerValorConfiguracion(11733) Then
            CampoRedondeo = A.I_SysConfig.obtenerValorConfiguracion(69364)
        End If

        ' The query is built from configured fragments, CampoRedondeo and the voucher id. The type
        ' checked next filters by the detail id instead.
        Dim ConsultaDetalles As String = A.I_SysConfig.obtenerValorConfiguracion(38112) & CampoRedondeo & A.I_SysConfig.obtenerValorConfiguracion(92652) & CStr(IDComprobante)

        If ClaveTipoComprobante = A.I_SysConfig.obtenerValorConfiguracion(11733) Then
            ConsultaDetalles = A.I_SysConfig.obtenerValorConfiguracion(38112) & CampoRedondeo & A.I_SysConfig.obtenerValorConfiguracion(93745) & CStr(Id_DetalleComprobante)
        End If

        Dim Lector As DataTableReader = CBD.ConsultaBD_DataTableReader(ConsultaDetalles)

        While Lector.Read

            ' Each column falls back to a configured default when it is DBNull. IIf evaluates both
            ' arguments, so the column is read either way.
            Dim Cantidad As Long = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(8486))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96472), Lector(A.I_SysConfig.obtenerValorConfiguracion(8486)))
            Dim Precio As String = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(8501))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96476), Lector(A.I_SysConfig.obtenerValorConfiguracion(8501)))
            Dim Impuesto As String = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(8520))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96480), Lector(A.I_SysConfig.obtenerValorConfiguracion(8520)))

            ' A tax value longer than the configured length is cut with Substring to a configured
            ' start and length.
            If Impuesto.Length > A.F_Configuracion.RedondearDecimalesTotalPrecio(96484) Then
                Impuesto = Impuesto.Substring(A.F_Configuracion.RedondearDecimalesTotalPrecio(96488), A.F_Configuracion.RedondearDecimalesTotalPrecio(96492))
            End If

            Dim PrecioCosto As Double = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(3564))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96496), Lector(A.I_SysConfig.obtenerValorConfiguracion(3564)))
            Dim Descuento As Double = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(3633))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96500), Lector(A.I_SysConfig.obtenerValorConfiguracion(3633)))
            Dim Stock As Double = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(8543))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96504), Lector(A.I_SysConfig.obtenerValorConfiguracion(8543)))
            Dim StockPC As Double = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(8568))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96508), Lector(A.I_SysConfig.obtenerValorConfiguracion(8568)))
            Dim ArticuloDescripcion As String = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(8581))), A.I_SysConfig.obtenerValorConfiguracion(92691), Lector(A.I_SysConfig.obtenerValorConfiguracion(8581)))
            Dim ID_Articulo As Integer = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(3338))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96512), Lector(A.I_SysConfig.obtenerValorConfiguracion(3338)))
            Dim TotalVenta As Double = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(3662))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96516), Lector(A.I_SysConfig.obtenerValorConfiguracion(3662)))
            Dim PrecioUnidadesArticulo As Double = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(6026))), A.F_Configuracion.RedondearDecimalesTotalPrecio(96520), Lector(A.I_SysConfig.obtenerValorConfiguracion(6026)))
            ' StockPC is recomputed and replaces the value read. Descuento -2, PrecioCosto 5 and
            ' TotalVenta 4 give 2 × 5 − 4 = 6.
            StockPC = System.Math.Abs(Descuento) * PrecioCosto - TotalVenta
            ' TipoIVA is read from the same column as ArticuloDescripcion, with a different
            ' fallback. It then keys the update's WHERE clause.
            Dim TipoIVA As String = IIf(IsDBNull(Lector(A.I_SysConfig.obtenerValorConfiguracion(8581))), A.I_SysConfig.obtenerValorConfiguracion(8683), Lector(A.I_SysConfig.obtenerValorConfiguracion(8581)))
            ' The value read into PrecioUnidadesArticulo is replaced here by the tax value
            ' computed from the absolute StockPC and Stock, then formatted.
            PrecioUnidadesArticulo = Principal.ObtenerValorImpuesto(TieneUnidad, System.Math.Abs(StockPC), Stock)
            PrecioUnidadesArticulo = A.Text.F_FormatoCantidades(PrecioUnidadesArticulo)

            Try

                Dim CantidadesActualizar As String = ""
                ' Four assignments are appended: StockPC, PrecioUnidadesArticulo, Stock and
                ' TotalVenta. Each is followed by the same configured separator.
                CantidadesActualizar &= A.I_SysConfig.obtenerValorConfiguracion(12773) & StockPC & A.I_SysConfig.obtenerValorConfiguracion(9769)
                CantidadesActualizar &= A.I_SysConfig.obtenerValorConfiguracion(10624) & PrecioUnidadesArticulo & A.I_SysConfig.obtenerValorConfiguracion(9769)
                CantidadesActualizar &= A.I_SysConfig.obtenerValorConfiguracion(12788) & Stock & A.I_SysConfig.obtenerValorConfiguracion(9769)
                CantidadesActualizar &= A.I_SysConfig.obtenerValorConfiguracion(10643) & TotalVenta & A.I_SysConfig.obtenerValorConfiguracion(9769)

                ' The update for the same voucher type as the query is keyed by detail id; the
                ' others use the voucher id. Both also match the article and TipoIVA.
                If ClaveTipoComprobante = A.I_SysConfig.obtenerValorConfiguracion(11733) Then
                    CBD.Update_BD_Local(CampoRedondeo, CantidadesActualizar, A.I_SysConfig.obtenerValorConfiguracion(12639) & Id_DetalleComprobante & A.I_SysConfig.obtenerValorConfiguracion(38180) & ID_Articulo & A.I_SysConfig.obtenerValorConfiguracion(93834) & TipoIVA & A.I_SysConfig.obtenerValorConfiguracion(13312))
                Else
                    CBD.Update_BD_Local(CampoRedondeo, CantidadesActualizar, A.I_SysConfig.obtenerValorConfiguracion(12306) & IDComprobante & A.I_SysConfig.obtenerValorConfiguracion(38180) & ID_Articulo & A.I_SysConfig.obtenerValorConfiguracion(93834) & TipoIVA & A.I_SysConfig.obtenerValorConfiguracion(13312))
                End If

            Catch ex As Exception
                ' The reader is closed before the rethrow. Throw without an argument keeps the
                ' original stack trace.
                Lector.Close()
                Throw
            End Try
        End While
        ' This closes the reader on a normal exit from the loop.
        Lector.Close()

    End Sub

#End Region

End Class
