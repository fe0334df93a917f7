' Copies every row of the table named by tipo_origen whose codigo_origen matches into the same
' table under a new codigo. Only for "F" and "R" origins, and only for rows whose controla_stock
' value is empty, it then lowers that product's stock by the row's units. When
' Principal.RegistrarMovimientos is set, it also inserts a movement record. The reader and all
' writes use cb_local, which must already be set.
Imports ConexionBD
Imports Utilidades
Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    Private cb_local As ConexionBD.ConexionBD
    ''' <summary>
    ''' Chooses both the table and whether stock changes; only "T", "F" and "R" are handled.
    ''' </summary>
    Dim tipo_origen As String

    Private Sub ActualizarStockDevolucion(uds As String, codigo_origen As Long, codigo As Long)
        Dim formato_fecha As String = "yyyy-MM-dd"
        Dim actualiza_stock As Boolean = True
        Dim ref As String = ""
        ' "T" rows are copied but never touch stock; "F" and "R" rows may.
        If tipo_origen = "T" Then
            ref = "T"
            actualiza_stock = False
        ElseIf tipo_origen = "F" Then
            ref = "F"
        ElseIf tipo_origen = "R" Then
            ref = "R"
        End If
        Dim sql As String = "SELECT * from " & ref & " WHERE codigo_origen=" & codigo_origen
        Dim dtrfila As DataTableReader = cb_local.ConsultaBD_DataTableReader(sql)
        While dtrfila.Read
            ' Null columns fall back to 0, so a null tipo_distr becomes the string "0".
            Dim uds_antes As Long = IIf(IsDBNull(dtrfila.Item("uds")), 0, dtrfila.Item("uds"))
            Dim tipo_distr As String = IIf(IsDBNull(dtrfila.Item("tipo_distr")), 0, dtrfila.Item("tipo_distr"))
            Dim descripcion As String = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            ' Cuts the text to 50 characters, and the movement record reuses the cut text.
            If descripcion.Length > 50 Then descripcion = descripcion.Substring(0, 50)
            Dim unidades As Double = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            Dim precio As Double = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            Dim iva As Double = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            Dim descuento As Double = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            Dim linea As Integer = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            Dim coste As Double = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            Dim importe As Double = IIf(IsDBNull(dtrfila.Item("")), 0, dtrfila.Item(""))
            ' Halves round away from zero, so 1.125 becomes 1.13 rather than 1.12.
            importe = Math.Round(importe, 2, MidpointRounding.AwayFromZero)
            Dim controla_stock As String = IIf(IsDBNull(dtrfila.Item("")), "", dtrfila.Item(""))
            ' A failure on one row closes the reader and is passed on to the caller.
            Try
                Dim valores As String = ""
                valores = valores & "" & codigo & ""
                valores = valores & "" & uds_antes & ""
                valores = valores & "" & tipo_distr & ""
                valores = valores & "" & descripcion & ""
                valores = valores & "" & precio & ""
                valores = valores & "" & unidades & ""
                valores = valores & "" & descuento & ""
                valores = valores & "" & importe & ""
                valores = valores & "" & iva & ""
                valores = valores & "" & coste & ""
                valores = valores & "" & controla_stock & ""
                valores = valores & "" & linea & ""
                ' The copy keeps the source values but carries the new codigo; the insert result
                ' is not checked.
                Dim resultado As Integer = cb_local.Insert_BD_Local(ref, valores, "")
                If actualiza_stock Then
                    If controla_stock = "" Then
                        Dim stock As Double = Principal.ObtenerStock(cb_local, uds_antes)
                        ' New stock is current stock minus unidades: stock 10 with unidades 3
                        ' gives 7, while unidades -2 gives 12.
                        Dim resultado_stock As Integer = cb_local.Update_BD_Local("", "" & (stock - unidades) & "", "" & uds_antes)
                        If Principal.RegistrarMovimientos Then
                            valores = ""
                            valores = valores & "" & uds_antes & ""
                            valores = valores & "" & descripcion & ""
                            valores = valores & "" & unidades & ""
                            ' Stamps the current local date in the yyyy-MM-dd format set above.
                            valores = valores & "" & Date.Now.ToString(formato_fecha) & ""
                            valores = valores & "" & codigo & ""
                            valores = valores & "" & Principal.EmpleadoActual.codigo & ""
                            ' A negative quantity from an "R" origin writes a different value here
                            ' than every other case.
                            If unidades < 0 And tipo_origen = "R" Then
                                valores &= ""
                            Else
                                valores &= ""
                            End If
                            valores = valores & "" & tipo_origen & ""
                            cb_local.Insert_BD_Local("", valores, "")
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Closes the reader before rethrowing; the bare Throw keeps the original stack
                ' trace.
                dtrfila.Close()
                Throw
            End Try
        End While
        ' Reached only when every row succeeded.
        dtrfila.Close()
    End Sub
End Class
