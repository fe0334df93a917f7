' Controls that frmHistoricoTalleres's code uses (or whose events it handles) and no file declared.

Partial Class frmHistoricoTalleres

    Friend WithEvents btnEliminar As System.Windows.Forms.Button

End Class

Partial Public Class frmHistoricoTalleres

    ''' <summary>
    ''' The workshop's documents of the kind the history was opened for (all of them when the kind is
    ''' empty), of its customer when one was given, newest first, as the sales history lists them.
    ''' </summary>
    Private Sub frmHistoricoTalleres_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim sql As String = "SELECT numVenta, tipo, fecha, nomCliente, total, estado FROM ventas WHERE 1 = 1"
        Dim valores As New List(Of Object)
        If "" & TipoVenta <> "" Then sql &= " AND tipo = ?" : valores.Add(TipoVenta)
        If codCliente > 0 Then sql &= " AND codCliente = ?" : valores.Add(codCliente)
        gridVentas.DataSource = Principal.ConsultaSQL(con, sql & " ORDER BY fecha DESC, numVenta DESC", valores.ToArray())
    End Sub

    ''' <summary>A closed history is not handed out again: the next Instance makes a new one.</summary>
    Private Sub frmHistoricoTalleres_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _Instance Is Me Then _Instance = Nothing
    End Sub

End Class
