' Looks up per-invoice amounts and a card number for a ticket, each by building a SQL query from
' the series and invoice number and reading only the first row returned through NConexion.
' ImporteaPagarDesglose reads the amount to pay and, only when it is positive, asks
' ObtenerTipoCupon for the cash amount of the type-32 payment line. The three amount functions
' catch errors and return 0, while GetTarjeta lets errors propagate.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports BotonAyuda
Imports ComprobacionQR
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports ThoughtWorks.QRCode.Codec
Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Connection used by every query here; none of these functions assigns it, so it must be set
    ''' before any of them runs.
    ''' </summary>
    Dim NConexion As ConexionNet

    ''' <summary>
    ''' TipoCuponOutput stays unchanged when there is no row, the amount is null, or it is not
    ''' positive, so the caller must initialize it.
    ''' </summary>
    Private Function ImporteaPagarDesglose(ByVal Serie As String, ByVal Numero As Long, ByRef TipoCuponOutput As Integer) As Double
        Dim ImportePagar As Double = 0.0
        Try

            Dim sqlImporte As String = "SELECT ImporteaPagar FROM FACTURASVF_C WHERE Serie='" & Replace(Serie, "'", "''") & "' AND Factura=" & Numero

            Dim dr As DataTableReader = NConexion.ConsultaBD_DataTableReader(sqlImporte)
            If dr.Read() Then
                If Not IsDBNull(dr(0)) Then
                    ImportePagar = dr(0)
                    If ImportePagar > 0 Then
                        ' The Double from ObtenerTipoCupon is converted to Integer with banker's
                        ' rounding, so 12.5 becomes 12 and 13.5 becomes 14.
                        TipoCuponOutput = ObtenerTipoCupon(Numero, Serie)
                    End If
                End If
            End If
            dr.Close()

        Catch ex As Exception
            ImportePagar = 0
        End Try
        Return ImportePagar
    End Function

    Private Function ObtenerTipoCupon(ByVal Numero As Long, ByVal Serie As String) As Double
        Dim TipoSerie As String = "V"
        ' The comparison ignores case, so "FV" or "fv" map to payment series "F"; every other
        ' series, including "FVA", maps to "V".
        If Serie.ToLower = "fv" Then
            TipoSerie = "F"
        End If

        Dim importeacuentaVALE As Double = 0.0
        Try
            Dim sqlTipoCupon As String = "SELECT ImporteEnCajaAlAbonarseFactura FROM FACTURASVF_CPAGO WHERE TipoDePago = 32 and Serie='" & TipoSerie & "' and Factura=" & Numero

            Dim dr As DataTableReader = NConexion.ConsultaBD_DataTableReader(sqlTipoCupon)
            If dr.Read() Then
                If Not IsDBNull(dr(0)) Then
                    importeacuentaVALE = dr(0)
                End If
            End If
            dr.Close()
        Catch ex As Exception
            importeacuentaVALE = 0
        End Try

        Return importeacuentaVALE
    End Function

    Private Function SubTotales(ByVal Serie As String, ByVal Numero As Long) As Double
        Dim valor As Double = 0.0
        Try
            Dim sqlSubTotales As String = "SELECT Totales FROM FACTURASVF_C WHERE Serie='" & Replace(Serie, "'", "''") & "' AND Factura=" & Numero

            Dim dr As DataTableReader = NConexion.ConsultaBD_DataTableReader(sqlSubTotales)
            If dr.Read() Then
                If Not IsDBNull(dr(0)) Then
                    valor = dr(0)
                End If
            End If
            dr.Close()
        Catch ex As Exception
            valor = 0
        End Try
        Return valor
    End Function

    Private Function GetTarjeta(ByVal Numero As Long, ByVal Parametro As String) As String
        Dim strTarjeta As String = ""
        Dim sqlTarjeta As String = ""
        ' This comparison is case-sensitive, and any value other than "FV" or "FVA" returns an
        ' empty string without a query.
        If Parametro = "FV" Then
            sqlTarjeta = "SELECT NumTarjeta, NUMTARJ from TARJETASCLIENTEOCASIONAL WHERE Factura = " & Numero
            Dim dr As DataTableReader = NConexion.ConsultaBD_DataTableReader(sqlTarjeta)
            If dr.Read() Then
                ' A non-null, non-empty NumTarjeta takes priority; otherwise NUMTARJ is used, so a
                ' null NumTarjeta and a NUMTARJ of "1234" give "1234".
                strTarjeta = IIf(IsDBNull(dr("NumTarjeta")), "", dr("NumTarjeta"))
                If strTarjeta.Length = 0 Then
                    strTarjeta = dr("NUMTARJ")
                End If
            End If
            dr.Close()
        ElseIf Parametro = "FVA" Then
            sqlTarjeta = "SELECT NUMTARJ from TARJETASA WHERE FACTURA = " & Numero
            Dim dr As DataTableReader = NConexion.ConsultaBD_DataTableReader(sqlTarjeta)
            If dr.Read() Then
                strTarjeta = dr("NUMTARJ")
            End If
            dr.Close()
        End If
        Return strTarjeta
    End Function


End Class
