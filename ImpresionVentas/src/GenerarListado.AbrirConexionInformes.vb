' Opens an OLE DB connection for reports, choosing its connection string by what the main
' connection string contains.
Imports System.Data.OleDb

Partial Public Class GenerarListado

#Region "Facturas"

    Private Function AbrirConexionInformes() As OleDbConnection
        Dim rutaFichero As String = Lookups.StringTable.GetString(112978) & Application.StartupPath & Lookups.StringTable.GetString(113071)
        ' The check is case-insensitive because the main connection string is lowercased first; a
        ' match replaces the startup-path string entirely.
        If LCase(_connection.conexion.ConnectionString).Contains(Lookups.StringTable.GetString(113160)) Then
            rutaFichero = Lookups.StringTable.GetString(113179)
        End If
        Dim conInformes As New OleDbConnection(rutaFichero)
        ' Returned open, so the caller owns closing it.
        conInformes.Open()
        Return conInformes
    End Function

#End Region

End Class
