' Stores the invoice path typed in ct_FacturaPymes into DatosEmpresa.Fichero_Bd, but only when the
' first stored value is exactly 50 characters long.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Management
Imports System.Net.Mail
Imports System.Web
Imports System.Drawing.Printing
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Sub CargarDatosTipoPrograma()
        Dim RutaFac As String = ct_FacturaPymes.Text ' traigo la ruta de facturas
        Dim sqlgestion As String

        sqlgestion = "Select * from DatosEmpresa"
        Dim CONGestion As OleDbCommand = New OleDbCommand(sqlgestion, StartupModule.Connection)
        Dim RDRGestion As OleDbDataReader
        RDRGestion = CONGestion.ExecuteReader()
        If (RDRGestion.Read()) Then
            ' Only the first row decides, and an empty table skips the update.
            If RDRGestion("Fichero_Bd").ToString.Length = 50 Then
                ' There is no WHERE clause, so every row gets the new path.
                sqlgestion = "update DatosEmpresa set Fichero_Bd = ?"
                CONGestion = New OleDbCommand(sqlgestion, StartupModule.Connection)
                ' Each \' becomes Ñ, and a backslash is appended, so C:\Fac becomes C:\Fac\.
                CONGestion.Parameters.AddWithValue("@Fichero_Bd", Replace(RutaFac, "\'", "Ñ", 1, -1, CompareMethod.Text) & "\")
                CONGestion.ExecuteNonQuery()
                CONGestion.Dispose()
            End If
        End If
        ' This frees the shared connection for later commands.
        RDRGestion.Close()
        CONGestion.Dispose()
    End Sub

End Class
End Namespace
