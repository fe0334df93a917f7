''' <summary>
''' What the reprint screen uses and no file holds: how the sales screens open it, its two grid
''' columns the code reads, the list of documents it shows and the handlers of its exit and "paid"
''' buttons.
''' </summary>
Partial Public Class frmReimpresion

    Private components As System.ComponentModel.IContainer
    Friend WithEvents clmCamareros As DataGridViewTextBoxColumn
    Friend WithEvents Estado As DataGridViewTextBoxColumn

    ''' <summary>True while the list shows only the documents paid today (cmdPagadasFecha).</summary>
    Private soloPagadasHoy As Boolean = False

    ''' <summary>
    ''' tipo picks the kind of document listed (0 tickets, 1 invoices, ..., as cmdImprimir_Click
    ''' reads it); terminal is the terminal's id (disk number and processor).
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _tipo As Integer, ByVal _terminal As String) As frmReimpresion
        Get
            If singleInstance Is Nothing Then
                singleInstance = New frmReimpresion(_bd, _ut, _tipo, _terminal)
            Else
                singleInstance.Activate()
            End If
            Return singleInstance
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _tipo As Integer, ByVal _terminal As String)
        bd = _bd
        ut = _ut
        tipo = _tipo
        idTerminal = _terminal
        InitializeComponent()
        clmCamareros = New DataGridViewTextBoxColumn With {.Name = "clmCamareros", .DataPropertyName = "camarero", .HeaderText = "Camarero", .ReadOnly = True}
        Estado = New DataGridViewTextBoxColumn With {.Name = "Estado", .DataPropertyName = "estado", .HeaderText = "Estado", .ReadOnly = True}
        gridVentas.Columns.AddRange(New DataGridViewColumn() {clmCamareros, Estado})
    End Sub

    ''' <summary>
    ''' Fills the grid with the documents of the current tipo, newest first, from the same table that
    ''' existeNumero searches, for this client and shop when the connection has them.
    ''' </summary>
    Private Sub CargarFacturas()
        Dim tabla As String = "Factura"
        Select Case tipo
            Case 1, 5
                tabla = "Boleta"
            Case 2
                tabla = "infFactura"
            Case 3
                tabla = "boletaElectronica"
        End Select
        Using cmd As New OleDb.OleDbCommand("", bd.conexion)
            Dim condiciones As New List(Of String)
            If bd.idCliente > 0 Then
                condiciones.Add("idCliente = ?")
                cmd.Parameters.AddWithValue("idCliente", bd.idCliente)
                If bd.tienda > 0 Then
                    condiciones.Add("tienda = ?")
                    cmd.Parameters.AddWithValue("tienda", bd.tienda)
                End If
            End If
            If soloPagadasHoy Then
                condiciones.Add("pagada <> 0 AND fecha >= ? AND fecha < ?")
                cmd.Parameters.AddWithValue("desde", Today)
                cmd.Parameters.AddWithValue("hasta", Today.AddDays(1))
            End If
            cmd.CommandText = "SELECT * FROM " & tabla & If(condiciones.Count > 0, " WHERE " & String.Join(" AND ", condiciones), "") & " ORDER BY fecha DESC, numero DESC"
            Dim documentos As New DataTable
            Using adaptador As New OleDb.OleDbDataAdapter(cmd)
                adaptador.Fill(documentos)
            End Using
            gridVentas.DataSource = documentos
        End Using
    End Sub

    Private Sub cmdPagadasFecha_Click(sender As Object, e As EventArgs) Handles cmdPagadasFecha.Click
        soloPagadasHoy = Not soloPagadasHoy
        CargarFacturas()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

End Class
