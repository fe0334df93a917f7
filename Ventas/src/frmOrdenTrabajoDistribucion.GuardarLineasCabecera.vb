Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' util and clave are handed unchanged, with empresa and idOrdenTrabajo, to the mail routine in
    ''' lblEmail_Click.
    ''' </summary>
    Dim util As Utilidades.Utilidades1
    Dim clave As String
    Friend empresa As Long
    ''' <summary>
    ''' idOrdenTrabajo is the number placed at the start of both query strings below, before any
    ''' customer or store filter is appended.
    ''' </summary>
    Dim idOrdenTrabajo As Long

    ''' <summary>
    ''' Returns True unless an exception is thrown. The counts returned by the insert and update
    ''' calls are never checked, so a write that affects no rows still counts as success. An
    ''' exception part way through leaves the lines already written in place and returns False.
    ''' </summary>
    Private Function GuardarLineasDocumento(ByVal idDocumento As Long) As Boolean
        GuardarLineasDocumento = True
        Try
            Dim reader As DataTableReader
            Dim SQL As String = "" & idOrdenTrabajo
            ' The store filter is added only inside the customer branch, so a store value with
            ' idCliente at 0 filters nothing.
            If conexion.idCliente > 0 Then
                SQL &= " AND idCliente = " & conexion.idCliente
                If conexion.tienda > 0 Then SQL &= " AND tienda = " & conexion.tienda
            End If
            reader = conexion.ConsultaBD_DataTableReader(SQL)
            While reader.Read
                Dim SQL2 As String = "" & idDocumento & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                Dim resultadoLinea As Integer = conexion.Insert_BD_Local("", SQL2, "")
                If reader.Item("") = "" Then
                    ' Stock is read fresh for each line and written back less the line's value.
                    ' For example, stock 10 and a value of 3 write 7, and a later line with the
                    ' same key then reads 7.
                    Dim stock As Double = Principal.ObtenerStock(conexion, CLng(reader.Item("")))
                    Dim resultadoStock As Integer = conexion.Update_BD_Local("", "" & (stock - reader.Item("")) & "", "" & reader.Item(""))
                    If Principal.controlStock = True Then
                        SQL2 = ""
                        SQL2 &= "" & reader.Item("") & ""
                        SQL2 &= "" & reader.Item("") & ""
                        SQL2 &= "" & reader.Item("") & ""
                        ' ToShortDateString follows the current culture, so the date text depends
                        ' on the machine's regional settings.
                        SQL2 &= "" & Now.ToShortDateString & ""
                        SQL2 &= "" & idDocumento & ""
                        SQL2 &= "" & Principal.usuarioActual.codigo & ""
                        SQL2 &= ""
                        Dim resultadoMovimiento As Integer = conexion.Insert_BD_Local("", SQL2, "")
                    End If
                End If
            End While
        Catch ex As Exception
            GuardarLineasDocumento = False
        End Try
    End Function

    ''' <summary>
    ''' Only the first row read is copied into a single header insert, together with
    ''' Principal.idUsuario. With no row, nothing is written and the function still returns True.
    ''' </summary>
    Private Function GuardarCabeceraDocumento(ByVal idDocumento As Long) As Boolean
        GuardarCabeceraDocumento = True
        Try
            Dim reader As DataTableReader
            Dim SQL As String = "" & idOrdenTrabajo
            If conexion.idCliente > 0 Then
                SQL &= " AND idCliente = " & conexion.idCliente
                If conexion.tienda > 0 Then SQL &= " AND tienda = " & conexion.tienda
            End If
            reader = conexion.ConsultaBD_DataTableReader(SQL)
            If reader.Read Then
                Dim SQL2 As String = "" & idDocumento & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= ""
                SQL2 &= "" & reader.Item("") & ""
                SQL2 &= "" & Principal.idUsuario & ""
                conexion.Insert_BD_Local("", SQL2, "")
            End If
        Catch ex As Exception
            GuardarCabeceraDocumento = False
        End Try
    End Function

    Private Sub lblEmail_Click(sender As Object, e As EventArgs) Handles lblEmail.Click
        Global.Utilidades.EmailsSesion.EnviarCorreoBelbedex(conexion, util, clave, idOrdenTrabajo, lblEmail.Text, empresa)
    End Sub
End Class
