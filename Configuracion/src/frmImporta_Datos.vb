''' <summary>
''' The import of data the settings open (Importar datos): what to import — customers, products
''' or services — and the file to read; Importar opens the import screen (frmImportacion) that maps
''' the file's columns to the fields and imports them.
''' </summary>
Public Class frmImporta_Datos

    Private _conexion As OleDb.OleDbConnection
    Private _ut As Utilidades.Utilidades1

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal ut As Utilidades.Utilidades1)
        _conexion = conexion
        _ut = ut
        InitializeComponent()
        Dim colores As New Redimensionar.Colorear(conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)
    End Sub

    Private Sub cmdExaminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExaminar.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Hojas de cálculo|*.xlsx;*.xls|Bases de datos|*.mdb;*.accdb|Todos|*.*"
        If dlg.ShowDialog() = DialogResult.OK Then txtFichero.Text = dlg.FileName
    End Sub

    Private Sub cmdImportar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImportar.Click
        If txtFichero.Text.Trim.Length = 0 Then
            MsgBox("Elija el fichero que desea importar", MsgBoxStyle.Information, Titulo_Aviso)
            Exit Sub
        End If
        Dim tabla As String = iServicios
        If optClientes.Checked Then tabla = iClientes
        If optProductos.Checked Then tabla = iProductos
        Dim importacion As New frmImportacion(_conexion, txtFichero.Text.Trim, tabla, _ut)
        importacion.ShowDialog()
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
