' Backs up the database file that the connection points to into a zip archive, and hands restoring
' off to an external program. The constructor scales and colours the form and picks Version from
' the connection string. Load then places the panels and uses Version to decide whether the help
' buttons show. The user confirms on frInfo, GenerarCopia asks for a target path and HacerZIP
' writes the archive, after which the form closes. Restore only goes ahead when the connection's
' DataSource matches a path built from the startup folder and Version.
Imports ConexionBD.ConexionBD
Imports System.IO
Imports Utilidades
Imports Ionic.Zip


Public Class frmCopiaSeguridad
    Dim bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' Default value, replaced in the constructor when the connection string contains one of two
    ''' tested entries. Load and restore both compare against it.
    ''' </summary>
    Dim Version As String = App.Resources.StringTable.ReadEncodedString(2709)
    Dim ut As Utilidades1

    Dim colores As Redimensionar.Colorear

    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1)
        bd = _bd
        ut = _ut
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Redimensionamos la pantalla
        Dim r As New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' The checks run in order, so when both entries appear the second one decides Version.
        ' Each entry is matched as is against upper-cased text, so it matches only if it is itself
        ' upper case.
        If UCase(bd.conexion.ConnectionString).Contains(App.Resources.StringTable.ReadEncodedString(2734)) Then
            Version = App.Resources.StringTable.ReadEncodedString(1603)
        End If
        If UCase(bd.conexion.ConnectionString).Contains(App.Resources.StringTable.ReadEncodedString(2775)) Then
            Version = App.Resources.StringTable.ReadEncodedString(2822)
        End If
        ' Idioma
        colores = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        ' colores must be set here, before Load runs, because Load reads the bar colour from it.
        colores.ColorearFormulario(Me)

        ' Cargamos las imagenes de los botones
        CargarImagenes()

    End Sub
    Private Sub cmdCopia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopia.Click
        ' Only hides these panels; the backup itself starts from Button1.
        Panel3.Visible = False
        frInfo.Visible = False
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCopiaSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = colores.ObtenerColor_Barras

        ' Situamos el frame del login de usuarío
        frInfo.Location = Panel3.Location
        frInfo.Visible = True

        cmdYoutube.Location = cmdAyuda.Location
        ' VB evaluates comparisons left to right, so this is (Version <> entry) = False, which is
        ' true when Version equals the entry. The constructor assigns entry 1603 when entry 2734
        ' is in the connection string.
        If Version <> App.Resources.StringTable.ReadEncodedString(1603) = False Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If
        If Version <> App.Resources.StringTable.ReadEncodedString(1632) = False Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If

        ' Stacks frPedirUsuario directly under Panel1, and Panel2 under both.
        frPedirUsuario.Top = Panel1.Height + 0
        Panel2.Top = frPedirUsuario.Height + Panel1.Height + 0
    End Sub


    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Process.Start(App.Resources.StringTable.ReadEncodedString(1659))
    End Sub

    ''' <summary>
    ''' Button1 is the Aceptar button on frInfo, so the backup starts from there.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        GenerarCopia()
    End Sub
    Private Sub GenerarCopia()
        Dim DialogoGuardarComo As New SaveFileDialog()

        DialogoGuardarComo.Filter = App.Resources.StringTable.ReadEncodedString(1746)
        ' Selects the seventh pair of the filter string as the initial file type.
        DialogoGuardarComo.FilterIndex = 7
        DialogoGuardarComo.RestoreDirectory = True
        DialogoGuardarComo.FileName = App.Resources.StringTable.ReadEncodedString(1793)
        DialogoGuardarComo.DefaultExt = App.Resources.StringTable.ReadEncodedString(1826)
        If DialogoGuardarComo.ShowDialog() = DialogResult.OK Then
            If DialogoGuardarComo.FileName.Length > 0 Then


                ' The old file is removed first because the Ionic ZipFile constructor opens an
                ' existing archive for update instead of starting empty.
                If File.Exists(DialogoGuardarComo.FileName) Then
                    Kill(DialogoGuardarComo.FileName)
                End If

                HacerZIP(DialogoGuardarComo.FileName)

                ' Closing through cmdSalir_Click means the form returns Cancel even after a backup
                ' is written. If HacerZIP throws, this line is not reached and the form stays
                ' open.
                cmdSalir_Click(cmdSalir, App.Resources.EventArgsHolder.Value)
            End If
        End If
    End Sub
    Private Sub HacerZIP(ByVal fic_Salida As String)

        Using myZip As New Ionic.Zip.ZipFile(fic_Salida)
            ' Stores the file named by DataSource at the archive root (empty directory path).
            myZip.AddFile(bd.conexion.DataSource, "")
            myZip.Save()
        End Using
        MsgBox(App.Resources.StringTable.ReadEncodedString(1835), MsgBoxStyle.Information, App.Resources.StringTable.ReadEncodedString(2099))
    End Sub

    Private Sub cmdRestaurarCopia_Click(sender As Object, e As EventArgs) Handles cmdRestaurarCopia.Click
        ' Both sides are upper-cased so the path match ignores case. A database at any other
        ' location gets the error message, and the form stays open.
        If UCase(Application.StartupPath + App.Resources.StringTable.ReadEncodedString(2136) + Version + App.Resources.StringTable.ReadEncodedString(2139)) = UCase(bd.conexion.DataSource) Then
            ' Which path is launched depends on whether a file exists in the startup folder;
            ' either way the form then closes with OK.
            If File.Exists(Application.StartupPath + App.Resources.StringTable.ReadEncodedString(2152)) Then
                Process.Start(Application.StartupPath + App.Resources.StringTable.ReadEncodedString(2187))
            Else
                Process.Start(Application.StartupPath + App.Resources.StringTable.ReadEncodedString(2252))
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            MsgBox(App.Resources.StringTable.ReadEncodedString(2317), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, App.Resources.StringTable.ReadEncodedString(1395))
        End If
    End Sub

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' The same entry is used for the check and the launch, so only an existing file is opened.
        ' Otherwise the message includes the startup folder.
        If File.Exists(Application.StartupPath + App.Resources.StringTable.ReadEncodedString(2467)) Then
            Process.Start(Application.StartupPath + App.Resources.StringTable.ReadEncodedString(2467))
        Else
            Dim result As MsgBoxResult
            Dim msg As String
            msg = App.Resources.StringTable.ReadEncodedString(2526) + Application.StartupPath + App.Resources.StringTable.ReadEncodedString(2633)
            result = MsgBox(msg, MsgBoxStyle.OkOnly, App.Resources.StringTable.ReadEncodedString(2648))
        End If
    End Sub
End Class
