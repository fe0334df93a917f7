' A modal picker that lists templates in a grid, previews a row's "texto" cell while the mouse is
' over it, and returns that text in _selectedTemplate with DialogResult.OK when a row is clicked.
' The constructor colours, resizes and positions the form before Load binds the grid. Button1
' opens frmPlantillas as a nested dialog and passes its chosen text through on OK. Callers should
' read _selectedTemplate only after an OK result.
Imports System.Windows.Forms

Public Class frmSeleccionPlantilla
    Inherits System.Windows.Forms.Form

    Private proporcionAncho As Double
    Private proporcionAlto As Double
    Private conn As ConexionBD.ConexionBD
    Private util As Utilidades.Utilidades1
    Private redimen As New Redimensionar.Redimensionar
    ''' <summary>
    ''' Friend so the calling form can read it after ShowDialog returns; only the two OK paths
    ''' assign it.
    ''' </summary>
    Friend _selectedTemplate As String = ""
    Private colorear As Redimensionar.Colorear

    Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, posicion As Point, tamaño As Size)
        '
        conn = _bd
        util = _ut
        '
        Call lanzarPrincipal(posicion, tamaño)
    End Sub

    Sub lanzarPrincipal(posicion As Point, tamaño As Size)

        'Pone el color de todos los controles contenidos en el formulario activo
        InitializeComponent()

        ' Colouring walks the controls, so it must follow InitializeComponent.
        colorear = New Redimensionar.Colorear(conn.conexion, util.disco_num, util.proc)
        colorear.ColorearFormulario(Me)
        '
        redimen.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X
        '
        App.DatabaseHelpers.AlternateColor = colorear.Obtenercolorletra
        App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub frmSeleccionPlantilla_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        App.DatabaseHelpers.BindTableToGrid(conn.conexion, gridPlantillas)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub gridPlantillas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPlantillas.CellClick
        ' RowIndex is -1 for the column header, which has no row to read.
        If e.RowIndex > -1 Then
            _selectedTemplate = CStr(gridPlantillas.Rows(e.RowIndex).Cells("texto").Value)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub gridPlantillas_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles gridPlantillas.CellMouseLeave
        txtVisor.Text = ""
    End Sub
    Private Sub gridPlantillas_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles gridPlantillas.CellMouseMove
        If e.RowIndex > -1 Then
            txtVisor.Text = CStr(gridPlantillas.Rows(e.RowIndex).Cells("texto").Value)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim objF As New frmPlantillas(conn, util, True)
        If objF.ShowDialog = Windows.Forms.DialogResult.OK Then
            _selectedTemplate = objF._selectedText
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
        ' Forms shown with ShowDialog are not disposed on Close, so this runs on both outcomes.
        objF.Dispose()
    End Sub

End Class
