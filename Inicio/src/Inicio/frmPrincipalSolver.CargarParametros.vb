Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipalSolver
    ''' <summary>
    ''' Lo que el constructor carga tras colorear y redimensionar el menú: el logotipo de la empresa
    ''' (DatosEmpresa.Logotipo, un archivo de imagen) en la bandera de la cabecera, oculta si no hay.
    ''' </summary>
    Private Sub CargarParametros()
        Bandera.Visible = False
        Using cmd As New OleDbCommand("SELECT Logotipo FROM DatosEmpresa", StartupModule.Connection)
            Dim logo As Object = cmd.ExecuteScalar()
            If logo IsNot Nothing AndAlso Not IsDBNull(logo) AndAlso IO.File.Exists(CStr(logo)) Then
                Bandera.Load(CStr(logo))
                Bandera.Visible = True
            End If
        End Using
    End Sub
End Class
End Namespace
