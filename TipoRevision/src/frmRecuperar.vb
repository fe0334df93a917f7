Imports System.Data.OleDb

''' <summary>
''' Recupera tipos de revisión borrados: frmPrincipal sólo los marca con borrado=1. Devuelve OK
''' cuando se ha recuperado alguno, para que la lista se vuelva a cargar.
''' </summary>
Public Class frmRecuperar

    Private conexionBaseDatos As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        conexionBaseDatos = _bd
        ut = _ut
        InitializeComponent()
    End Sub

    Private Sub frmRecuperar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cargarBorrados()
    End Sub

    ''' <summary>
    ''' Fills the grid with the rows whose borrado is not 0 for the connection's client, sorted by
    ''' name. The recover button is enabled only when at least one row came back, so an empty list
    ''' leaves nothing to act on.
    ''' </summary>
    Private Sub cargarBorrados()
        Dim sql As String = "select codigo, nombre from nombre_tabla where borrado<>0 and cliente=? order by nombre"
        Dim dt As New DataTable
        Using cmd As New OleDbCommand(sql, conexionBaseDatos.conexion)
            ' OleDb parameters are matched by position, not by name, so each "?" gets its value
            ' from the order in which the values are added.
            cmd.Parameters.AddWithValue("?", conexionBaseDatos.idCliente)
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        gridBorrados.DataSource = dt
        cmdRecuperar.Enabled = dt.Rows.Count > 0
    End Sub

    Private Sub cmdRecuperar_Click(sender As Object, e As EventArgs) Handles cmdRecuperar.Click
        ' Without a current row there is no code to restore, so the form stays open and nothing
        ' changes.
        If gridBorrados.CurrentRow Is Nothing Then Exit Sub
        ' The cliente condition limits the update to the connection's client, even when the same
        ' codigo exists for another client. The code value is added before the client, matching
        ' the order of the two "?" placeholders.
        Using cmd As New OleDbCommand("update nombre_tabla set borrado=0 where codigo=? and cliente=?", conexionBaseDatos.conexion)
            cmd.Parameters.AddWithValue("?", CLng(gridBorrados.CurrentRow.Cells("codigo").Value))
            cmd.Parameters.AddWithValue("?", conexionBaseDatos.idCliente)
            cmd.ExecuteNonQuery()
        End Using
        ' On a form shown with ShowDialog, setting DialogResult closes it and returns OK, so the
        ' caller reloads its list.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
