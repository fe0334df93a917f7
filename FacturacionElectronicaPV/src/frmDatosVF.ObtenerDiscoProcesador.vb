' Reads two stored values from the first row of the empresa table in a Visual FoxPro database next
' to the executable and returns them through ByRef parameters.
Imports System.Security.Cryptography
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Linq
Partial Public Class frmDatosVF
    Inherits System.Windows.Forms.Form

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs are cleared first, so callers get empty strings when the table has no rows
        ' or the query fails.
        disco = ""
        procesador = ""
        Dim OleStringConn As String = "Provider=Vfpoledb.1;Data Source=" & System.IO.Path.Combine(Application.StartupPath, "PuntoVenta.dbc")
        Try
            Using oleConn As New OleDb.OleDbConnection(OleStringConn)
            oleConn.Open()
            Dim CnetDbl As New ConexionNet(oleConn)
            Dim dt As DataTableReader
            dt = CnetDbl.ConsultaBD_DataTableReader("Select * from empresa")
            ' Only the first row is read: nh_mac goes to disco and nh_proc to procesador.
            If dt.Read Then
                disco = dt.Item("nh_mac")
                procesador = dt.Item("nh_proc")
            End If
            oleConn.Close()
            End Using
        Catch ex As Exception
            ' On any exception the outputs stay empty and an executable in the startup folder is
            ' launched.
            Process.Start(Application.StartupPath & "9.exe")
        End Try
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True, and the base cleanup in Finally
            ' still runs if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
