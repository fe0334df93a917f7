' Reads the data that invoice printing needs from the database through a ConexionNet connection: a
' delivery person's short name, a sale's notes, whether to show a QR code and the QR URL. Each
' method builds one SQL query, reads only the first returned row through a DataTableReader, and
' falls back to an empty string or False when there is no row or the value is null. The methods
' share no state and can be called in any order.
Partial Public Class ImprimirFacturaVF_R

    Public Function ObtenerNomRepartidor(bd As ConexionNet, codRepartidor As Long) As String
        Dim res As String = ""

        ' A code of zero or less skips the query and returns an empty string.
        If (codRepartidor > 0) Then

            Dim sqlRepartidor As String = "SELECT * FROM Personas WHERE CodTrabajador = " & codRepartidor

            Dim dtrRepartidor As DataTableReader = bd.ConsultaBD_DataTableReader(sqlRepartidor)

            If (dtrRepartidor.Read()) Then

                Dim segundoApellido As String = ""
                If (Not IsDBNull(dtrRepartidor("SegundoNombre"))) Then
                    If (dtrRepartidor("SegundoNombre").ToString().Length > 0) Then
                        ' Only the first letter of SegundoNombre is appended after a space, so
                        ' Nombre "Ana" with SegundoNombre "Maria" gives "Ana M".
                        segundoApellido = " " & dtrRepartidor("SegundoNombre").Substring(0, 1)
                    End If
                End If

                res = dtrRepartidor("Nombre") & segundoApellido

            End If
            dtrRepartidor.Close()

        End If

        Return res
    End Function

    Public Function ObtenerobservacionesServDomi(bd As ConexionNet, numventa As String) As String
        Dim res As String = ""
        Dim numVentaValor As Long
        ' A sale number that does not parse as a Long returns an empty string before any query
        ' runs.
        If Not Long.TryParse(numventa, numVentaValor) Then
            Return res
        End If
        ' Only sales of series S000 are looked up.
        Dim selectComun As String = "SELECT observaciones FROM facturasclientes WHERE NumSerie = 'S000' AND NumVenta = " & numVentaValor
        Dim dtrComunFac As DataTableReader

        dtrComunFac = bd.ConsultaBD_DataTableReader(selectComun)

        If dtrComunFac.Read Then
            If Not IsDBNull(dtrComunFac("observaciones")) Then
                res = dtrComunFac("observaciones")
            End If
        End If

        dtrComunFac.Close()

        Return res
    End Function


    Public Function MostrarCodQR(bd As ConexionNet) As Boolean
        Dim res As Boolean = False
        Dim select1 As String = "SELECT IFNULL(VerCodQRFacturaCliente, '0') VerCodQRFacturaCliente" &
                                " FROM parametros limit 1"

        Dim dtr1 As DataTableReader = bd.ConsultaBD_DataTableReader(select1)
        If (dtr1.Read()) Then
            Dim valorQR As String = dtr1("VerCodQRFacturaCliente").ToString().Trim()
            ' A null becomes '0' in SQL; "", "0" and "False" in any letter case hide the QR, while
            ' values such as "1" or "True" show it.
            res = (valorQR <> "" AndAlso valorQR <> "0" AndAlso Not String.Equals(valorQR, "False", StringComparison.OrdinalIgnoreCase))
        End If
        dtr1.Close()

        Return res
    End Function


    Public Function ObtenerUrlQR(bd As ConexionNet) As String

        Dim resultado As String = ""

        Dim sqlParam As String = "SELECT URLCodigoQRVerifactu FROM parametros"

        Dim dtrvarParam As DataTableReader = bd.ConsultaBD_DataTableReader(sqlParam)
        If (dtrvarParam.Read()) Then
            ' A null URL becomes an empty string, and only the first row is used.
            resultado = IIf(IsDBNull(dtrvarParam("URLCodigoQRVerifactu")), "", dtrvarParam("URLCodigoQRVerifactu"))
        End If

        Return resultado

    End Function

End Class
