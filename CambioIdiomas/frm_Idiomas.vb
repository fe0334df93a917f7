Imports System.Data.OleDb

''' <summary>
''' The languages screen the settings open: the program's texts (TEXTOS_TRADUCIDOS, the table its
''' screens and reports translate through) with the translation of each, which can be searched and
''' written; Guardar stores the translations changed.
''' </summary>
Partial Public Class frm_Idiomas

    Private _bd As ConexionBD.ConexionBD
    Private _textos As New DataTable
    Private ReadOnly _bs As New BindingSource
    Private Shared _instancia As frm_Idiomas

    ''' <summary>One screen at a time; asking again brings the open one to the front.</summary>
    Public Shared ReadOnly Property Instance(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1) As frm_Idiomas
        Get
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then
                _instancia = New frm_Idiomas(bd, ut)
            Else
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades.Utilidades1)
        _bd = bd
        InitializeComponent()
        Dim colores As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)
    End Sub

    Private Sub frm_Idiomas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _textos = _bd.ConsultaBD_DataTable("SELECT ID, ESPAÑOL, TRADUCCION1 FROM TEXTOS_TRADUCIDOS ORDER BY ESPAÑOL")
        If _textos Is Nothing Then _textos = New DataTable
        _bs.DataSource = _textos
        gridTextos.DataSource = _bs
    End Sub

    Private Sub txtBuscar_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtBuscar.TextChanged
        Dim texto As String = txtBuscar.Text.Replace("'", "''")
        _bs.Filter = If(texto.Length = 0, "", "ESPAÑOL LIKE '%" & texto & "%' OR TRADUCCION1 LIKE '%" & texto & "%'")
    End Sub

    Private Sub gridTextos_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridTextos.CellValueChanged
        cmdGuardar.Visible = True
    End Sub

    ''' <summary>Writes the translations changed since the texts were read.</summary>
    Private Sub cmdGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGuardar.Click
        gridTextos.EndEdit()
        _bs.EndEdit()
        Dim cambios As DataTable = _textos.GetChanges(DataRowState.Modified)
        If cambios IsNot Nothing Then
            For Each fila As DataRow In cambios.Rows
                Using cmd As New OleDbCommand("UPDATE TEXTOS_TRADUCIDOS SET TRADUCCION1 = ? WHERE ID = ?", _bd.conexion)
                    cmd.Parameters.AddWithValue("TRADUCCION1", fila("TRADUCCION1"))
                    cmd.Parameters.AddWithValue("ID", fila("ID"))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End If
        _textos.AcceptChanges()
        cmdGuardar.Visible = False
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub

    Private Sub frm_Idiomas_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        _instancia = Nothing
    End Sub

End Class
