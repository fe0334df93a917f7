' Wires the form's checkbox and button events: the save button follows the payment-observation
' checkbox only while saving is allowed, and the two pictures mirror their checkboxes on hover and
' mouse leave. It also opens the email and language dialogs, hands out one shared form instance,
' and derives an upper-case database name from the connection.
Imports System.IO
Imports PermisosEmpleado.PermisosEmpleado
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub UpdateSaveButtonVisibility2(ByVal sender As System.Object, ByVal e As EventArgs) Handles chkMostrarObsPago.CheckedChanged
        ' When _canSave is false the save button keeps whatever visibility it had.
        If _canSave Then
            cmdGuardar.Visible = chkMostrarObsPago.Checked
        End If
    End Sub
    Private Sub UpdateNoBreakdownVisibility(ByVal sender As System.Object, ByVal e As EventArgs) Handles chkMostrarObsPago.MouseHover, chkMostrarDesglose.MouseHover
        ' Any sender not named chkMostrarDesglose updates the payment-observation picture.
        If sender.Name = "chkMostrarDesglose" Then
            PicSinDesglose.Visible = chkMostrarDesglose.Checked
        Else
            picSinObsPago.Visible = chkMostrarObsPago.Checked
        End If
    End Sub
    Private Sub UpdatePictureVisibility(ByVal sender As System.Object, ByVal e As EventArgs) Handles chkMostrarObsPago.MouseLeave, chkMostrarDesglose.MouseLeave
        picSinObsPago.Visible = chkMostrarObsPago.Checked
        PicSinDesglose.Visible = chkMostrarDesglose.Checked
    End Sub

    Private Sub OpenEmailDialog(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button2.Click
        ' The Using block disposes the modal dialog once it closes.
        Using frmDis As New frmDisEmail(_conexionBd, _utilities)
            frmDis.ShowDialog()
        End Using
    End Sub
    Private Sub cmdBloqueaVentaActivo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBloqueaVentaActivo.Click
    End Sub

    Private Sub cmdPidePWActivo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPidePWActivo.Click
    End Sub
    Private Sub OpenLanguageSelector(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdIdiomas.Click
        Dim frmIdiomas = CambioIdiomas.frm_Idiomas.Instance(_conexionBd, _utilities)
        frmIdiomas.Show()
    End Sub
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado) As frmPrincipal
        Get
            ' Only the first call builds the form from its arguments; later calls ignore them and
            ' just activate the existing instance.
            If _defaultInstance Is Nothing Then
                _defaultInstance = New frmPrincipal(_bd, _ut, _empleadoAcceso)
            Else
                _defaultInstance.Activate()
            End If
            Return _defaultInstance
        End Get
    End Property
    Function obtenerNombreBD() As String
        Dim Nom_BD As String = ""

        Nom_BD = Split(Path.GetFileName(_conexionBd.conexion.DataSource), ".")(0)
        ' If either keyword appears in the connection string, the connection's Database name
        ' replaces the file-based one.
        If LCase(_conexionBd.conexion.ConnectionString).Contains("initial catalog") Or LCase(_conexionBd.conexion.ConnectionString).Contains("attachdbfilename") Then
            Nom_BD = _conexionBd.conexion.Database
        End If
        Return UCase(Nom_BD)
    End Function
End Class
