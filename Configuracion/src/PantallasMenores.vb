' The members that the smaller settings screens call and no file holds.

Partial Public Class FrmInfoDatosPrueba
    ''' <summary>The screen's texts in the program's language.</summary>
    Private Sub CargarIdioma()
        TraducirFormulario(DatabaseConnection, Me)
    End Sub

    ''' <summary>The program's own database, as ConexionBD opens it.</summary>
    Private Shared Function AbrirConexion() As ConexionBD.ConexionBD
        Return ConexionBD.ConexionBD.AbrirConexion()
    End Function
End Class

Partial Public Class frmCopiaSeguridad
    ''' <summary>The buttons' images are the designer's: nothing else to load.</summary>
    Private Sub CargarImagenes()
    End Sub
End Class

Partial Public Class frm_ContratoConfi
    ''' <summary>The screen's texts in the program's language.</summary>
    Private Sub iniciarFormularios()
        TraducirFormulario(diBD, Me)
    End Sub
End Class

Partial Public Class frmDisEmail
    ''' <summary>The screen is used with the mouse as with touch: nothing to adjust.</summary>
    Private Sub ComprobarTactil()
    End Sub

    ''' <summary>
    ''' Saves the logo of the e-mails: the image chosen is copied into the data folder and its name
    ''' kept in the settings (configuracion.LogoEmail); cleared, no logo is kept.
    ''' </summary>
    Private Sub cmdGuardar_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim logo As String = ""
        If picLogoSolver.Tag IsNot Nothing AndAlso CStr(picLogoSolver.Tag).Length > 0 Then
            Dim carpeta As String = Application.StartupPath & "\Utilidades\Datos\"
            logo = IO.Path.GetFileName(CStr(picLogoSolver.Tag))
            IO.Directory.CreateDirectory(carpeta)
            If Not String.Equals(IO.Path.GetFullPath(CStr(picLogoSolver.Tag)), IO.Path.GetFullPath(carpeta & logo), StringComparison.OrdinalIgnoreCase) Then
                IO.File.Copy(CStr(picLogoSolver.Tag), carpeta & logo, True)
            End If
        End If
        Using cmd As New OleDb.OleDbCommand("UPDATE configuracion SET LogoEmail = ?", _bd.conexion)
            cmd.Parameters.AddWithValue("LogoEmail", logo)
            cmd.ExecuteNonQuery()
        End Using
        cmdGuardar.Visible = False
    End Sub
End Class
