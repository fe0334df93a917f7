' Two helpers look up details of the gift card used in a sale, identified by its sale number. Each
' builds its table names by inserting the suffix in tabla, reads only the first row returned, and
' closes the reader before returning.
Imports System.Drawing.Printing

Partial Public Class Imprimir
#Region "Funciones"

    Private Function ObtenerNomFormaPagoTarjetaRegalo(ByVal numventa As Long, ByVal tabla As String) As String
        Dim nombre As String = ""
        ' The suffix goes between the two name parts, so tabla "X" queries
        ' ftarjetasregaloXfsalidas. The sale number is appended to the SQL text directly.
        Dim c As String = "SELECT ftipospago.desformapago FROM ftarjetasregalo" & tabla & "fsalidas LEFT JOIN ftarjetasregalo ON ftarjetasregalo" & tabla & "fsalidas.CodTarjetaRegalo = ftarjetasregalo.CodTarjetaRegalo LEFT JOIN ftipospago ON ftarjetasregalo.CodTipoPago = ftipospago.CodTipoPago WHERE ftarjetasregalo" & tabla & "fsalidas.NumVenta = " & numventa
        Dim dr As DataTableReader
        dr = _database.ConsultaBD_DataTableReader(c)
        If dr.Read Then
            nombre = dr("desformapago").ToString()
            ' The lowercased text is matched, so any description containing "arjeta" becomes
            ' "Tarj.Regalo". With no row, the empty string is returned.
            If LCase(nombre).Contains("arjeta") Then
                nombre = "Tarj.Regalo"
            End If
        End If
        dr.Close()
        Return nombre
    End Function

    Private Function ObtenerTipoAbono(ByVal numventa As Long, ByVal tabla As String) As String
        ' "VENTA" is kept when no row exists or when the LEFT JOIN finds no entry and CodTipoFac
        ' is null.
        Dim abono As String = "VENTA"
        Dim c As String = "SELECT fentradas" & tabla & "fsalidas.CodTipoFac FROM ftarjetasregalo" & tabla & "fsalidas LEFT JOIN fentradas" & tabla & "fsalidas ON ftarjetasregalo" & tabla & "fsalidas.CodEntrada = fentradas" & tabla & "fsalidas.CodEntrada WHERE ftarjetasregalo" & tabla & "fsalidas.NumVenta = " & numventa
        Dim dr As DataTableReader
        dr = _database.ConsultaBD_DataTableReader(c)
        If dr.Read Then
            If IsDBNull(dr("CodTipoFac")) = False Then
                abono = dr("CodTipoFac")
            End If
        End If
        dr.Close()
        Return abono
    End Function

#End Region

End Class
