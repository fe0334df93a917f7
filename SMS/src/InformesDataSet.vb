''' <summary>
''' The data set the chart report of frmGrafico reads: table Informes, holding the rows of
''' grafico_envio that GraficoEnvios.CrearGrafico writes (total sends of each month).
''' </summary>
Public Class InformesDataSet
    Inherits DataSet

    Public Sub New()
        Tables.Add(New DataTable("Informes"))
    End Sub

    Public ReadOnly Property Informes As DataTable
        Get
            Return Tables("Informes")
        End Get
    End Property
End Class

Namespace InformesDataSetTableAdapters
    Public Class InformesTableAdapter
        Inherits System.ComponentModel.Component

        Public Property ClearBeforeFill As Boolean = True

        Public Function Fill(ByVal tabla As DataTable) As Integer
            If ClearBeforeFill Then tabla.Clear()
            Using adaptador As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM grafico_envio", App.DatabaseHelpers.SharedConnection)
                Return adaptador.Fill(tabla)
            End Using
        End Function
    End Class
End Namespace
