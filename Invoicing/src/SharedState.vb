''' <summary>
''' Holds assembly-wide globals shared by every caller; only Resizer is created up front, and the
''' other fields stay Nothing until assigned.
''' </summary>
Friend Module SharedState
    Public DbConnection As OleDb.OleDbConnection
    Public Database As FacturacionElectronica.ConexionBD
    Public ConnectionString As String
    Public ReportPath As String
    Public Resizer As New FacturacionElectronica.Redimensionar

End Module
