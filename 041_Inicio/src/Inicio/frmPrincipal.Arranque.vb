Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipal
    ' Provisional: el constructor de frmPrincipal.2.vb mientras ese archivo está fuera de la
    ' compilación (abre Configuracion y Mantenimiento, que aún no compilan). Con la misma validación
    ' de licencia. Se borra cuando entre frmPrincipal.2.vb.
    Public Sub New(ByVal con As OleDbConnection)
        InitializeComponent()
        Dim licencia As New LicenseManager(StringTable.ReadEncodedString(2683), con, StartupModule.ProductCode, StartupModule.ProcessorId)
        licencia.ValidateLicense()
    End Sub
End Class
End Namespace
