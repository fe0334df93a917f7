Imports System.Data.OleDb

''' <summary>
''' The report data the listings leave in the Informes and SubInformes tables, read back for the
''' report viewer (frmGrafico_tpv) through the program's connection.
''' </summary>
Public Class InformesDataSet
    Inherits DataSet

    Public ReadOnly Property Informes As DataTable
    Public ReadOnly Property SubInformes As DataTable

    Public Sub New()
        DataSetName = "InformesDataSet"
        ' Tables.Add creates each table empty, with no columns. Fill later takes the columns from
        ' the query result, and these names are also the database tables Fill reads.
        Informes = Tables.Add("Informes")
        SubInformes = Tables.Add("SubInformes")
    End Sub
End Class

Namespace InformesDataSetTableAdapters

    Public Class InformesTableAdapter
        Inherits System.ComponentModel.Component
        Public Property ClearBeforeFill As Boolean = True

        ''' <summary>
        ''' Reads every row and column of the database table named by tabla.TableName through the
        ''' program's connection, and returns the count of rows the adapter added.
        ''' </summary>
        Public Overridable Function Fill(ByVal tabla As DataTable) As Integer
            ' When this is False, a second Fill appends the same rows again unless the table has a
            ' primary key to merge on.
            If ClearBeforeFill Then tabla.Clear()
            Using adaptador As New OleDbDataAdapter("SELECT * FROM " & tabla.TableName, Principal.con)
                Return adaptador.Fill(tabla)
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Shares Fill unchanged, so the table it reads depends only on the table passed in.
    ''' </summary>
    Public Class SubInformesTableAdapter
        Inherits InformesTableAdapter
    End Class

    ''' <summary>
    ''' Only stores adapters and options as properties. Nothing in this class calls them.
    ''' </summary>
    Public Class TableAdapterManager
        Inherits System.ComponentModel.Component

        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
            UpdateInsertDelete = 1
        End Enum

        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property InformesTableAdapter As InformesTableAdapter
        Public Property SubInformesTableAdapter As SubInformesTableAdapter
        Public Property ListadosTemporalTableAdapter As InformesTableAdapter
        Public Property UpdateOrder As UpdateOrderOption
    End Class

End Namespace
