' Lets the user pick a color and an image for the TPV, keeping each choice in the clicked
' control's Tag and on the control itself, and calling cargarInfoTPV(True) when _isRefreshing is
' set. Images over 2 MB are refused. A shared Instance property keeps one form per process.
Imports System.Data.SqlClient

Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports Servicios.SubSecciones
Imports System.IO

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmPrincipal

#Region "TPV"

    Private Sub PickColor(sender As Object, e As EventArgs) Handles picColorTPV.Click
        Dim colorDialog As New ColorDialog

        If colorDialog.ShowDialog() = DialogResult.OK Then

            ' The Integer from ToArgb is implicitly converted to its decimal text, so opaque black
            ' is stored in Tag as "-16777216".
            Dim strColor As String = colorDialog.Color.ToArgb()

            If strColor.Length > 4 Then
                sender.Tag = strColor
                sender.BackColor = colorDialog.Color

                If _isRefreshing Then
                    cargarInfoTPV(True)
                End If
            End If
        End If
    End Sub

    Private Sub ChooseFile(sender As Object, e As EventArgs) Handles picImagenTPV.Click

        Dim openFileDialog As New OpenFileDialog()

        openFileDialog.Title = "Selecciona un archivo para " & txtDescripcion.Text
        openFileDialog.InitialDirectory = String.Concat(Application.StartupPath, "\Imagenes")
        openFileDialog.Filter = "El archivo debe ser: Jpeg, Gif, Bmp o Png|*.jpg;*.jpeg;*.gif;*.bmp;*.png"
        openFileDialog.FilterIndex = 1
        openFileDialog.RestoreDirectory = True


        If openFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim path As String = openFileDialog.FileName

            If path.Length > 4 Then
                If IsFileSizeValid(path) Then
                    ' Tag keeps the chosen path, and Load shows the image in the same control.
                    sender.Tag = path
                    sender.Load(path)
                    If _isRefreshing Then
                        cargarInfoTPV(True)
                    End If
                Else
                    MsgBox("El tamaño de la imagen supero los 2MB", vbOKCancel, "Carga de Imagen")
                End If
            End If

        End If

    End Sub

    Private Function IsFileSizeValid(path As String) As Boolean
        IsFileSizeValid = True
        ' The check uses the value rounded to 2 decimals. A 2,100,000-byte file gives 2.0027,
        ' which rounds to 2.0, so it passes even though it is slightly over 2 MiB.
        If getTamFile(path) > 2 Then
            IsFileSizeValid = False
        End If
    End Function


    Function getTamFile(path As String) As Double
        Dim info As New IO.FileInfo(path)

        If info.Exists Then
            'cantidad total en MB
            Return Math.Round(info.Length / (1024 * 1024), 2)
        End If

        ' A file that does not exist reports 0 MB, so it passes the size check.
        Return 0
    End Function
#End Region

    Private Function IsWithinSizeLimit(pathDocument As String) As Boolean
        'tam maximo 2MB

        Dim tam As Long = FileLen(pathDocument)

        ' 2097152 is 2 × 1024 × 1024, compared in raw bytes with no rounding. FileLen raises an
        ' error for a file that does not exist.
        If tam > 2097152 Then
            Return False
        End If
        Return True
    End Function

    Private Sub HandlePaint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _vieneCaja As Boolean) As frmPrincipal
        Get
            ' Only the first call uses the arguments to build the form. Later calls ignore them
            ' and activate the existing form.
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _vieneCaja)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property


End Class
