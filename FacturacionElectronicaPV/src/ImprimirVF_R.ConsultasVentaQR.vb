' Reads single values from the database for printing a sale receipt: a padded text line, totals,
' tip, delivery person, home-delivery notes and QR settings. Each public method takes a
' ConexionNet, builds a SQL string, reads only the first row of a DataTableReader, closes the
' reader, and returns 0, an empty string or False when there is no row or the value is null.
' ObtenerValorDeParbl uses the conn field instead, so conn must be set before it is called.
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Partial Public Class ImprimirVF_R

    Private conn As ConexionNet

#Region "Funciones Privadas"

    ''' <summary>
    ''' Builds a fixed-width line. texto is cut or right-padded with spaces to cantidadTotal minus
    ''' 20. caracRelleno is left-padded to 9 characters, then comes one space, then textoI
    ''' left-padded to 10. Longer pad values are not cut. Example: cantidadTotal 40, texto "Pan",
    ''' caracRelleno "2" and textoI "1.50" give "Pan" plus 17 spaces, 8 spaces and "2", a space,
    ''' then 6 spaces and "1.50", which is 40 characters.
    ''' </summary>
    Private Function RellenarCampo(cantidadTotal As Integer, texto As String, caracRelleno As String, textoI As String) As String
        While Len(textoI) < 10
            textoI = " " & textoI
        End While
        While Len(caracRelleno) < 9
            caracRelleno = " " & caracRelleno
        End While
        Dim cantO As Integer
        cantO = cantidadTotal - 20

        If Len(texto) >= cantO Then
            texto = Mid(texto, 1, cantO)
        Else
            While Len(texto) < cantO
                texto = texto & " "
            End While
        End If

        Return texto & caracRelleno & " " & textoI
    End Function

    ''' <summary>
    ''' Gives the valor of the PARBLV1 row with this id, or an empty string when the row or the
    ''' value is missing.
    ''' </summary>
    Private Function ObtenerValorDeParbl(id As Long) As String
        Dim res As String = ""
        Dim consulta As String = ""
        consulta = "SELECT valor FROM PARBLV1 WHERE id = " & id
        Dim dt As DataTableReader = conn.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then
            res = IIf(IsDBNull(dt("valor")), "", dt("valor"))
        End If
        dt.Close()
        Return res
    End Function

#End Region

    Public Function ObtenerTotalSinDescuentos(bd As ConexionNet, numVenta As Long, tabla As String) As Double
        Dim res As Double = 0
        ' A numVenta of -1 or less skips the query and returns 0.
        If numVenta > -1 Then
            Dim consulta As String = "SELECT tot_sinDts FROM " + tabla + " WHERE num_venta = " & numVenta
            If tabla.ToUpper = "SERIEVENTAC" Then
                consulta = "SELECT tot_sinDts FROM " + tabla + " WHERE num_venta = " & numVenta

            End If

            Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
            If dt.Read Then
                res = IIf(IsDBNull(dt("tot_sinDts")), 0, dt("tot_sinDts"))
            End If
            dt.Close()
        End If
        Return res
    End Function

    ''' <summary>
    ''' Gives 0 when the sale has no ventaC row or its Propina is null.
    ''' </summary>
    Public Function ObtenerPropina(bd As ConexionNet, numventa As Long) As Double
        Dim res As Double = 0
        Dim consulta As String = "select Propina from ventaC where num_venta = " & numventa
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then
            If Not IsDBNull(dt("Propina")) Then
                res = dt("Propina")
            End If
        End If
        dt.Close()
        Return res
    End Function

    Public Function ObtenerNomRepartidor(bd As ConexionNet, codRepartidor As Long) As String
        Dim res As String = ""
        ' Codes of 0 or less return an empty string without querying.
        If codRepartidor > 0 Then
            Dim consulta As String = "exec obtenerNomRepartidor " & codRepartidor
            Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
            If dt.Read Then
                Dim nombre As String = ""
                If Not IsDBNull(dt("nombre")) Then
                    ' Only the first letter of the name is kept, so cod_comercial 12 with name
                    ' "Ana" gives "12 A".
                    If dt("nombre").ToString.Length > 0 Then nombre = " " & dt("nombre").Substring(0, 1)
                End If
                res = dt("cod_comercial") & nombre
            End If
            dt.Close()
        End If
        Return res
    End Function

    Public Function ObtenerobservacionesServDomi(bd As ConexionNet, numventa As String) As String
        Dim res As String = ""
        Dim numero As Long
        ' A numventa that is not numeric returns an empty string before any query, and only the
        ' parsed Long goes into the SQL text.
        If Not Long.TryParse(numventa, numero) Then Return res
        Dim consulta As String = "select observaciones from ventaC where num_venta = " & numero
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then
            If Not IsDBNull(dt("observaciones")) Then
                res = dt("observaciones")
            End If
        End If
        dt.Close()
        Return res
    End Function

    Public Function MostrarCodQR(bd As ConexionNet) As Boolean
        Dim res As Boolean = False
        ' Gives True only if row 86 exists with valor 'S'; a missing row or any other value gives
        ' False.
        Dim consulta As String = "select * from PARBLV1 where id = 86 and valor = 'S'"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then
            res = True
        End If
        dt.Close()
        Return res
    End Function

    Public Function ObtenerUrlQR(bd As ConexionNet) As String
        Dim res As String = ""
        ' The QR address is the valor of row 87, or empty when that row or its value is missing.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("select * from PARBLV1 where id = 87")
        If dt.Read Then
            res = IIf(IsDBNull(dt("valor")), "", dt("valor"))
        End If
        dt.Close()
        Return res
    End Function

End Class
